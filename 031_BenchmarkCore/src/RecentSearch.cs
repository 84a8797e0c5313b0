/*
 * Holds the criteria of a case search and of a remembered search. SearchFilter stores raw criteria
 * (dates, amounts, party flags and code arrays) and builds display strings from them in read-only
 * properties whose setters ignore input. Its Equals compares a chosen subset: the code arrays
 * through CompareUtility.AreEqual, and the dates and party flags through those derived strings.
 * RecentSearch wraps a filter with the search text, type, time and result, and RecentSearches is
 * its serializable collection.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
namespace Benchmark.Core
{
    /// <summary>
    /// Search filter
    /// </summary>
    [Serializable]
    [DataContract]
    public class SearchFilter : IEquatable<SearchFilter>
    {
        #region Public

        [DataMember]
        public bool AllCourtTypes { get; set; }

        [DataMember]
        public bool AllPartyTypes { get; set; }

        [DataMember]
        public bool Attorney { get; set; }

        [DataMember]
        public DateTime ClosedFromDate { get; set; }

        /// <summary>
        /// Each end is blank when it equals DateTime.MinValue, the default of an unset DateTime;
        /// set ends use the current culture's short date format. If both ends are blank the result
        /// is empty. If only the start is set, the text is the start date followed by " to " and
        /// nothing after it.
        /// </summary>
        [DataMember]
        public string ClosedRange
        {
            get
            {
                string output = string.Empty;
                string from = ClosedFromDate == DateTime.MinValue ? "" : ClosedFromDate.ToShortDateString();
                string to = ClosedToDate == DateTime.MinValue ? "" : ClosedToDate.ToShortDateString();
                if (!string.IsNullOrWhiteSpace(to + from))
                {
                    output = string.Format("{0} to {1}", from, to);
                }

                return output;
            }
            // DataContractSerializer needs a set accessor on a [DataMember] property. This one
            // drops the incoming value, so ClosedRange always reflects ClosedFromDate and
            // ClosedToDate.
            set { }
        }

        [DataMember]
        public DateTime ClosedToDate { get; set; }

        [DataMember]
        public string[] CourtTypes { get; set; }

        [DataMember]
        public string[] CaseTypes { get; set; }

        [DataMember]
        public string[] Divisions { get; set; }

        [DataMember]
        public string[] Statutes { get; set; }

        [DataMember]
        public string[] PartyTypes { get; set; }

        [DataMember]
        public bool Defendant { get; set; }

        [DataMember]
        public bool Judge { get; set; }

        [DataMember]
        public DateTime OpenFromDate { get; set; }

        /// <summary>
        /// Follows the same rules as ClosedRange, using OpenFromDate and OpenToDate; the setter
        /// likewise ignores its value.
        /// </summary>
        [DataMember]
        public string OpenRange
        {
            get
            {
                string output = string.Empty;
                string from = OpenFromDate == DateTime.MinValue ? "" : OpenFromDate.ToShortDateString();
                string to = OpenToDate == DateTime.MinValue ? "" : OpenToDate.ToShortDateString();
                if (!string.IsNullOrWhiteSpace(to + from))
                {
                    output = string.Format("{0} to {1}", from, to);
                }

                return output;
            }
            set { }
        }

        /// <summary>
        /// Follows the same rules as ClosedRange, using ElectionDemandFrom and ElectionDemandTo.
        /// </summary>
        [DataMember]
        public string ElectionDemandRange
        {
            get
            {
                string output = string.Empty;
                string from = ElectionDemandFrom == DateTime.MinValue ? "" : ElectionDemandFrom.ToShortDateString();
                string to = ElectionDemandTo == DateTime.MinValue ? "" : ElectionDemandTo.ToShortDateString();
                if (!string.IsNullOrWhiteSpace(to + from))
                {
                    output = string.Format("{0} to {1}", from, to);
                }

                return output;
            }
            set { }
        }

        /// <summary>
        /// A bound of exactly 0 is treated as unset and left blank, and set bounds use the
        /// culture's currency format. Example under an en-US culture: From 0 and To 1500 give " to
        /// $1,500.00"; both 0 give an empty string.
        /// </summary>
        [DataMember]
        public string UnpaidPrincipalBalanceRange
        {
            get
            {
                string output = string.Empty;
                string from = UnpaidPrincipleBalanceFrom == 0 ? "" : UnpaidPrincipleBalanceFrom.ToString("C");
                string to = UnpaidPrincipleBalanceTo == 0 ? "" : UnpaidPrincipleBalanceTo.ToString("C");
                if (!string.IsNullOrWhiteSpace(to + from))
                {
                    output = string.Format("{0} to {1}", from, to);
                }

                return output;
            }
            set { }
        }

        [DataMember]
        public DateTime OpenToDate { get; set; }

        [DataMember]
        public int PartyBirthYear { get; set; }

        [DataMember]
        public int DivisionId { get; set; }

        [DataMember]
        public DateTime PartyDOB { get; set; }

        /// <summary>
        /// A year of zero or below gives an empty string; 1980 gives "1980".
        /// </summary>
        [DataMember]
        public string PartyBirthYearDisplay
        {
            get
            {
                string output = string.Empty;
                if (PartyBirthYear > 0)
                {
                    output = PartyBirthYear.ToString();
                }
                return output;
            }
            set { }
        }

        [DataMember]
        public bool PartyNameAKA { get; set; }

        /// <summary>
        /// With AllPartyTypes set the result is "All" whatever the four flags hold. Otherwise each
        /// set flag is appended in the fixed order Plaintiff, Defendant, Judge, Attorney, each
        /// followed by ", ", and the last two characters are cut. Example: Plaintiff and Judge set
        /// gives "Plaintiff, Judge". With no flag set the text stays empty, and the Length &gt; 2
        /// check skips the cut.
        /// </summary>
        [DataMember]
        public string PartyRange
        {
            get
            {
                string output = "All";
                if (!AllPartyTypes)
                {
                    output = "";
                    if (Plaintiff)
                    {
                        output += "Plaintiff, ";
                    }
                    if (Defendant)
                    {
                        output += "Defendant, ";
                    }
                    if (Judge)
                    {
                        output += "Judge, ";
                    }
                    if (Attorney)
                    {
                        output += "Attorney, ";
                    }

                    if (output.Length > 2)
                    {
                        output = output.Substring(0, output.Length - 2);
                    }
                }
                return output;
            }
            set { }
        }

        [DataMember]
        public bool Plaintiff { get; set; }

        [DataMember]
        public string SPN { get; set; }

        #endregion Public

        #region Judicial

        //Judicial
        [DataMember]
        public string CaseStatus { get; set; }

        //Real Estate
        [DataMember]
        public string PropertyAddress { get; set; }

        [DataMember]
        public string PropertyCity { get; set; }

        [DataMember]
        public string PropertyZip { get; set; }

        [DataMember]
        public int PropertySubDivision { get; set; }

        [DataMember]
        public DateTime ElectionDemandFrom { get; set; }

        [DataMember]
        public DateTime ElectionDemandTo { get; set; }

        [DataMember]
        public int LawFirm { get; set; }

        [DataMember]
        public decimal UnpaidPrincipleBalanceFrom { get; set; }

        [DataMember]
        public decimal UnpaidPrincipleBalanceTo { get; set; }

        [DataMember]
        public string AttorneyFileNumber { get; set; }

        #endregion Judicial

        #region IEquatable<SearchFilter> Members

        /// <summary>
        /// Only CaseTypes, CourtTypes, Divisions, Statutes, ClosedRange, OpenRange, PartyBirthYear
        /// and PartyRange are compared; all other properties, such as DivisionId, PartyDOB and the
        /// real-estate fields, have no effect. The arrays are compared in order with string ==,
        /// which is ordinal and case-sensitive, so {"A","B"} differs from {"B","A"}. Dates are
        /// compared through their short-date text, so times of day are ignored. Any two filters
        /// with AllPartyTypes set have equal PartyRange whatever their flags. A null other throws
        /// NullReferenceException.
        /// </summary>
        public bool Equals(SearchFilter other)
        {
            if (CompareUtility.AreEqual(CaseTypes, other.CaseTypes, (x, y) => { return x == y; }) &&
                this.ClosedRange == other.ClosedRange &&
                CompareUtility.AreEqual(CourtTypes, other.CourtTypes, (x, y) => { return x == y; }) &&
                CompareUtility.AreEqual(this.Divisions, other.Divisions, (x, y) => { return x == y; }) &&
                this.OpenRange == other.OpenRange &&
                this.PartyBirthYear == other.PartyBirthYear &&
                this.PartyRange == other.PartyRange &&
                CompareUtility.AreEqual(this.Statutes, other.Statutes, (x, y) => { return x == y; }))
            {
                return true;
            }
            return false;
        }

        #endregion IEquatable<SearchFilter> Members
    }

    /// <summary>
    /// Compares two lists item by item
    /// </summary>
    public static class CompareUtility
    {
        /// <summary>
        /// Two null lists are equal, and a null list never equals a non-null one. Lists of
        /// different Count are unequal. Otherwise comparer is called pair by pair at each index,
        /// and the first false ends the scan. Example: [a,b] against [a,c] returns false at index
        /// 1, while two empty lists return true. Arrays implement IList&lt;T&gt;, so SearchFilter
        /// passes its string[] properties directly.
        /// </summary>
        public static bool AreEqual<T>(IList<T> first, IList<T> second, Func<T, T, bool> comparer)
        {
            if (first == null || second == null)
            {
                return first == second;
            }
            if (first.Count != second.Count)
            {
                return false;
            }
            for (int i = 0; i < first.Count; i++)
            {
                if (!comparer(first[i], second[i]))
                {
                    return false;
                }
            }
            return true;
        }
    }

    /// <summary>
    /// Recent Searches
    /// </summary>
    [Serializable]
    [DataContract]
    public class RecentSearch : BaseItem<RecentSearch>
    {
        /// <summary>
        /// Gets or sets the arg.
        /// </summary>
        /// <value>The arg.</value>
        [DataMember]
        public string Arg { get; set; }

        /// <summary>
        /// Gets or sets the filter.
        /// </summary>
        /// <value>The filter.</value>
        [DataMember]
        public SearchFilter Filter { get; set; }

        /// <summary>
        /// Gets or sets the last search.
        /// </summary>
        /// <value>The last search.</value>
        [DataMember]
        public DateTime LastSearch { get; set; }

        /// <summary>
        /// Gets or sets the query string.
        /// </summary>
        /// <value>The query string.</value>
        [DataMember]
        public string QueryString { get; set; }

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
        /// Gets or sets the result.
        /// </summary>
        /// <value>The result.</value>
        [DataMember]
        public SearchResult Result { get; set; }

        /// <summary>
        /// Upper-cases SearchType, then adds a colon, a space and Arg: SearchType "case" with Arg
        /// "123" gives "CASE: 123". A null SearchType throws NullReferenceException from ToUpper,
        /// and a null Arg prints as nothing.
        /// </summary>
        public override string ToString()
        {
            return string.Format("{0}: {1}", SearchType.ToUpper(), Arg);
        }
    }

    /// <summary>
    /// Recent Searches
    /// </summary>
    [Serializable]
    [CollectionDataContract]
    public class RecentSearches : BaseItemCollection<RecentSearch>
    {
    }
}
