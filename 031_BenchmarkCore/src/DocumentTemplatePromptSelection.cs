// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/DocumentTemplatePromptSelection.cs
namespace Benchmark.Core
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    /// <summary>
    /// One named prompt and the ids the user picked for it; stored as JSON in
    /// DocumentTemplate.PromptSelection.
    /// </summary>
    [Serializable]
    [DataContract]
    public class DocumentTemplatePromptSelection : BaseItem<DocumentTemplatePromptSelection>
    {
        /// <summary>
        /// Query Save Header ID
        /// </summary>
        [DataMember]
        public int DocumentTemplatePromptID { get; set; }
        /// <summary>
        /// What name the prompts was given
        /// </summary>
        [DataMember]
        public string PromptName { get; set; }
        [DataMember]
        public List<int> Selections { get; set; }
    }
}
