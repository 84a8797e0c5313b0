/*
 * Describes one prompt of a document template: its type, name, comma-separated columns, selection
 * type, description and conditional compare text, with Rows kept out of serialization.
 * DocumentTemplatePrompts adds an Efile flag to the collection, and DocumentTemplateSignature
 * holds optional placement numbers.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
	public partial class DocumentTemplatePrompt : BaseItem<DocumentTemplatePrompt>
	{

        public DocumentTemplatePrompt()
        {
            // Gives Rows an empty list from the start; DataContractSerializer does not run
            // constructors, so an instance it creates has Rows null.
            Rows = new List<DocumentTemplateListPromptRow>();
        }

        [DataMember]
        public int DocumentTemplatePromptID { get; set; }

		[DataMember]
		public int DocumentTemplateID { get; set; }

		[DataMember]
		public string PromptType { get; set; }

		[DataMember]
		public string PromptName { get; set; }

		[DataMember]
		public string PromptColumns { get; set; }

		[DataMember]
		public DocumentTemplatePromptSelectionType SelectionType { get; set; }

		[DataMember]
		public string Description { get; set; }

        [DataMember]
        public string ConditionalCompare { get; set; }

        [XmlIgnore]
		public List<string> ColumnList
		{
			get
			{
				List<string> result = new List<string>();
				// Splits on commas and drops empty entries without trimming: "a, b,,c" gives "a",
				// " b" and "c". A new list is built on each read, so changing it does not alter
				// PromptColumns.
				if (!string.IsNullOrEmpty(PromptColumns)) result = PromptColumns.Split(new string[] { ",", }, StringSplitOptions.RemoveEmptyEntries).ToList();
				return result;
			}
		}

		[XmlIgnore]
		public List<DocumentTemplateListPromptRow> Rows { get; set; }

	}

    public class DocumentTemplatePrompts : BaseItemCollection<DocumentTemplatePrompt> 
	{
		public bool Efile { get; set; }
	}

	public class DocumentTemplateSignature 
	{
		/// <summary>
		/// Each value is nullable and can be absent independently of the others.
		/// </summary>
		public double? X { get; set; }
		public double? Y { get; set; }
		public double? Height { get; set; }
		public double? Width { get; set; }
		public int? PageNumber { get; set; }
	}
}
