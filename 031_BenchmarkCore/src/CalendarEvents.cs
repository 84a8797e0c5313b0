// DataLayers/Shared/Data/CODE/Benchmark.Core/HearingAppearances/CalendarEvents.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Collection of CalendarEvent items; KnownType names the item type for the data contract
    /// serializer.
    /// </summary>
    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(CalendarEvent))]
    public class CalendarEvents : BaseItemCollection<CalendarEvent>
    {

    }
}
