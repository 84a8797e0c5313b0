// DataLayers/Shared/Data/CODE/Benchmark.Core/HearingAppearances/DateResult.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Wraps a single DateTime; DateResults holds a list of them.
    /// </summary>
    public class DateResult : BaseItem<DateResult>
    {
        [DataMember]
        public DateTime Date { get; set; }
    }
}
