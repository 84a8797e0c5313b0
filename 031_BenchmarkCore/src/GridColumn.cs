// DataLayers/Shared/Data/CODE/Benchmark.Core/DataPersisters/GridColumn.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Saved state of one grid column; UniqueName identifies the column and DisplayIndex gives its
    /// position.
    /// </summary>
    [Serializable]
    [DataContract]
    public class GridColumn : BaseItem<GridColumn>
    {
        [DataMember]
        public int DisplayIndex { get; set; }
        [DataMember]
        public string SortingState { get; set; }
        [DataMember]
        public string UniqueName { get; set; }
        /// <summary>
        /// Width is a double, so fractional widths survive a round trip.
        /// </summary>
        [DataMember]
        public double Width { get; set; }
    }
}
