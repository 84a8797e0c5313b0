/*
 * Defines the docket entry record and its collection for data contract serialization.
 * CourtCaseDocket stores docket values, its documents and display flags, and derives some flags
 * from others: VOR need from four boolean inputs and VORStatus, viewer request-button visibility
 * from that plus DocumentCount, and NotShowImage from ShowImage. Setters of the flag properties
 * raise PropertyChanged through OnPropertyChanged, and those of VORRequired and
 * ShowRequestButtonsInDocketViewer keep no value. CourtCaseDockets decides from its items whether
 * any image can be shown.
 */
namespace Benchmark.Core
{
    #region Using Directives

    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;
    using System.ComponentModel;

    #endregion

    [DataContract]
    [Serializable]
    public class CourtCaseDocket : BaseItem<CourtCaseDocket>
    {


        #region Constructors
        public CourtCaseDocket()
        {

        }
        #endregion

        /// <summary>
        /// The base identity is CaseDocketId; the empty setter makes assigning BaseItemID a no-op.
        /// </summary>
        public override int BaseItemID { get { return this.CaseDocketId; } set { } }

        /// <summary>
        /// The handler is copied to a local before the null test so a listener removed on another
        /// thread between test and call can't leave a null delegate to invoke. With no listeners,
        /// as on an object just deserialized, the call does nothing.
        /// </summary>
        public virtual void OnPropertyChanged(string propertyName)
        {
            var handler = PropertyChanged;
            if (handler != null)
            {
                handler(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        [DataMember]
        public bool Original { get; set; }

        [DataMember]
        public List<CaseDocketDocumentResult<byte[]>> Data{ get; set; }

        public bool ImageRedact { get; set; }

        [DataMember]
        public bool Redacted { get; set; }

        [DataMember]
        public string CourtTypeCode { get; set; }

        [DataMember]
        public string CaseTypeCode { get; set; }

        [DataMember]
        public bool CanPurchase { get; set; }

        [DataMember]
        public bool Purchased { get; set; }

        [DataMember]
        public bool PartyHasAccessToDocketCode { get; set; }

        private bool _showVORRequestButton;
        private bool _showVORAsRequested;

        /// <summary>
        /// True when any of VORRequired_DocketCode, VORRequired_CaseType, VORRequired_Statute or
        /// VORRequired_Case is set or VORStatus is above 0; all four false with VORStatus 2 gives
        /// true, with VORStatus 0 gives false. The setter keeps nothing, so the value read from the
        /// contract is ignored and recomputed from those inputs.
        /// </summary>
        [DataMember]
        public bool VORRequired
        {
            get
            {
                return VORRequired_DocketCode || VORRequired_CaseType || VORRequired_Statute || VORStatus > 0 || VORRequired_Case;
            }
            set
            {
                OnPropertyChanged("VORRequired");
            }
        }

        [DataMember]
        public bool ShowRequestButtonsInDocketViewer
        {
            // When VORRequired is false the result is false. With VORRequired true, VORStatus 1
            // and DocumentCount 3 give true, DocumentCount 0 gives false, and VORStatus 2 gives
            // false even though it is what makes VORRequired true.
            get
            {
                // show them only if vorStatus is 0 or 1 and there is at least 1 document
                 return VORRequired ? (VORStatus == 0 || VORStatus == 1) && DocumentCount > 0 : false;
            }
            set
            {
                OnPropertyChanged("ShowRequestButtonsInDocketViewer");
            }
        }

        [DataMember]
        public bool ShowVORRequestButton
        {
            // Reads back as the stored flag ANDed with VORRequired, so setting true while
            // VORRequired is false reads false; the stored flag is kept and shows once VORRequired
            // turns true. ShowVORAsRequested follows the same rule.
            get { return _showVORRequestButton && VORRequired; }
            set
            {
                _showVORRequestButton = value;
                OnPropertyChanged("ShowVORRequestButton");
            }
        }

        [DataMember]
        public bool ShowVORAsRequested
        {
            get { return _showVORAsRequested && VORRequired; }
            set
            {
                _showVORAsRequested = value;
                OnPropertyChanged("ShowVORAsRequested");
            }
        }

        /// <summary>
        /// New instances start with white stored without '#'. Setting null stores null, and the
        /// getter then returns just "#".
        /// </summary>
        private string _backgroundColor = "FFFFFF";
        [DataMember]
        public string BackgroundColor
        {
            // The stored value is kept without a leading # and one is added on read, so setting
            // "#FFFFFF" reads back as "#FFFFFF".
            get { return "#" + _backgroundColor; }
            // Because the getter adds #, the setter drops any leading # so a serialize and
            // deserialize round trip keeps a single #.
            set { _backgroundColor = value == null ? null : value.TrimStart('#'); }
        }
        [DataMember]
        public int BookmarksCount { get; set; }

        [DataMember]
        public int CaseDocketId { get; set; }

        [DataMember]
        public string CaseNumber { get; set; }

        [DataMember]
        public bool InImageViewer { get; set; }

        [DataMember]
        public int CaseId { get; set; }

        [DataMember]
        public bool AllDocumentsRedacted { get; set; }

        [DataMember]
        public bool CaseTypeAlwaysShowImages { get; set; }

        [DataMember]
        public bool CourtTypeAlwaysShowImages { get; set; }

        [DataMember]
        public string DocketCode { get; set; }

        [DataMember]
        public int DocketCodeID { get; set; }

        [DataMember]
        public DateTime DocketDate { get; set; }

        [DataMember]
        public int DocketSequenceNumber { get; set; }

        [DataMember]
        public string DocketText { get; set; }

        [DataMember]
        public int CCISSequenceNumber { get; set; }

        [DataMember]
        public decimal AlternateCCISSequenceNumber { get; set; }

        /// <summary>
        /// Only its relation to 0 and 1 matters in this class: above 0 makes VORRequired true, and
        /// 0 or 1 allows the viewer request buttons.
        /// </summary>
        [DataMember]
        public int VORStatus { get; set; }

        [DataMember]
        public bool VORRequired_DocketCode { get; set; }

        [DataMember]
        public bool VORRequired_CaseType { get; set; }

        [DataMember]
        public bool VORRequired_Statute { get; set; }

        [DataMember]
        public bool VORRequired_Case { get; set; }

        /// <summary>
        /// Stored apart from Documents; the request-button check and CourtCaseDockets.ShowImages
        /// read this count, not Documents, so a docket with documents but DocumentCount 0 counts as
        /// having none.
        /// </summary>
        [DataMember]
        public int DocumentCount { get; set; }
        
        private CaseDocketDocuments _documents = new CaseDocketDocuments();
        [DataMember]
        public CaseDocketDocuments Documents
        {
            get
            {
                return _documents;
            }
            set
            {
                _documents = value;
            }
        }

        [DataMember]
        public string GeneralDescription { get; set; }

        /// <summary>
        /// New dockets start with Hidden false and ShowImage true; deserialized ones take both from
        /// the data.
        /// </summary>
        private bool _hidden = false;
        [DataMember]
        public bool Hidden
        {
            get
            {
                return _hidden;
            }
            set
            {
                _hidden = value;
            }
        }

        [DataMember]
        public int HideFromWeb { get; set; }

        /// <summary>
        /// Highlight, HighlightArgb and ImageRedact have no DataMember and are not written with the
        /// docket.
        /// </summary>
        public bool Highlight { get; set; }
        public int HighlightArgb { get; set; }

        [DataMember]
        public bool HasOCR { get; set; }
        [DataMember]
        public int DocumentRecognitionID { get; set; }
        [DataMember]
        public bool IsSealed { get; set; }
        [DataMember]
        public int ItemNumber { get; set; }
        [DataMember]
        public decimal AlternateItemNumber { get; set; }

        [DataMember]
        public int NoteCount { get; set; }

        private bool _showImage = true;
        [DataMember]
        public bool ShowImage
        {
            get
            {
                return _showImage;
            }
            set
            {
                _showImage = value;
            }
        }

        /// <summary>
        /// Always the inverse of ShowImage; the empty setter drops the value read from the
        /// contract.
        /// </summary>
        [DataMember]
        public bool NotShowImage
        {
            get
            {
                return !this.ShowImage;
            }
            set { }
        }

        [DataMember]
        public bool InCart{ get; set; }

        [DataMember]
        public bool HasOriginal{ get; set; }

        /// <summary>
        /// Nullable, so a status that was never set stays null rather than reading as 0.
        /// </summary>
        [DataMember]
        public int? RedactStatus { get; set; }

        [DataMember]
        public bool MustBeRedacted { get; set; }

        [DataMember]
        public bool CanAccessAddTask { get; set; }

        [DataMember]
        public int DocumentId{ get; set; }

        [DataMember]
        public int PageSequence { get; set; }

        [DataMember]
        public string SearchWordId { get; set; }

        [DataMember]
        public string SearchPhrase { get; set; }

        [DataMember]
        public int ArtifactId { get; set; }


    }

    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(CourtCaseDocket))]
    public class CourtCaseDockets : BaseItemCollection<CourtCaseDocket>
    {
        #region Constructors
        public CourtCaseDockets() : base() { }
        /// <summary>
        /// Forwards the given dockets to the base collection constructor.
        /// </summary>
        public CourtCaseDockets(IEnumerable<CourtCaseDocket> items) : base(items) { }
        #endregion

		/// <summary>
		/// Under CollectionDataContract only the items are serialized, so this flag and ShowNotes
		/// are not carried with the collection despite their DataMember attributes.
		/// </summary>
		[DataMember]
		public bool ShowDocketCodeColumn { get; set; }

        [DataMember]
        public bool ShowImages
        {
            get
            {
                // Returns true at the first docket with ShowImage set, Hidden clear and
                // DocumentCount above 0. An empty collection gives false, and so does one where
                // each docket is hidden, has ShowImage false or has no documents; a hidden docket
                // with 4 documents, for example, is skipped.
                foreach (var docket in this)
                {
                    if (docket.ShowImage && !docket.Hidden)
                    {
                        if (docket.DocumentCount > 0)
                        {
                            return true;
                        }
                    }
                }
                return false;
            }
            // An assigned value is discarded; the getter always scans the items.
            set { }
        }

        [DataMember]
		public bool ShowNotes { get; set; }
    }
}
