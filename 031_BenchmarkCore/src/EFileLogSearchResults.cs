using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Serializable list of EFileLogSearchResult entries.
    /// </summary>
    [CollectionDataContract]
    [Serializable]
    [KnownType(typeof(EFileLogSearchResult))]
    public class EFileLogSearchResults : BaseItemCollection<EFileLogSearchResult>
    {
    }
}
