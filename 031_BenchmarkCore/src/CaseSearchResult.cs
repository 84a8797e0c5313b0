/*
 * A serializable row from a case search, carrying case, party, attorney and access details. A few
 * members are computed for display instead of stored: PropertyAddress joins the separate address
 * parts into one line, and DisplayDOB wraps the stored date-of-birth text in parentheses. Members
 * without DataMember (DOB, InvolvedInCase, SPN) are not written by data-contract serialization.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [DataContract, Serializable]
    public class CaseSearchResult : BaseItem<CaseSearchResult>
    {
        private bool _canEfile;
        /// <summary>
        /// Starts empty so DisplayDOB returns an empty string until a value is assigned.
        /// </summary>
        private string _displayDOB = "";

        [DataMember]
        public int CourtTypeAccess { get; set; }

        [DataMember]
        public bool Purchase { get; set; }

        [DataMember]
        public int CaseTypeAccess { get; set; }

        [DataMember]
        public string AttorneyBarNumber { get; set; }

        [DataMember]
        public bool AttorneyOfRecord { get; set; }

        [DataMember]
        public bool DefendantParty { get; set; }

        [DataMember]
        public bool PlaintiffParty { get; set; }

        [DataMember]
        public string SSN { get; set; }

        [DataMember]
        public string BookingNumber { get; set; }

        [DataMember]
        public string PropertyAddress
        {
            // Each non-blank part is trimmed and appended with a separator, after stripping
            // trailing spaces and commas from what is already built. Example: Address1 "12 Main
            // St", Address2 blank, City "Springfield", State "IL", Zip blank gives "12 Main St,
            // Springfield, IL".
            get
            {
                string propertyAddress = string.Empty;
                // Spaces and commas are stripped at each step so a missing earlier part leaves no
                // doubled or dangling separator.
                char[] arrTrim = new char[] { ' ', ',' };

                if (!string.IsNullOrWhiteSpace(PropertyAddress1)) propertyAddress += PropertyAddress1.Trim();
                if (!string.IsNullOrWhiteSpace(PropertyAddress2)) propertyAddress = propertyAddress.Trim(arrTrim) + " " + PropertyAddress2.Trim();
                // If Address1 and Address2 are both blank, this yields ", Springfield"; the final
                // trim below removes the leading ", ", leaving "Springfield".
                if (!string.IsNullOrWhiteSpace(PropertyCity)) propertyAddress = propertyAddress.Trim(arrTrim) + ", " + PropertyCity.Trim();
                if (!string.IsNullOrWhiteSpace(PropertyState)) propertyAddress = propertyAddress.Trim(arrTrim) + ", " + PropertyState.Trim();
                if (!string.IsNullOrWhiteSpace(PropertyZip)) propertyAddress = propertyAddress.Trim(arrTrim) + ", " + PropertyZip.Trim();

                // All parts blank returns an empty string, never null.
                return propertyAddress.Trim(arrTrim);
            }
            // Assigned values are discarded; the address is always rebuilt from its parts, which
            // lets the serializer set the member without effect.
            set { }
        }
        [DataMember]
        public string PropertyAddress1 { get; set; }

        [DataMember]
        public string PropertyAddress2 { get; set; }

        [DataMember]
        public string PropertyCity { get; set; }

        [DataMember]
        public string PropertyState { get; set; }

        [DataMember]
        public string PropertyZip { get; set; }

        [DataMember]
        public decimal OriginalNoteAmount { get; set; }

        [DataMember]
        public DateTime CurrentAuctionDate { get; set; }

        [DataMember]
        public DateTime DateOfElectionAndDemand { get; set; }

        [DataMember]
        public bool CanEfile
        {
            get { return _canEfile; }
            set { _canEfile = value; }
        }

        [DataMember]
        public int CaseId { get; set; }

        [DataMember]
        public bool ActiveProcess { get; set; }

        [DataMember]
        public string CaseNumber { get; set; }

        [DataMember]
        public DateTime CaseOpenDate { get; set; }

        [DataMember]
        public string CasePartyType { get; set; }

        [DataMember]
        public string CaseStyle { get; set; }

        [DataMember]
        public string CaseStatus { get; set; }

        [DataMember]
        public string JudgeDisplayName { get; set; }

        [DataMember]
        public string CitationNumber { get; set; }

        [DataMember]
        public string CourtType { get; set; }

        [DataMember]
        public string DisplayDOB
        {
            get {
                // A stored value "X" is returned as "(X)"; an empty value stays empty, so no bare
                // "()" appears.
                if (_displayDOB.Length > 0) return string.Format("({0})", _displayDOB);
                else return "";
            }
            set { _displayDOB = value; }
        }

        [DataMember]
        public string DisplayName { get; set; }

        /// <summary>
        /// DOB is not a DataMember, so it is lost across data-contract serialization; DisplayDOB
        /// holds the text form separately.
        /// </summary>
        public DateTime DOB { get; set; }

        public bool InvolvedInCase { get; set; }

        [DataMember]
        public string NameType { get; set; }

        [DataMember]
        public string OBTSNumber { get; set; }

        [DataMember]
        public int PartyId { get; set; }

        public int? SPN { get; set; }

        [DataMember]
        public int RowNumber { get; set; }

        [DataMember]
        public int TotalRowCount { get; set; }

        [DataMember]
        public string UniformCaseNumber { get; set; }

        [DataMember]
        public bool WebViewDOB { get; set; }

        [DataMember]
        public bool CourtTypeWebViewDOB { get; set; }

        [DataMember]
        public bool Edit { get; set; }

        [DataMember]
        public Party Party { get; set; }

        [DataMember]
        public bool Attorney { get; set; }
    }
}
