// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/DocumentTemplate.cs
namespace Benchmark.Core
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;
    using System.Xml.Serialization;
    using Newtonsoft.Json;

    /// <summary>
    /// Document template or generated document record. Members marked DataMember form its data
    /// contract, while IsTemplate, DocketCodeId, Type, JudgeId and the other unmarked ones are left
    /// out when a data contract serializer writes it.
    /// </summary>
    [Serializable]
    [DataContract]
    public class DocumentTemplate : BaseItem<DocumentTemplate>
    {
        /// <summary>
        /// Cache for PromptSelections. It is filled on the first read and never cleared by this
        /// class, so PromptSelection edits made after that read do not show up in PromptSelections.
        /// </summary>
        private DocumentTemplatePromptSelections _promptSelections;
        public bool IsTemplate { get; set; }

        [DataMember]
        public int Id { get; set; }
        /// <summary>
        /// Routes the base identifier to Id, so BaseItemID and Id always hold the same value.
        /// </summary>
        public override int BaseItemID { get { return Id; } set { Id = value; } }
        public int DocumentTemplateId { get; set; }

        [DataMember]
        public string Thumbnail { get; set; }

        public int DocketCodeId { get; set; }
        /// <summary>
        /// Derived from Type alone: Type 0 gives true and any other value gives false. The empty
        /// setter drops whatever is assigned.
        /// </summary>
        public bool IsCaseType { get { return Type == 0; } set { } }
        public string DocketCode { get; set; }
        public int ActionID { get; set; }
        /// <summary>
        /// 0 is the value that IsCaseType treats as a case type.
        /// </summary>
        public int Type { get; set; }
        [DataMember]
        public int WorkQueueTypeID { get; set; }
        [DataMember]
        public bool EFile { get; set; }
        [DataMember]
        public DocumentTemplateInformation FieldAndValues { get; set; }
        [DataMember]
        public string FieldValues { get; set; }
        [DataMember]
        public string DocumentType { get; set; }

        public int CourtTypeId { get; set; }
        public string CourtType { get; set; }

        /// <summary>
        /// Parses DocumentType by exact enum name, e.g. "word" gives DocumentType.word. Null,
        /// empty, a name in other casing, or a numeric string such as "1" is not a defined name, so
        /// the result falls back to word.
        /// </summary>
        public DocumentType DocumentTypeEnum
        {
            get
            {
                var result = Benchmark.Core.DocumentType.word;
                if (!string.IsNullOrEmpty(DocumentType) && Enum.IsDefined(typeof(DocumentType), DocumentType))
                {
                    result = (DocumentType)Enum.Parse(typeof(DocumentType), DocumentType);
                }
                return result;
            }
        }

        /// <summary>
        /// Default in sql is the non time part of the current time
        /// </summary>
        [DataMember]
        public DateTime SignedDate { get; set; }

        /// <summary>
        /// Default in sql is the non time part of the current time
        /// </summary>
        [DataMember]
        public DateTime SentToQueueDate { get; set; }

        [DataMember]
        public bool IsQueued { get; set; }
        [DataMember]
        public bool IsSigned { get; set; }
        [DataMember]
        public bool IsVersion { get; set; }

        /// <summary>
        /// Used by external MS Office applications to update Benchmark without handling ID
        /// </summary>
        [DataMember]
        public Guid UniqueId { get; set; }

        [DataMember]
        public int PartyId { get; set; }
        [DataMember]
        public string Description { get; set; }
        [DataMember]
        public string Title { get; set; }
        [DataMember]
        public int CaseId { get; set; }
        public int JudgeId { get; set; }
        [DataMember]
        public string Digest { get; set; }
        public List<AssignParty> RecentEventJudges { get; set; }

        /// <summary>
        /// Used if CaseID is not known. Only for document template custom fields submission.
        /// Is not part of table
        /// </summary>
        [DataMember]
        public string CaseNumber { get; set; }

        [DataMember]
        public string FileName { get; set; }
        [DataMember]
        public string FileExtension { get; set; }
        [DataMember]
        public byte[] FileContent { get; set; }

        [DataMember]
        public string FieldList { get; set; }

        [DataMember]
        public bool IsPrivate { get; set; }

        [DataMember]
        public DateTime DateCreated { get; set; }

        /// <summary>
        /// Read-only view of DateCreated in MM/dd/yyyy hh:mm tt form under the current culture, so
        /// 14:05 shows as 02:05 PM. Values assigned during deserialization are discarded, so
        /// DateCreated itself must carry the date.
        /// </summary>
        [DataMember]
        public string DateCreatedS { get { return DateCreated.ToString("MM/dd/yyyy hh:mm tt"); } set { } }

        [DataMember]
        public DateTime? DateModified { get; set; }

        [DataMember]
        public string SentBy { get; set; }

        /// <summary>
        /// Only used when searching
        /// </summary>
        [DataMember]
        public int ModifiedById { get; set; }

        [DataMember]
        public CourtCaseCourtTypes CourtTypes { get; set; }
        [DataMember]
        public Parties SharedWith { get; set; }

        [DataMember]
        public string Folder { get; set; }
        [DataMember]
        public string SubFolder { get; set; }
        public int CaseEventId { get; set; }

        public bool PromptForCaseEvent { get; set; }

        /// <summary>
        /// Flag to check for prompts (from document template system option).
        /// </summary>
        public bool ShowPrompts { get; set; }


        /// <summary>
        /// Used for requests and retrieving actual prompts
        /// </summary>
        [DataMember]
        public int QuerySaveHeaderID { get; set; }
        public Audits Audits { get; set; }

        [DataMember]
        public int DocumentTemplatePromptID { get; set; }

        [DataMember]
        public int LinkDocumentTemplateVersionID { get; set; }

        [DataMember]
        public DocumentTemplatePrompts Prompts { get; set; }

        [DataMember]
        public string PromptSelection { get; set; }

        /// <summary>
        /// XmlIgnore keeps this out of XML serialization and it has no DataMember, so it is only a
        /// parsed view of PromptSelection. Missing or whitespace-only text yields a new empty
        /// collection; otherwise the JSON is deserialized once and the result is cached.
        /// </summary>
        [XmlIgnore]
        public DocumentTemplatePromptSelections PromptSelections {
            get
            {
                if (!string.IsNullOrWhiteSpace(PromptSelection) && _promptSelections == null)
                {
                    // Malformed JSON throws a Json.NET exception here. If the text deserializes to
                    // null, such as the literal null, the cache stays empty and the next read
                    // parses again.
                    _promptSelections = JsonConvert.DeserializeObject<DocumentTemplatePromptSelections>(PromptSelection);
                }
                else if (_promptSelections == null)
                {
                    _promptSelections = new DocumentTemplatePromptSelections();
                }
                return _promptSelections;
            }
        }
    }
}
