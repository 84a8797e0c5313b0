// DataLayers/Shared/Data/CODE/Benchmark.Core/CourtEvents/EventTypes.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Collection of EventType items, declared as a collection data contract.
    /// </summary>
    [Serializable]
    [CollectionDataContract]
    public class EventTypes : BaseItemCollection<EventType>
    {
    }

}
