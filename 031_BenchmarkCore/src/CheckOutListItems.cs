using System;
using System.Runtime.Serialization;
using Benchmark.Common;

namespace Benchmark.Core
{
    /// <summary>
    /// Class containing CheckOutListItem collection.
    /// </summary>
    [CollectionDataContract]
    [Serializable]
    public class CheckOutListItems : BaseItemCollection<CheckOutListItem>
    {
    }
}
