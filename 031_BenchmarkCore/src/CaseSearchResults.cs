/*
 * Holds case search results and serves them to callers as distinct case ids or one page at a time,
 * optionally sorted by a short sort key. Both public paging overloads take 1-based page numbers
 * and turn them into a skip count of (page - 1) * pageSize. The unsorted overload goes through the
 * private GetPage helper, and the sorted one builds its own ordered query. All returned sequences
 * are lazy LINQ queries, so they read the collection's contents when enumerated, not when the
 * method is called.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(CaseSearchResult))]
    public class CaseSearchResults : BaseItemCollection<CaseSearchResult>
    {
        #region Methods
        /// <summary>
        /// Returns each CaseId once, in the order it first appears; for items with case ids 7, 3, 7
        /// the result is [7, 3].
        /// </summary>
        public List<int> GetDistinctCaseIds()
        {            
            return this.GroupBy(csr => csr.CaseId).Select(grp => grp.Key).ToList();
        }

        /// <summary>
        /// The page is 1-based: page 3 with pageSize 20 skips 40 items and returns up to the next
        /// 20, in collection order.
        /// </summary>
        public IEnumerable<CaseSearchResult> GetSearchResultPage(int page, int pageSize)
        {

            return this.GetPage((page - 1) * pageSize, pageSize);
        }
        
        /// <summary>
        /// Sort keys pick a column by short code, with a trailing " desc" for descending order.
        /// Matching is exact and case-sensitive. Any other key, including null, leaves measure
        /// null, so the method returns null rather than an empty page.
        /// </summary>
        public IEnumerable<CaseSearchResult> GetSearchResultPage(int page, int pageSize, string sort)
        {
           
            IEnumerable<CaseSearchResult> measure = null;
            
            switch (sort)
            {
                case "st":
                    // Ordering happens before Skip/Take, so the page is cut from the fully sorted
                    // set. OrderBy is stable, so items with equal keys keep their collection
                    // order.
                    measure = this.OrderBy(csr => csr.CaseStatus).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;
                case "st desc":
                    measure = this.OrderByDescending(csr => csr.CaseStatus).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;
                case "pt":
                    measure = this.OrderBy(csr => csr.CasePartyType).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;
                case "pt desc":
                    measure = this.OrderByDescending(csr => csr.CasePartyType).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;
                case "cn":
                    measure = this.OrderBy(csr => csr.UniformCaseNumber).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;
                case "cn desc":
                    measure = this.OrderByDescending(csr => csr.UniformCaseNumber).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;
                case "dn":
                    measure = this.OrderBy(csr => csr.DisplayName).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;
                case "dn desc":
                    measure = this.OrderByDescending(csr => csr.DisplayName).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;
                case "bn":
                    measure = this.OrderBy(csr => csr.BookingNumber).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;
                case "bn desc":
                    measure = this.OrderByDescending(csr => csr.BookingNumber).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;
                case "cin":
                    measure = this.OrderBy(csr => csr.CitationNumber).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;
                case "cin desc":
                    measure = this.OrderByDescending(csr => csr.CitationNumber).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;
                case "ssn":
                    measure = this.OrderBy(csr => csr.SSN).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;
                case "ssn desc":
                    measure = this.OrderByDescending(csr => csr.SSN).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;
                case "pin":
                    measure = this.OrderBy(csr => csr.PartyId).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;
                case "pin desc":
                    measure = this.OrderByDescending(csr => csr.PartyId).Select(csr => csr).Skip((page - 1) * pageSize).Take(pageSize);
                    break;

            }
            
            return measure;
        }

        /// <summary>
        /// True only when every item shares a single CaseId; an empty collection gives false.
        /// </summary>
        public bool HasOneCaseOnly()
        {
            return this.GetDistinctCaseIds().Count == 1;
        }



        /// <summary>
        /// startRowIndex is a 0-based item offset, not a page number.
        /// </summary>
        private IEnumerable<CaseSearchResult> GetPage(int startRowIndex, int maximumRows)
        {
            return (from x in this select x).Skip(startRowIndex).Take(maximumRows);
        }

        #endregion Methods
    }
}
