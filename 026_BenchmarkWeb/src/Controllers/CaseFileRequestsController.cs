/*
 * Serves the case file request screens: it looks up storage items and checkouts, builds the
 * request dialog, and submits or deletes requests, passing each step to the injected
 * CaseFileRequests service and returning partial views or plain strings. Actions that return a
 * string send "True" (from bool.ToString) on success and message text otherwise, while null comes
 * back when the permission check fails, input is missing or nothing matches. Both request dialogs
 * fill ViewData with requestor, location and priority lists that are loaded once and then read
 * back from the application-wide HttpContext cache.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.Mvc;
using BenchmarkWeb.Security;
using Benchmark.Business;
using Benchmark.Core;
using CourtCase = Benchmark.Business.CourtCase;
using Party = Benchmark.Business.Party;

namespace BenchmarkWeb.Controllers
{
    [GlobalAuthorize]
    [CaseFileRequestsAuthorize]
    public class CaseFileRequestsController : Controller
    {
        private CaseFileRequests _caseFileRequestService;
        private CourtCase _courtCaseService;
        private Party _partyService;

        /// <summary>
        /// The three services arrive through the constructor and are never reassigned afterwards.
        /// </summary>
        public CaseFileRequestsController(CaseFileRequests caseFileRequestService, CourtCase courtCaseService, Party partyService)
        {
            this._caseFileRequestService = caseFileRequestService;
            this._courtCaseService = courtCaseService;
            this._partyService = partyService;
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult CaseItemCheckouts(int id)
        {
            return PartialView(_caseFileRequestService.GetCaseItemCheckouts(id));
        }


        [AcceptVerbs(HttpVerbs.Get)]
        public string DeleteRequest(int storageItemId)
        {
            // Without the WebDeletePendingCaseFileRequests right the action returns null rather
            // than an error text.
            if (!Application.Current.User.CanAccess("WebDeletePendingCaseFileRequests"))
                return null;

            var csItem = _caseFileRequestService.GetCaseStorageItem(storageItemId);
            var sResult = "";
            var success = false;

            // The service returns a pair: Item1 tells whether the delete worked and Item2 carries
            // its message; the empty sResult passed in is replaced by the returned message.
            var retVal = _caseFileRequestService.DeleteRequest(storageItemId, sResult);
            sResult = retVal.Item2;
            success = retVal.Item1;

            // Success yields "True"; failure yields the service's message, which may itself be
            // empty.
            if (success)
                return success.ToString();
            
            else if (!success)
                return sResult;

            return success.ToString();
        }

        /// <summary>
        /// Returns the case id followed by a digest query string for the best match, or null when
        /// nothing matches; the session's last selected case details tab is set to the file request
        /// tab in both cases.
        /// </summary>
        public string CaseNumberSearch(string caseNumber)
        {
            string searchResult = null;
            using (var caseController = Application.DataAccess.GetController<CourtCaseController>())
            {
                var results = caseController.GetGenericCaseNumberSearch(caseNumber, 1);
                // Of the returned cases, the one whose CaseNumber orders highest is taken.
                var firstResult = results.Cases.OrderByDescending(x => x.CaseNumber).FirstOrDefault();

                if (firstResult != null)
                    searchResult = firstResult.CaseId + "?digest=" + Helpers.Helpers.GetDigest(null, firstResult.CaseId.ToString());
            }

            // let's set last selected tab
            Application.Current.Session.Update<string>("LastSelectedCaseDetailsTab", "tabFileRequest");

            return searchResult;
        }

        public ActionResult PartyCheckOuts(int partyId)
        {
            // Checkouts held by the party are rendered through the shared CheckOutList partial.
            var partyCheckOuts = _caseFileRequestService.GetCaseItemCheckoutsByParty(partyId);

            return PartialView("CheckOutList", partyCheckOuts);
        }


        public ActionResult PartyPendingRequest(int partyId)
        {
            // Pending requests for the party are rendered through the PendingRequestList partial.
            var partyPendingRequests = _caseFileRequestService.GetPendingCaseStorageItems(partyId);

            return PartialView("PendingRequestList", partyPendingRequests);
        }

        /// <summary>
        /// Deletes each id in turn and joins the distinct non-blank messages with "&lt;br /&gt;";
        /// e.g. ids 4,5,6 answering "", "locked", "locked" give "locked". An empty string means no
        /// delete reported a message; a null list or a missing right gives null.
        /// </summary>
        [HttpPost]
        public string DeletePendingRequests(List<int> storageIds)
        {
            if (Application.Current.User.CanAccess("WebDeletePendingCaseFileRequests") && storageIds != null)
            {
                List<string> results = new List<string>();
                foreach (var id in storageIds)
                {
                    string error = null;
                    // Only the message half of the returned pair is kept; the success flag is not
                    // checked.
                    error = _caseFileRequestService.DeleteRequest(id, error).Item2;
                    results.Add(error);
                }

                return string.Join("<br />", results.Where(x => !string.IsNullOrWhiteSpace(x)).Distinct());
            }
            else
                return null;
        }

        public ActionResult Index()
        {
            return View();
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult RequestDialogBox(int storageItemId)
        {
            var storageItem = _caseFileRequestService.GetCaseStorageItem(storageItemId);
           
            ViewData["errmsg"] = "";

            // Requestor lists are cached per storage item type, e.g. key "caserequestrequestor3"
            // for type 3, so the first dialog for a type fills the entry and later items of that
            // type reuse it, even though it was loaded with the first item's id.
            if (this.HttpContext.Cache["caserequestrequestor" + storageItem.StorageItemTypeID.ToString()] == null)
                this.HttpContext.Cache["caserequestrequestor" + storageItem.StorageItemTypeID.ToString()] = _caseFileRequestService.GetRequestors(storageItem, storageItemId);

            ViewData["requestors"] = this.HttpContext.Cache["caserequestrequestor" + storageItem.StorageItemTypeID.ToString()];

            // Locations and priorities do not depend on the item, so each has one shared cache
            // key.
            if (this.HttpContext.Cache["caserequestlocations"] == null)
                this.HttpContext.Cache["caserequestlocations"] = _caseFileRequestService.GetLocations();

            ViewData["locations"] = this.HttpContext.Cache["caserequestlocations"];

            if (this.HttpContext.Cache["caserequestpriorities"] == null)
                this.HttpContext.Cache["caserequestpriorities"] = _caseFileRequestService.GetPriorities();

            ViewData["priorities"] = this.HttpContext.Cache["caserequestpriorities"];

            // A non-positive StorageItemId on the loaded item sets an error message, but the
            // dialog still renders with that item.
            if (storageItem.StorageItemId <= 0)
                ViewData["errmsg"] = "Invalid storage item ID: " + storageItemId.ToString();

            return PartialView(storageItem);
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult RequestDialogBoxDocket(string ids)
        {
            // Parses the comma list into distinct integers; an entry that is not a number makes
            // Convert.ToInt32 throw.
            var idsToBeRequested = ids.Split(new string[] { "," }, StringSplitOptions.RemoveEmptyEntries).Select(x => Convert.ToInt32(x)).Distinct();

            var storageItem = new CourtCaseStorageItem();
            
            // The service gets the raw string, while the parsed ids only serve to find cases with
            // no storage item; e.g. "7,8,9" with items only for cases 7 and 9 gives
            // CaseIdsNotFound {8}.
            var storageItems = _caseFileRequestService.GetCasesStorageItems(ids);

            storageItem.CaseIds = storageItems.Select(x => x.CaseId).Distinct();
            storageItem.StorageIds = storageItems.Select(x => x.StorageItemId).Distinct();
            storageItem.CaseIdsNotFound = idsToBeRequested.Except(storageItem.CaseIds);
            ViewData["errmsg"] = "";

            // Key suffix 0 holds the requestor list loaded with no item and id 0.
            if (this.HttpContext.Cache["caserequestrequestor" + 0.ToString()] == null)
                this.HttpContext.Cache["caserequestrequestor" + 0.ToString()] = _caseFileRequestService.GetRequestors(null, 0);

            ViewData["requestors"] = this.HttpContext.Cache["caserequestrequestor" + 0.ToString()];

            if (this.HttpContext.Cache["caserequestlocations"] == null)
                this.HttpContext.Cache["caserequestlocations"] = _caseFileRequestService.GetLocations();

            ViewData["locations"] = this.HttpContext.Cache["caserequestlocations"];

            if (this.HttpContext.Cache["caserequestpriorities"] == null)
                this.HttpContext.Cache["caserequestpriorities"] = _caseFileRequestService.GetPriorities();

            ViewData["priorities"] = this.HttpContext.Cache["caserequestpriorities"];

            // With no items found the message is set, yet the shared RequestDialogBox view still
            // renders the combined item.
            if (storageItems.Count() == 0)
                ViewData["errmsg"] = "No files to request.";

            return PartialView("RequestDialogBox", storageItem);
        }

        [HttpPost]
        public ActionResult Search()
        {
            // A missing caseNumber parameter makes Trim throw; when GetCaseId returns zero or less
            // the view gets a null model and no caseStyle, while caseNumber is always echoed back.
            string caseNumber = Request.Params["caseNumber"];
            int caseId = _courtCaseService.GetCaseId(caseNumber.Trim());
            CourtCaseStorageItems storageItems = null;

            if (caseId > 0)
            {
                // The case is loaded with the Summary tab to read its style and id.
                var courtCase = _courtCaseService.LoadCase(caseId, Benchmark.Core.Enums.CaseDetailsTab.Summary);
                ViewData["caseStyle"] = courtCase.CaseStyle;
                storageItems = _caseFileRequestService.GetCaseStorageItems(courtCase.CaseId);
            }
            ViewData["caseNumber"] = caseNumber;

            return View(storageItems);
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public string SubmitRequest(int requestToPartyId, short requestPriority, string requestToLocation, bool loosePapers, string storageItemId, string notes)
        {
            // Submits one request per comma-separated storage id, all with the same party,
            // location, priority, loose-papers flag and notes.
            var storageIds = storageItemId.Split(new string[] { "," }, StringSplitOptions.RemoveEmptyEntries).Select(x => Convert.ToInt32(x));
            List<string> results = new List<string>();
            foreach (var id in storageIds)
            {
                string error = "";
                var success = _caseFileRequestService.SubmitRequest(id, requestToPartyId, requestToLocation, requestPriority, loosePapers, notes, error);
                error = success.Item2;

                if (!String.IsNullOrWhiteSpace(error))
                    results.Add(error);
            }

            // Distinct non-blank messages are joined by newlines, otherwise "True" comes back;
            // e.g. "10,11" where 11 fails with "Already requested" returns that text even though
            // 10 was submitted.
            if (results.Count() > 0)
                return string.Join(Environment.NewLine, results.Distinct());

            return true.ToString();
        }
    }
}
