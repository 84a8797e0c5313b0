/*
 * Links a stored document to a case note and optionally to a docket entry, with its name, path,
 * document id, and creation and modification info.
 */
using System;
// using Benchmark.Common; (declared nowhere in the suite)
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Class containing CaseNoteDocument information.
    /// </summary>
    [DataContract]
    [Serializable]
    public class CaseNoteDocument : BaseItem<CaseNoteDocument>
    {

        #region CaseNoteDocument

        [DataMember]
        public int CaseNoteDocumentID { get; set; }

        [DataMember]
        public int CaseNoteID { get; set; }

        /// <summary>
        /// Nullable because a note document need not belong to a docket entry. Null means no link,
        /// not zero.
        /// </summary>
        [DataMember]
        public int? CaseDocketID { get; set; }

        [DataMember]
        public string DocumentName { get; set; }

        [DataMember]
        public string DocumentPath { get; set; }

        [DataMember]
        public int CreateByUserID { get; set; }

        [DataMember]
        public DateTime CreateDate { get; set; }

        /// <summary>
        /// The modify fields are nullable, so an unmodified document has null here instead of 0 or
        /// DateTime.MinValue.
        /// </summary>
        [DataMember]
        public int? ModifyByUserID { get; set; }

        [DataMember]
        public DateTime? ModifyDate { get; set; }

        [DataMember]
        public int DocumentId { get; set; }



        #endregion

    }
}
