using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Summary description for WebLogSearchResults
    /// </summary>
    /// <example>
    /// [CollectionDataContract, Serializable]
    /// </example>
    [CollectionDataContract]
    [Serializable]
    [KnownType(typeof(WebLogSearchResult))]
    public class WebLogSearchResults : BaseItemCollection<WebLogSearchResult>
    {

    }
}
