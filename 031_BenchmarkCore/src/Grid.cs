// DataLayers/Shared/Data/CODE/Benchmark.Core/DataPersisters/Grid.cs
namespace Benchmark.Core
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    /// <summary>
    /// Saved grid layout, holding the list of its columns with their order, sort state, name and
    /// width.
    /// </summary>
    [Serializable]
    [DataContract]
    public class Grid : BaseItem<Grid>
    {
        [DataMember]
        public List<GridColumn> Columns { get; set; }
    }
}
