// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/DocumentTemplateList.cs
namespace Benchmark.Core
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    /// <summary>
    /// Named list field of a template together with its values, its template field definition and
    /// Hidden and All flags.
    /// </summary>
    [Serializable]
    [DataContract]
    public class DocumentTemplateList : BaseItem<DocumentTemplateList>
    {
        /// <summary>
        /// Leaves Values null, so a caller must create the list before adding to it.
        /// </summary>
        public DocumentTemplateList()
        {
        }
        [DataMember]
        public string Display { get; set; }
        [DataMember]
        public string Field { get; set; }
        [DataMember]
        public List<DocumentTemplateListValue> Values { get; set; }
        [DataMember]
        public DocumentTemplateField TemplateField { get; set; }

        [DataMember]
        public bool Hidden { get; set; }
        [DataMember]
        public bool All { get; set; }
    }
}
