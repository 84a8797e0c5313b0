using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
	[CollectionDataContract]
    public partial class CourtCaseCures :  BaseItemCollection<CourtCaseCure> {}
}
