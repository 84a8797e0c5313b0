// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/DocumentTemplateFieldValue.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Pairs a template field with its value and a string-to-string delegate; no property has
    /// DataMember, so a data contract serializer writes none of them.
    /// </summary>
    [Serializable]
    [DataContract]
    public class DocumentTemplateFieldValue
    {
        public DocumentTemplateField TemplateField { get; set; }
        public string Value { get; set; }

        public string Field { get; set; }
        public Func<string, string> InputInfo { get; set; }
    }
}
