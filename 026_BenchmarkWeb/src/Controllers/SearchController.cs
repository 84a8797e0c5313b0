/*
 * Serves the JSON rows for the server-side case grids (open cases, latest case search, watch list,
 * case subscriptions) in the request format used by DataTables. Each list action either loads its
 * cases or reuses the copy kept in session, then hands them to CreateSearchItems.
 * CreateSearchItems reads paging, search and sort fields from the posted form and drops columns
 * the user's permissions do not allow. It then filters and sorts on per-row values built by
 * GetConcatData and renders only the requested page through GetResultData. Both helpers must emit
 * columns in the same order, because the grid's sort index points into GetConcatData's list.
 */
using System;
using Benchmark.Core;
using BenchmarkWeb.Helpers;
using System.Web.Mvc;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;
using BenchmarkWeb.Models.Search;
using Benchmark.Core.Entities;
using Benchmark.Business;
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Controllers
{
    public class SearchController : Controller
    {
        private readonly Search _searchService;
        public SearchController(Search searchService)
        {
            this._searchService = searchService;
        }

        //First time loading the MyCases grid, get data from DB. Cache data so subsequent calls get data from customSession and is insanely faster.
        public JsonResult MyOpenCases(string partyIds, bool first)
        {
            // The database is queried when the party ids differ from the cached ones, when nothing
            // is cached, or when first is false; only a first call with the same party ids and
            // cached data reads from session.
            if (Convert.ToString(Application.Current.Session["Search_MyOpenCases_PartyIds"]) != partyIds || Application.Current.Session["Search_MyOpenCases_Data"] == null || !first)
            {
                // Only the first page of 50 open cases is fetched, so the grid filters and sorts
                // within those rows.
                SearchResult mycases = Application.DataAccess.GetSearchService().GetMyOpenCases(1, 50, false, partyIds);
                Application.Current.Session["Search_MyOpenCases_PartyIds"] = partyIds;
                Application.Current.Session["Search_MyOpenCases_Data"] = mycases;
                return this.CreateSearchItems(mycases.Cases, CaseSearchColumns.OpenCasesCols);
            }

            return this.CreateSearchItems(((SearchResult)Application.Current.Session["Search_MyOpenCases_Data"]).Cases, CaseSearchColumns.OpenCasesCols);
        }

        //Called from search results. latest search
        public JsonResult CaseSearch()
        {
            // Passing true makes a sort chosen in this grid also reorder the user's stored current
            // search result.
            return this.CreateSearchItems(Application.WebUser.CurrentSearchResult.Cases, CaseSearchColumns.CaseSearchCols, true);
        }

        //First time loading the WatchList, get data from DB. Cache data so subsequent calls get data from customSession and is insanely faster.
        public JsonResult WatchListCases(bool first)
        {
            // There is no key to compare here, so the session copy is reused only when first is
            // true and a list is already cached.
            if (Application.Current.Session["Search_WatchListCases_Data"] == null || !first)
            {
                CaseSearchResults watchList = Application.DataAccess.GetWatchListService().GetWatchListForCurrentUser(true);
                Application.Current.Session["Search_WatchListCases_Data"] = watchList;
                return this.CreateSearchItems(watchList, CaseSearchColumns.WatchListCols);
            }

            return this.CreateSearchItems((CaseSearchResults)Application.Current.Session["Search_WatchListCases_Data"], CaseSearchColumns.WatchListCols);
        }

        //First time loading the CaseSubscriptionList, get data from DB. Cache data so subsequent calls get data from customSession and is insanely faster.
        public JsonResult CaseSubscriptionList(bool first)
        {
            // Uses the same cache rule as WatchListCases, under its own session key.
            if (Application.Current.Session["Search_CaseSubscriptionList_Data"] == null || !first)
            {
                CaseSearchResults caseSubscriptionList = Application.DataAccess.GetCaseSubscriptionListService().GetCaseSubscriptionListForCurrentUser();
                Application.Current.Session["Search_CaseSubscriptionList_Data"] = caseSubscriptionList;
                return this.CreateSearchItems(caseSubscriptionList, CaseSearchColumns.CaseSubscriptionListCols);
            }
            return this.CreateSearchItems((CaseSearchResults)Application.Current.Session["Search_CaseSubscriptionList_Data"], CaseSearchColumns.CaseSubscriptionListCols);
        }

        /// <summary>
        /// Builds one comparable entry per visible column, in exactly the order GetResultData emits
        /// cells, so the grid's order column index selects the matching entry. With Summary,
        /// DisplayName and CaseNumber on, index 0 is a placeholder, 1 is the name and 2 is the case
        /// number, so a request to sort on column 2 sorts by case number.
        /// </summary>
        private List<CaseSearchCompare> GetConcatData(CaseSearchResult x, CaseSearchColumns cols)
        {
            var retVal = new List<CaseSearchCompare>();

            if (cols.Summary)
            {
                // Rendered-only columns get an entry with no selector, which holds the position
                // without giving a value to search or sort on.
                retVal.Add(new CaseSearchCompare(null, null));
            }
            if (cols.SearchCase)
            {
                retVal.Add(new CaseSearchCompare(null, null));
            }
            if (cols.Report)
            {
                retVal.Add(new CaseSearchCompare(null, null));
            }
            if (cols.DisplayName)
            {
                // For one fixed party name, or when the party id is not positive, the date of
                // birth is added to the name so that rows with the same name still differ.
                if (!string.Equals(x.DisplayName, "State of Florida", StringComparison.CurrentCultureIgnoreCase) && x.PartyId > 0)
                {
                    retVal.Add(new CaseSearchCompare((y) => { return y.DisplayName + y.NameType; }, x));
                }
                else
                {
                    retVal.Add(new CaseSearchCompare((y) => { return y.DisplayName + y.DisplayDOB + y.NameType; }, x));
                }

            }
            if (cols.Pin)
            {
                retVal.Add(new CaseSearchCompare((y) => { return y.PartyId.ToString(); }, x));
            }
            if (cols.Ssn)
            {
                // Keeps only the last four characters, so "123456789" gives "6789"; a blank value
                // or one shorter than four characters is returned unchanged.
                retVal.Add(new CaseSearchCompare((y) => { return (string.IsNullOrWhiteSpace(y.SSN) || y.SSN.Length < 4) ? y.SSN : string.Join("", y.SSN.Reverse().Take(4).Reverse()); }, x));
            }
            if (cols.PartyType)
            {
                // The party type is upper-cased so search and sort see one form, and a missing
                // value becomes an empty string.
                retVal.Add(new CaseSearchCompare((y) => { return ((y.CasePartyType != null && !string.IsNullOrEmpty(y.CasePartyType)) ? y.CasePartyType.ToUpper() : string.Empty); }, x));
            }
            if (cols.CaseNumber)
            {
                retVal.Add(new CaseSearchCompare((y) => { return y.CaseNumber; }, x));
            }
            if (cols.CaseStatus)
            {
                retVal.Add(new CaseSearchCompare((y) => { return y.CaseStatus; }, x));
            }
            if (cols.CitationNumber)
            {
                retVal.Add(new CaseSearchCompare((y) => { return y.CitationNumber; }, x));
            }
            if (cols.BookingNumber)
            {
                retVal.Add(new CaseSearchCompare((y) => { return y.BookingNumber; }, x));
            }
            if (cols.AddRemove)
            {
                retVal.Add(new CaseSearchCompare(null, null));
            }
            if (cols.PropertyAddress)
            {
                retVal.Add(new CaseSearchCompare((y) => { return y.PropertyAddress; }, x));
            }
            if (cols.OriginalNoteAmount)
            {
                retVal.Add(new CaseSearchCompare((y) => { return y.OriginalNoteAmount.ToString("C"); }, x));
            }
            if (cols.CurrentAuctionDate)
            {
                // A date left at DateTime.MinValue counts as unset and becomes an empty string
                // rather than a formatted date.
                retVal.Add(new CaseSearchCompare((y) => { return (y.CurrentAuctionDate > DateTime.MinValue) ? y.CurrentAuctionDate.ToShortDateString() : ""; }, x));
            }
            if (cols.DateOfElectionAndDemand)
            {
                retVal.Add(new CaseSearchCompare((y) => { return (y.DateOfElectionAndDemand > DateTime.MinValue) ? y.DateOfElectionAndDemand.ToShortDateString() : ""; }, x));
            }
            if (cols.eFile)
            {
                retVal.Add(new CaseSearchCompare(null, null));
            }
            if (cols.AddToCart)
            {
                retVal.Add(new CaseSearchCompare(null, null));
            }

            return retVal;
        }

        /// <summary>
        /// Produces one grid row as a dictionary keyed "0", "1", "2" and so on in column order,
        /// with some cells rendered from partial views and the rest formatted the same way as in
        /// GetConcatData. controlCache is the one dictionary shared by every render call for this
        /// response.
        /// </summary>
        private Dictionary<string, string> GetResultData(CaseSearchResult x, CaseSearchColumns cols, Dictionary<string, Tuple<ViewEngineResult, ViewContext>> controlCache)
        {
            int index = 0;
            var retval = new Dictionary<string, string>();
            // Each call stores the value under the next numeric key, so the cell position follows
            // the order of the if blocks below.
            Action<string> idx = (value) =>
            {
                retval.Add((index++).ToString(), value);
            };
            if (cols.Summary)
            {
                idx(Helpers.Helpers.RenderPartialToString(this, "~/Views/Search/DetailsColumn.ascx", x, controlCache));
            }
            if (cols.SearchCase)
            {
                idx(Helpers.Helpers.RenderPartialToString(this, "~/Views/Search/SearchCaseColumn.ascx", x, controlCache));
            }
            if (cols.Report)
            {
                idx(Helpers.Helpers.RenderPartialToString(this, "~/Views/Search/SearchReportColumn.ascx", x, controlCache));
            }
            if (cols.DisplayName)
            {
                idx(Helpers.Helpers.RenderPartialToString(this, "~/Views/Search/DisplayNameColumn.ascx", x, controlCache));
            }
            if (cols.Pin)
            {
                idx(x.PartyId.ToString());
            }
            if (cols.Ssn)
            {
                idx((string.IsNullOrWhiteSpace(x.SSN) || x.SSN.Length < 4) ? x.SSN : string.Join("", x.SSN.Reverse().Take(4).Reverse()));
            }
            if (cols.PartyType)
            {
                idx((x.CasePartyType != null && !string.IsNullOrEmpty(x.CasePartyType)) ? x.CasePartyType.ToUpper() : string.Empty);
            }
            if (cols.CaseNumber)
            {
                idx(Helpers.Helpers.RenderPartialToString(this, "~/Views/Search/CaseNumberColumn.ascx", x, controlCache));
            }
            if (cols.CaseStatus)
            {
                idx(x.CaseStatus);
            }
            if (cols.CitationNumber)
            {
                idx(x.CitationNumber);
            }
            if (cols.BookingNumber)
            {
                idx(x.BookingNumber);
            }
            // AddRemove adds a cell here and a placeholder entry in GetConcatData, so sort
            // indexes after this column still line up with the cells.
            if (cols.AddRemove)
            {
                idx(Helpers.Helpers.RenderPartialToString(this, cols.AddRemovePath, x, controlCache));
            }
            if (cols.PropertyAddress)
            {
                idx(x.PropertyAddress);
            }
            if (cols.OriginalNoteAmount)
            {
                idx(x.OriginalNoteAmount.ToString("C"));
            }
            if (cols.CurrentAuctionDate)
            {
                idx((x.CurrentAuctionDate > DateTime.MinValue) ? x.CurrentAuctionDate.ToShortDateString() : "");
            }
            if (cols.DateOfElectionAndDemand)
            {
                idx((x.DateOfElectionAndDemand > DateTime.MinValue) ? x.DateOfElectionAndDemand.ToShortDateString() : "");
            }
            if (cols.eFile)
            {
                // A null cell is still added when the case cannot be e-filed, so later cells keep
                // their positions.
                if (x.CanEfile)
                    idx(Helpers.Helpers.RenderPartialToString(this, "~/Views/Search/eFileColumn.ascx", x, controlCache));
                else
                    idx(null);
            }
            if (cols.AddToCart)
            {
                idx(Helpers.Helpers.RenderPartialToString(this, "~/Views/Search/AddToCartColumn.ascx", x, controlCache));
            }

            // DataTables applies a "DT_RowClass" entry as a CSS class on the row.
            if (Application.Current.User.WebViewHiddenDockets && x.ActiveProcess)
            {
                retval.Add("DT_RowClass", "activeprocess");
            }
            return retval;
        }

        /// <summary>
        /// DataTables posts start, length, search[value], order[0][column], order[0][dir] and draw;
        /// the reply echoes draw and gives the total count, the filtered count and the rows of one
        /// page.
        /// </summary>
        public JsonResult CreateSearchItems(CaseSearchResults result, CaseSearchColumns cols, bool saveCaseSearchOrder = false)
        {

            NameValueCollection request = Request.Form;
            int startIndex = Convert.ToInt32(request["start"]);
            int length = Convert.ToInt32(request["length"]);

            string search = request["search[value]"];

            string sorCol = request["order[0][column]"];
            // With no sort column posted, -1 turns sorting off and rows keep the order of result.
            var orderColIndex = string.IsNullOrWhiteSpace(sorCol) ? -1 : Convert.ToInt32(sorCol);
            string orderDir = request["order[0][dir]"];

            bool canCaseSearch = Application.Current.User.CanAccess("WebDocumentSearchAccess");
            // The report column also needs at least one saved search report and a request path
            // containing "CaseSearch".
            bool canReport = Application.Current.User.CanAccess("WebSearchReportsAccess") && Application.WebUser.SearchReports.Count > 0 && (Request.Url.LocalPath.Contains("CaseSearch"));
            bool canPin = Application.Current.User.CanAccess("WebSearchPINColumn");
            bool canSSN = Application.Current.User.CanAccess("WebSearchSSNColumn") && Application.Current.User.WebViewSSN;
            bool canEfile = Application.Current.User.eFileDocuments;
            bool canCart = Application.Current.User.CanAccess("WebDocumentPurchase");
            bool canShowProperty = Application.Current.User.CanAccess("WebViewPropertyAddress");
            bool canShowOriginalNote = Application.Current.User.CanAccess("WebViewOriginalNoteAmount");
            bool canShowcurAuctionDate = Application.Current.User.CanAccess("WebViewCurrentAuctionDate");
            bool canShowDateElec = Application.Current.User.CanAccess("WebViewDateOfElectionAndDemand");
            bool canShowCiteNum = Application.Current.User.CanAccess("WebViewCitationNumber");
            bool canShowBookNum = Application.Current.User.CanAccess("WebViewBookingNumber");
            bool canShowSummary = !Application.Current.User.CanAccess("WebDisallowSearchSummaryColumn");

            WebPurchaseSubscription purchase = Application.Current.User.CanAccess("WebSubscriptionPurchase") ? Application.WebUser.LastWebPurchaseSubscription : null;
            // Downloading counts as possible when the user may buy documents and there is either
            // no subscription on record (or no right to buy one) or the last one has ended.
            var canActuallyDownload = Application.Current.User.CanAccess("WebDocumentPurchase") && (purchase == null || purchase.EndDate < DateTime.Now);

            // Column flags are narrowed here, before either helper runs, so GetConcatData and
            // GetResultData see the same column set and indexes stay aligned.
            cols.Summary = canShowSummary && cols.Summary;
            cols.SearchCase = canCaseSearch && cols.SearchCase;
            cols.Report = canReport && cols.Report;
            cols.Pin = canPin && cols.Pin;
            cols.Ssn = canSSN && cols.Ssn;
            cols.eFile = canEfile && cols.eFile;
            cols.AddToCart = canCart && cols.AddToCart && canActuallyDownload;
            cols.PropertyAddress = canShowProperty && cols.PropertyAddress;
            cols.OriginalNoteAmount = canShowOriginalNote && cols.OriginalNoteAmount;
            cols.CurrentAuctionDate = canShowcurAuctionDate && cols.CurrentAuctionDate;
            cols.DateOfElectionAndDemand = canShowDateElec && cols.DateOfElectionAndDemand;
            cols.CitationNumber = canShowCiteNum && cols.CitationNumber;
            cols.BookingNumber = canShowBookNum && cols.BookingNumber;


            // The query is deferred, so the Count calls, the First call and the final paging each
            // run the projection and GetConcatData again over the rows.
            var newList = result.Select(x =>
                {
                    // Create ordered string of all sort able columns and append search string together to compare against.
                    var list = GetConcatData(x, cols);
                    return new
                    {
                        data = x,
                        concat = string.Join("", list.Select(y => y.Value)),
                        list
                    };
                });
            // Without a search term the filtered count equals the total count.
            int displayRecords = result.Count;

            if (!string.IsNullOrWhiteSpace(search))
            {
                // A row matches when the term appears anywhere in its joined column values,
                // ignoring case, so a term can also match across the edge of two adjacent columns.
                newList = newList.Where(x => x.concat != null && x.concat.IndexOf(search, StringComparison.CurrentCultureIgnoreCase) >= 0);
                displayRecords = newList.Count();
            }

            if (orderColIndex > -1)
            {
                if (orderDir == "desc")
                {
                    // Rows are ordered by the string value of the chosen column, so numbers and
                    // formatted amounts sort as text, e.g. "10" before "9".
                    newList = newList.OrderByDescending(x => x.list[orderColIndex].Value);
                }
                else
                {
                    newList = newList.OrderBy(x => x.list[orderColIndex].Value);
                }

                if (saveCaseSearchOrder)
                {
                    // First below needs at least one row, which is why an empty result skips
                    // saving the order.
                    if (displayRecords > 0)
                    {
                        SearchResult initialSearchResult = Application.WebUser.CurrentSearchResult;
                        if (initialSearchResult.SortColumn != orderColIndex || initialSearchResult.SortOrder != orderDir)
                        {
                            initialSearchResult.SortColumn = orderColIndex;
                            initialSearchResult.SortOrder = orderDir;
                            // The stored cases are sorted with the chosen column's comparer taken
                            // from the first row, ascending unless the direction is "desc", and
                            // only when the sort differs from the one already saved.
                            initialSearchResult.Cases.Sort(newList.First().list[orderColIndex].Compare, orderDir != "desc");
                            Application.WebUser.CurrentSearchResult = initialSearchResult;

                            var searchResults = Application.WebUser.SearchResults;
                            // The saved search results are rebuilt from the reordered cases so
                            // they follow the new order.
                            searchResults.Create(initialSearchResult.Cases);
                            Application.WebUser.SearchResults = searchResults;
                        }
                    }
                }
            }

            // Paging runs last, after filtering and sorting, so only the requested page is
            // rendered into HTML.
            var pageRows = newList.Skip(startIndex).Take(length).ToList();


            // A fresh cache is made for each response and shared by all rows of this page.
            var controlCache = new Dictionary<string, Tuple<ViewEngineResult, ViewContext>>();
            return Json(new
            {
                draw = request["draw"],
                recordsTotal = result.Count,
                recordsFiltered = displayRecords,
                data = pageRows.Select(y =>
                {
                    return GetResultData(y.data, cols, controlCache);
                }).ToList(),
            });
        }

    }
}
