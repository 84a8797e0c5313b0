/*
 * Describes a field and value filter for XML serialization, with further filters nested
 * recursively through AdditionalFilters.
 */
namespace Benchmark.Core.Model
{
    using System;
    using System.Xml.Serialization;
    using System.Collections.Generic;
    [Serializable]
    [XmlRoot(ElementName = "FENRIZAFilterValue")]
    public class FilterValue
    {
        [XmlElement]
        public string Field { get; set; }
        [XmlElement]
        public string Value { get; set; }
        /// <summary>
        /// Each nested filter is written as a repeated AdditionalFilters element with no wrapper,
        /// and none are written when the list is null.
        /// </summary>
        [XmlElement]
        public List<FilterValue> AdditionalFilters { get; set; }
    }
}
