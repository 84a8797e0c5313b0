// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/DocumentTemplateListPrompt.cs
namespace Benchmark.Core
{
    using System;
    using System.Collections.Generic;

    using System.Runtime.Serialization;
    /// <summary>
    /// Columns and Rows have no DataMember, so under the data contract this class serializes as
    /// empty.
    /// </summary>
    [Serializable]
    [DataContract]
    public class DocumentTemplateListPromptList
    {
        public List<string> Columns { get; set; }
        public List<DocumentTemplateListPromptRow> Rows { get; set; }
    }
    /// <summary>
    /// One row of the prompt list, with its cell values, a checked flag and an ID, all of which are
    /// data members.
    /// </summary>
    [Serializable]
    [DataContract]
    public class DocumentTemplateListPromptRow
    {
        [DataMember]
        public List<string> Values
        {
            get; set;
        }
        [DataMember]
        public bool Checked { get; set; }

        [DataMember]
        public int ID { get; set; }
    }

}
