using System;
using System.Text;
using System.Runtime.Serialization;
using System.Xml.Serialization;
namespace Benchmark.Core
{
    /// <summary>
    /// The result from a search
    /// </summary>
    [Serializable]
    [DataContract]
    [KnownType(typeof(CaseSearchResults))]
    [KnownType(typeof(SearchFilter))]
    public class SearchResult
    {
        /// <summary>
        /// These initializers run only through the constructor. The data contract serializer does
        /// not run them, so after deserialization any member absent from the data stays null.
        /// </summary>
        private CaseSearchResults _cases = new CaseSearchResults();
        private SearchFilter _filter = new SearchFilter();
        #region Public

        /// <summary>
        /// Gets or sets the cases.
        /// </summary>
        /// <value>The cases - a strongly typed list of cases</value>
        [DataMember]
        public CaseSearchResults Cases
        {
            get { return _cases; }
            set { _cases = value; }
        }

        /// <summary>
        /// Not a data member and has no setter, so the filter is never carried through
        /// serialization. Callers change it in place through the returned object.
        /// </summary>
        public SearchFilter Filter
        {
            get
            {
                return _filter ?? (_filter = new SearchFilter());
            }
        }

        /// <summary>
        /// Gets or sets the page.
        /// </summary>
        /// <value>The page.</value>
        [DataMember]
        public int Page { get; set; }

        /// <summary>
        /// Used for paging, the number of pages
        /// </summary>
        /// <value>The pages.</value>
        [DataMember]
        public int Pages { get; set; }

        /// <summary>
        /// Gets or sets the size of the page.
        /// </summary>
        /// <value>The size of the page.</value>
        [DataMember]
        public int PageSize { get; set; }

        /// <summary>
        /// The query string from the search
        /// </summary>
        /// <value>The query string.</value>
        public string QueryString
        {
            get
            {
                // Each pair is appended with a trailing "&", and the last one is trimmed off at
                // the end. Unset dates print as the short form of DateTime.MinValue rather than
                // blank. A null Filter.CourtTypes gives an empty value.
                string qs = "{0}={1}&";
                StringBuilder output = new StringBuilder();
                output.Append("?");
                output.AppendFormat(qs, "searchType", this.SearchType);
                output.AppendFormat(qs, "arg", this.SearchArgument == null ? null : Uri.EscapeDataString(this.SearchArgument));
                output.AppendFormat(qs, "openFromDate", this.Filter.OpenFromDate.ToShortDateString());
                output.AppendFormat(qs, "openToDate", this.Filter.OpenToDate.ToShortDateString());
                output.AppendFormat(qs, "closedFromDate", this.Filter.ClosedFromDate.ToShortDateString());
                output.AppendFormat(qs, "closedToDate", this.Filter.ClosedToDate.ToShortDateString());
                output.AppendFormat(qs, "allCourtTypes", this.Filter.AllCourtTypes.ToString());
                output.AppendFormat(qs, "courtTypes", string.Join(",", this.Filter.CourtTypes ?? new string[0]));
                output.AppendFormat(qs, "partyTypeAll", this.Filter.AllPartyTypes.ToString());
                output.AppendFormat(qs, "partyTypePlaintiff", this.Filter.Plaintiff.ToString());
                output.AppendFormat(qs, "partyTypeDefendant", this.Filter.Defendant.ToString());
                output.AppendFormat(qs, "partyTypeJudge", this.Filter.Judge.ToString());
                output.AppendFormat(qs, "partyNameAKA", this.Filter.PartyNameAKA.ToString());
                output.AppendFormat(qs, "partyTypeAttorney", this.Filter.Attorney.ToString());
                output.AppendFormat(qs, "partyBirthYear", this.Filter.PartyBirthYear.ToString());
                output.AppendFormat(qs, "divisionId", this.Filter.DivisionId.ToString());
                return output.ToString().TrimEnd("&".ToCharArray());
            }
        }

        /// <summary>
        /// Gets or sets the search argument.
        /// </summary>
        /// <value>The search argument.</value>
        [DataMember]
        public string SearchArgument { get; set; }

        /// <summary>
        /// Gets or sets the ORIGINAL search argument.
        /// </summary>
        /// <value>The search argument.</value>
        [DataMember]
        public string SearchArgumentOriginal { get; set; }

        /// <summary>
        /// Gets or sets the search time ms.
        /// </summary>
        /// <value>The search time ms.</value>
        [DataMember]
        public long SearchTimeMs { get; set; }

        /// <summary>
        /// Gets the search time SEC.
        /// </summary>
        /// <value>The search time SEC.</value>
        [DataMember]
        public decimal SearchTimeSec
        {
            get
            {
                // Milliseconds to seconds, rounded to 3 places, e.g. 1500 ms gives 1.5.
                return decimal.Round(Convert.ToDecimal(SearchTimeMs) / 1000, 3);
            }
            // Empty setter so the value can appear in the contract. Assigned values are discarded.
            set { }
        }

        /// <summary>
        /// Gets or sets the type of the search.
        /// </summary>
        /// <value>The type of the search.</value>
        [DataMember]
        public string SearchType { get; set; }

        /// <summary>
        /// Gets or sets the search type description.
        /// </summary>
        /// <value>The search type description.</value>
        [DataMember]
        public string SearchTypeDescription { get; set; }

        /// <summary>
        /// Used for paging, the total records found from the search
        /// </summary>
        /// <value>The total rows.</value>
        [DataMember]
        public int TotalRows { get; set; }

        /// <summary>
        /// Gets or sets the sort column.
        /// </summary>
        /// <value>The sort column.</value>
        [DataMember]
        public int SortColumn { get; set; }

        /// <summary>
        /// Gets or sets the sort order.
        /// </summary>
        /// <value>The sort order.</value>
        [DataMember]
        public string SortOrder { get; set; }

        #endregion Public
    }
}
