using System;
using System.Runtime.Serialization;
// using Benchmark.Common; (declared nowhere in the suite)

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
