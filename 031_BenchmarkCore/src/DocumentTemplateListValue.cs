// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/DocumentTemplateListValue.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Id and Value have no DataMember, so a data contract serializer writes neither;
    /// DocumentTemplateList keeps these in its Values list.
    /// </summary>
    [Serializable]
    [DataContract]
    public class DocumentTemplateListValue : BaseItem<DocumentTemplateListValue>
    {
        public int Id { get; set; }
        public string Value { get; set; }
    }
}
