// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/DocumentTemplateFieldAndValues.cs
namespace Benchmark.Core
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    /// <summary>
    /// Lists holds DocumentTemplateList entries, each with its own Values, and SingleValues holds
    /// DocumentTemplateFieldAndValue entries; DocumentTemplate exposes this object as
    /// FieldAndValues.
    /// </summary>
    [Serializable]
    [DataContract]
    public class DocumentTemplateInformation : BaseItem<DocumentTemplateInformation>
    {
        [DataMember]
        public List<DocumentTemplateList> Lists { get; set; }
        [DataMember]
        public List<DocumentTemplateFieldAndValue> SingleValues { get; set; }
    }
}
