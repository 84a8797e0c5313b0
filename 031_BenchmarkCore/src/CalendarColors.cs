using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
	[CollectionDataContract]
    public partial class CalendarColors : BaseItemCollection<CalendarColor>
    {

	}
}
