/*
 * Data contract for one document entry. Nearly every member is an auto-property marked
 * [DataMember], so DataContractSerializer carries it as set; only ShowImage and
 * ShowRequestButtonsInDocketViewer hold any logic.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class NitrousDocument : BaseItem<NitrousDocument>
    {
        [DataMember]
        public int BookmarksCount { get; set; }

        [DataMember]
        public int CaseDocketID { get; set; }

        [DataMember]
        public int ArtifactId { get; set; }

        [DataMember]
        public int CaseID { get; set; }

        [DataMember]
        public bool InImageViewer { get; set; }

        [DataMember]
        public int CCISSequenceNumber { get; set; }

        [DataMember]
        public int DocketSequenceNumber { get; set; }

        [DataMember]
        public string CaseNumber { get; set; }

        [DataMember]
        public string CaseStyle { get; set; }

        /// <summary>
        /// An unset DocketDate serializes as DateTime.MinValue.
        /// </summary>
        [DataMember]
        public DateTime DocketDate { get; set; }

        [DataMember]
        public string DocketText { get; set; }

        [DataMember]
        public int DocumentID { get; set; }

        [DataMember]
        public int DocumentRecognitionID { get; set; }

        [DataMember]
        public string GeneralDescription { get; set; }

        [DataMember]
        public string Judge { get; set; }

        [DataMember]
        public int JudgeID { get; set; }

        [DataMember]
        public int PageSequence { get; set; }

        [DataMember]
        public int PageCount { get; set; }

        [DataMember]
        public bool HasOCR { get; set; }

        [DataMember]
        public int ItemNumber { get; set; }

        /// <summary>
        /// SearchWordId is a string while the other Id members are int, so it compares as text.
        /// </summary>
        [DataMember]
        public string SearchWordId { get; set; }

        [DataMember]
        public string SearchPhrase { get; set; }

        [DataMember]
        public bool Highlight { get; set; }

        /// <summary>
        /// Stored as a plain int; nothing in this class converts it to a Color the way ColorData
        /// does.
        /// </summary>
        [DataMember]
        public int HighlightArgb { get; set; }

        [DataMember]
        public string BackgroundColor { get; set; }

        [DataMember]
        public string DocketCode { get; set; }

        /// <summary>
        /// Defaults to true for objects built with new; DataContractSerializer skips this
        /// initializer, so a deserialized object lacking ShowImage data reads false.
        /// </summary>
        bool _showImage = true;

        [DataMember]
        public bool ShowImage
        {
            get { return _showImage; }
            set { _showImage = value; }
        }

        [DataMember] public int NoteCount { get; set; }

        [DataMember]
        public bool ShowRequestButtonsInDocketViewer
        {
            // Always reports false; the empty setter discards any value, including one arriving
            // through deserialization, so this member serializes as false.
            get { return false; }
            set { }
        }

        [DataMember]
        public long ArtifactRank { get; set; }

        [DataMember]
        public long WordRank { get; set; }
    }
}
