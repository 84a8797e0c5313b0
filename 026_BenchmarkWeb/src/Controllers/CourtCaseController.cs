/*
 * Serves the court-case pages: case details and their tabs, mugshot and captcha images, case
 * search with paging and captcha gating, CSV export, case emails, online payments and adding
 * parties to a case. Most case actions first pass the id and its digest to
 * IsQueryStringParamsTampered, then load the case through the CourtCase service and render only
 * when CanAccessCase allows it. Tab actions such as DetailsBonds and DetailsNotes hand off to
 * TabDetails. Searches run through GetSearchData, which stores its result in
 * WebUser.CurrentSearchResult for Search, ExportResults and RecentSearch to read. Session values
 * link calls together, so CaptchaImage must run before CaseSearch can check a local captcha, and
 * AddCasePartyModal must run before the party phone and address edits.
 */
using System;
using System.Collections.Specialized;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.Mvc;
using System.Web.Routing;
using System.IO;
using System.Drawing;
using System.Drawing.Imaging;
using System.Configuration;
using System.Web.Script.Serialization;
using Newtonsoft.Json;
using BenchmarkWeb.Application;
using BenchmarkWeb.Extensions;
using BenchmarkWeb.Helpers;
using Benchmark.Business;
using Benchmark.Core;
using BenchmarkWeb.Security;
using Benchmark.Core.Entities;
using Benchmark.Core.Enums;
using BenchmarkWeb.Models.Case;
using Benchmark.Core.Model.eFile;
using Benchmark.Core.Model;
using ExcelToLinq;
using Newtonsoft.Json.Serialization;
using System.Data.SqlTypes;

namespace BenchmarkWeb.Controllers
{
    /// <summary>
    /// Session state is read-only for every action unless the action opts back in with
    /// ActionSessionState Default. Details, the captcha actions, the searches and the payment calls
    /// do this because they write session values.
    /// </summary>
    [GlobalAuthorize]
    [SessionState(System.Web.SessionState.SessionStateBehavior.ReadOnly)]
    public class CourtCaseController : Controller
    {
        /// <summary>
        /// Business services come in through the constructor and are kept for the controller's
        /// lifetime. Some methods further down ask DataAccess for a service directly instead of
        /// using these fields.
        /// </summary>
        private readonly Benchmark.Business.Query _queryService;
        private readonly Benchmark.Business.CourtCase _service;
        private readonly Benchmark.Business.InCourt _inCourtService;
        private readonly Benchmark.Business.CaseDocket _caseDocketService;
        private readonly Benchmark.Business.DocumentTemplateInfo _documentTemplateService;
        private readonly Benchmark.Business.Search _searchService;
        private readonly Benchmark.Business.WebPreferences _webPreferencesService;
        private readonly Benchmark.Business.Settings _settingsService;
        private readonly Benchmark.Business.CourtEvent _courtEventService;
        private readonly Benchmark.Business.Nitrous _nitrousService;
        private readonly Benchmark.Business.DocumentTemplateHelper _documentTemplateHelperService;
        /// <summary>
        /// Only stores the references, in the constructor's parameter order. It can therefore be
        /// called by a dependency container or by GetFromNothing with the same set of services.
        /// </summary>
        public CourtCaseController(Benchmark.Business.Query queryService, Benchmark.Business.CourtCase courtCaseService, Benchmark.Business.InCourt inCourtService, Benchmark.Business.CaseDocket caseDocketService, Benchmark.Business.DocumentTemplateInfo documentTemplateService, Benchmark.Business.Search searchService, Benchmark.Business.WebPreferences webPreferencesService, Benchmark.Business.Settings settingsService, Benchmark.Business.CourtEvent courtEventService, Benchmark.Business.Nitrous nitrousService, Benchmark.Business.DocumentTemplateHelper documentTemplateHelperService)
        {
            _service = courtCaseService;
            _queryService = queryService;
            _inCourtService = inCourtService;
            _caseDocketService = caseDocketService;
            _documentTemplateService = documentTemplateService;
            _searchService = searchService;
            _webPreferencesService = webPreferencesService;
            _settingsService = settingsService;
            _courtEventService = courtEventService;
            _nitrousService = nitrousService;
            _documentTemplateHelperService = documentTemplateHelperService;
        }
        /// <summary>
        /// Builds a controller by hand, pulling each service from DataAccess in the constructor's
        /// parameter order. It sets no ControllerContext, so a caller that needs Request, Session
        /// or view rendering must supply one first.
        /// </summary>
        public static CourtCaseController GetFromNothing()
        {
            return new CourtCaseController(DataAccess.GetQueryService(), DataAccess.GetCourtCaseService(), DataAccess.GetInCourtService(), DataAccess.GetCaseDocketService(), DataAccess.GetDocumentTemplateService(), DataAccess.GetSearchService(), DataAccess.GetWebPreferencesService(), DataAccess.GetSettingsService(), DataAccess.GetCourtEventService(), DataAccess.GetNitrousService(), DataAccess.GetDocumentTemplateHelperService());
        }

        /// <summary>
        /// Forwards caseId, partyId, matchOn and attorney to MatchingCases in the order that method
        /// takes them. caseId and partyId are 0 when the request omits them. The matching cases
        /// render in the DetailsHistoryMatchingCases partial.
        /// </summary>
        public ActionResult LoadHistoryMatchingCases(String matchOn, int caseId = 0, int partyId = 0, bool attorney = false)
        {
            return PartialView("DetailsHistoryMatchingCases", _service.MatchingCases(caseId, partyId, matchOn, attorney));
        }

        /// <summary>
        /// Renders the partial named after this action with the reopen rows the service returns for
        /// case id.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult CaseChargeReopens(int id)
        {
            return PartialView(_service.GetCaseChargeReopens(id));
        }

        /// <summary>
        /// Returns the docket list partial for a case. The action needs full session access and
        /// accepts only POST.
        /// </summary>
        [ActionSessionState(System.Web.SessionState.SessionStateBehavior.Default), AcceptVerbs(HttpVerbs.Post)]
        public ActionResult CaseDockets(int id, string digest)
        {
            // The digest is bound to the id. If IsQueryStringParamsTampered reports that they
            // don't match, the browser is sent to InvalidCase and no docket data is loaded.
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            // The application's image viewer ids are copied into a list and passed with the case
            // id, so the returned model is built with that set of viewers in hand.
            var v = _service.CaseDockets(id, Application.Current.ImageViewerIds.ToList());
            bool showDocketCode;
            // A missing or unparsable CaseDocketShowDocketCode setting leaves showDocketCode
            // false, so the docket-code column shows only when the setting parses as true.
            Boolean.TryParse(_settingsService.AsString("CaseDocketShowDocketCode"), out showDocketCode);
            v.ShowDocketCodeColumn = showDocketCode;
            return PartialView(v);
        }

        /// <summary>
        /// Returns raw document bytes for docket did. On a digest mismatch it returns null, which
        /// MVC turns into an empty response rather than a redirect.
        /// </summary>
        public FileContentResult CaseMugShot(int did, string docExt, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), did.ToString(), digest))
                return null;

            // GetPage receives did and a placeholder CourtCaseDocket with ShowImage set. The
            // content type comes only from the caller's docExt, not from the returned bytes.
            return new FileContentResult(_caseDocketService.GetPage(did, false, false, new CourtCaseDocket { ShowImage = true }, false, null).Document, ImageResult.GetMimeTypeFromFileExtension(docExt));
        }

        /// <summary>
        /// Unlike CaseMugShot, the content type here comes from the Extension stored with the
        /// returned image.
        /// </summary>
        public FileContentResult GetMugShot(int partyId, int mugshotId)
        {
            var result = _caseDocketService.GetMugShot(partyId, mugshotId);
            return new FileContentResult(result.Document, ImageResult.GetMimeTypeFromFileExtension(result.Extension));
        }

        /// <summary>
        /// Renders the full thumbnail view, not a partial, after the digest check.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult CaseThumbnail(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            return View(_service.LoadCaseThumbnail(id));
        }

        /// <summary>
        /// Looks up the compliance amounts required on case id and renders them in the
        /// RequiredAmounts partial.
        /// </summary>
        public ActionResult RequiredAmounts(int id)
        {
            var required = _service.GetCaseComplianceRequiredAmounts(id);            
            return PartialView("RequiredAmounts", required);
        }

        /// <summary>
        /// Partial-view counterpart of Details. It validates the digest, resolves the case, sets
        /// the judge flag and checks access the same way, but failures render the InvalidCase
        /// partial instead of redirecting. It records no recent case, slCaseId or search
        /// navigation.
        /// </summary>
        public ActionResult DetailsControl(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return PartialView("InvalidCase");

            var currentCase = _service.CaseExists(id);
            if (currentCase == null)
                return PartialView("InvalidCase");
            // CaseExists can return a case whose CaseId is 0 or less. In that case the model is
            // reloaded by id through LoadCaseThumbnail(id, false), and that reloaded model is what
            // the access check and the view receive.
            currentCase = currentCase.CaseId > 0 ? currentCase : _service.LoadCaseThumbnail(id, false);

            // For judges, JudgeFlag starts at 0. It becomes CheckedOut when the case is in
            // ReviewCases, then Complete when it is in CompleteCases. A case found in both lists
            // therefore ends up Complete, because the second test runs last.
            if (Application.Current.User.IsJudge)
            {
                ViewData["JudgeFlag"] = 0;
                if (WebUser.ReviewCases.Contains(id))
                    ViewData["JudgeFlag"] = Models.ReviewCaseState.CheckedOut;
                if (WebUser.CompleteCases.Contains(id))
                    ViewData["JudgeFlag"] = Models.ReviewCaseState.Complete;
            }

            // CanAccessCase is the final gate. hidemenu is set only for a case the user may view.
            if (_service.CanAccessCase(currentCase))
            {
                ViewData["hidemenu"] = "true";
                return PartialView(currentCase);
            }
            return PartialView("InvalidCase");
        }

        /// <summary>
        /// Full case page. The optional uc login runs first, so a successful auto-login can bypass
        /// the digest check. The case is then resolved, recorded in recent cases and session, and
        /// given previous/next search indexes. Access is checked last.
        /// </summary>
        [ActionSessionState(System.Web.SessionState.SessionStateBehavior.Default)]
        public ActionResult Details(int id, string uc, string digest, bool selectLastTab = false, string tabToSelect = null)
        {
            // The requested tab is stored under LastSelectedCaseDetailsTab before any validation.
            // A request that is later rejected still updates it.
            if (tabToSelect != null)
                Application.Current.Session.Update("LastSelectedCaseDetailsTab", tabToSelect);

            ViewData["selectLastTab"] = selectLastTab;

            bool autologin = false;

            // uc signs the user in through CurrentUserController.Login, and the controller is
            // disposed afterwards. autologin counts as true only when the login leaves a PartyId
            // greater than 0.
            if (uc != null)
            {
                using (CurrentUserController target = DataAccess.GetController<CurrentUserController>())
                {
                    target.Login(uc);
                }

                autologin = Application.Current.User.PartyId > 0;
            }

            // The digest check is skipped only after a successful uc login. Every other request
            // needs a digest that matches the id.
            if (!autologin && Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            var currentCase = _service.CaseExists(id);
            if (currentCase == null)
                return RedirectToAction("InvalidCase");
            currentCase = currentCase.CaseId > 0 ? currentCase : _service.LoadCaseThumbnail(id, false);

            // This runs before CanAccessCase, so the case enters the recent list whether or not
            // the page is finally shown.
            WebUser.AddRecentCase(id, currentCase.CaseNumber, currentCase.CaseStyle, currentCase.CaseStatus, currentCase.Judge, DateTime.Now);

            // Removing before inserting makes slCaseId hold only this id, replacing any case
            // opened earlier in the session.
            Application.Current.Session.Remove("slCaseId");
            Application.Current.Session.Insert("slCaseId", id);

            if (Application.Current.User.IsJudge)
            {
                ViewData["JudgeFlag"] = 0;
                if (WebUser.ReviewCases.Contains(id))
                    ViewData["JudgeFlag"] = Models.ReviewCaseState.CheckedOut;
                if (WebUser.CompleteCases.Contains(id))
                    ViewData["JudgeFlag"] = Models.ReviewCaseState.Complete;
            }

            // Locates this case in the current search results so the page can offer previous and
            // next links. Example: with 5 results and the case at index 0, searchprev is null,
            // searchcurr 0 and searchafter 1. At index 4, afterIndex 5 exceeds Count - 1 (4), so
            // searchafter is null. When the case is not in the results, all three indexes stay -1
            // and are stored as null.
            if (WebUser.SearchResults != null && WebUser.SearchResults.Count > 0)
            {
                int currIndex = -1, prevIndex = -1, afterIndex = -1;

                // The loop stops at the first match, so a case listed more than once uses its
                // earliest position.
                for (var i = 0; i < WebUser.SearchResults.Count; i++)
                {
                    if (WebUser.SearchResults[i].CaseId == id)
                    {
                        currIndex = i;
                        prevIndex = currIndex - 1;
                        afterIndex = currIndex + 1;
                        break;
                    }
                }

                if (prevIndex >= 0)
                    ViewData["searchprev"] = prevIndex;
                else
                    ViewData["searchprev"] = null;

                if (afterIndex >= 0 && afterIndex <= WebUser.SearchResults.Count - 1)
                    ViewData["searchafter"] = afterIndex;
                else
                    ViewData["searchafter"] = null;

                if (currIndex >= 0)
                    ViewData["searchcurr"] = currIndex;
                else
                    ViewData["searchcurr"] = null;
            }
            else
            {
                ViewData["searchprev"] = null;
                ViewData["searchafter"] = null;
                ViewData["searchcurr"] = null;
            }

            if (_service.CanAccessCase(currentCase))
            {
                // Reached only when access is granted. The id goes straight into
                // HttpContext.Session under its own key, separate from slCaseId.
                HttpContext.Session["User.RecentCourtDocketsSelectedCaseId"] = id;
                // The print menu is built from the configured case print queries and tied to this
                // case id.
                ViewData["printmenu"] = Helpers.Helpers.Menu(Helpers.Helpers.GetHtmlHelper(this), _queryService.GetCasePrintQueries(), "print", id);
                return View(currentCase);
            }
            return RedirectToAction("InvalidCase");
        }

        /// <summary>
        /// The case is loaded with the dockets tab only to run the access check. TabDetails then
        /// loads it again for the CaseEmails tab. Without access the response is empty.
        /// </summary>
        public ActionResult CaseEmails(int id, bool isPopUp = false)
        {
            var currentCase = _service.LoadCase(id, CaseDetailsTab.CaseCaseDockets);
            if (_service.CanAccessCase(currentCase))
                return TabDetails(id, CaseDetailsTab.CaseEmails.ToString());
            return new EmptyResult();
        }

        /// <summary>
        /// Runs the same access check as CaseEmails, then renders DetailsDockets.ascx with a plain
        /// false as its model.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult DetailsDocketViewer(int id, bool isPopUp = false)
        {
            var currentCase = _service.LoadCase(id, CaseDetailsTab.CaseCaseDockets);
            if (_service.CanAccessCase(currentCase))
                return View("~/Views/CourtCase/DetailsDockets.ascx", false);
            return new EmptyResult();
        }

        /// <summary>
        /// Tab wrappers like this one only check the digest and pass the enum name as text.
        /// TabDetails parses it back, and the view is resolved from this action's name in the
        /// route.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult DetailsHistory(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            return TabDetails(id, CaseDetailsTab.CaseOfficerHistory.ToString());
        }

        /// <summary>
        /// Notes tab. TabDetails hands the whole case to the view, just as it does for history and
        /// summary.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult DetailsNotes(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            return TabDetails(id, CaseDetailsTab.Notes.ToString());
        }

        /// <summary>
        /// Returns rendered HTML as a string for a script caller. A digest mismatch gives an empty
        /// string rather than a redirect.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public String CitationDetails(int citationID, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), citationID.ToString(), digest))
                return "";

            var citation = _service.Citation(citationID);

            // The citation item template is rendered to a string through an HtmlHelper built for
            // this controller.
            return Helpers.Helpers.RenderPartialToString<CourtCaseCitation>(Helpers.Helpers.GetHtmlHelper(this), "~/Views/Shared/CaseCitation/CaseCitationItem.ascx", citation);
        }

        /// <summary>
        /// Bond details, returned as an HTML string. The variable named citation holds the bond
        /// returned by the service.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public String BondDetails(int bondID, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), bondID.ToString(), digest))
                return "";

            var citation = _service.Bond(bondID);

            return Helpers.Helpers.RenderPartialToString<CourtCaseBond>(Helpers.Helpers.GetHtmlHelper(this), "~/Views/Shared/CaseBond/CaseBondItem.ascx", citation);
        }

        /// <summary>
        /// Charge details, returned as an HTML string. An empty string comes back when the digest
        /// doesn't match chargeID.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public String ChargeDetails(int chargeID, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), chargeID.ToString(), digest))
                return "";

            var citation = _service.Charge(chargeID);

            // Unlike citations and bonds, charges render through the ControllerContext overload of
            // RenderPartialToString.
            return Helpers.Helpers.RenderPartialToString("~/Views/Shared/CaseCharge/CaseChargeItem.ascx", citation, ControllerContext);
        }

        /// <summary>
        /// Payment plans tab. The digest must match the case id, not a plan id.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult DetailsPaymentPlans(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            return TabDetails(id, CaseDetailsTab.CasePaymentPlans.ToString());
        }

        /// <summary>
        /// Central tab loader. tabText must exactly match a CaseDetailsTab name, the case is loaded
        /// for that tab, and that tab's slice of the case becomes the view model. Wrappers call
        /// this as a plain method, so the route still names the wrapper and each DetailsX action
        /// renders its own DetailsX partial.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult TabDetails(int id, string tabText)
        {
            // Enum.IsDefined with a string is case-sensitive, so 'casebonds' is rejected while
            // 'CaseBonds' is accepted. Any unknown name falls through to the empty result at the
            // end.
            if (Enum.IsDefined(typeof(CaseDetailsTab), tabText))
            {
                var caseTab = (CaseDetailsTab)Enum.Parse(typeof(CaseDetailsTab), tabText);
                var currentCase = _service.LoadCase(id, caseTab);
                if (currentCase != null && _service.CanAccessCase(currentCase))
                {
                    // A tab not listed in the switch, such as CaseCaseDockets, leaves results null
                    // and gives an empty result. A listed tab whose property is null does the
                    // same.
                    object results = null;
                    switch (caseTab)
                    {
                        // These three tabs use the whole case as their model. Every other listed
                        // tab passes one collection or section of it.
                        case CaseDetailsTab.CaseOfficerHistory:
                        case CaseDetailsTab.Notes:
                        case CaseDetailsTab.CaseSummary:
                            results = currentCase;
                            break;
                        case CaseDetailsTab.CasePaymentPlans:
                            results = currentCase.PaymentPlans;
                            break;
                        case CaseDetailsTab.CaseBonds:
                            results = currentCase.Bonds;
                            break;
                        case CaseDetailsTab.CaseCharges:
                            results = currentCase.Charges;
                            break;
                        case CaseDetailsTab.CaseCitation:
                            results = currentCase.Citations;
                            break;
                        case CaseDetailsTab.CaseRedemption:
                            results = currentCase.Redemptions;
                            break;
                        case CaseDetailsTab.CaseCure:
                            results = currentCase.Cures;
                            break;
                        case CaseDetailsTab.CaseForeclosure:
                            results = currentCase.Foreclosure;
                            break;
                        case CaseDetailsTab.FileRequestHistory:
                            results = currentCase.FileRequestHistory;
                            break;
                        case CaseDetailsTab.CaseProbation:
                            results = currentCase.ProbationInfo;
                            break;
                        case CaseDetailsTab.Evidence:
                            results = currentCase.Evidence;
                            break;
                        case CaseDetailsTab.CaseEmails:
                            // Email rows are de-duplicated on docket id, creation time and
                            // recipient, then grouped by sender and creation time cut to the whole
                            // second, so the recipients of one send share a group. Example: rows
                            // from one sender at 10:15:03.2 and 10:15:03.9 join one group, while
                            // 10:15:04.0 starts another. The model is a list of lists.
                            results = DataAccess.GetInCourtService().GetCaseEmailDocumentDetails(id).DistinctBy(g => new { g.CaseDocketID, g.CreateDate, g.To }).GroupBy(y => new { y.From, y.CreateDate.Date, y.CreateDate.Hour, y.CreateDate.Minute, y.CreateDate.Second }).Select(group => group.ToList()).ToList();
                            break;
                    }
                    if (results != null)
                    {
                        // Probation names its view explicitly, so it renders DetailsProbation even
                        // when TabDetails itself is the routed action. The other tabs take the
                        // view named after the routed action.
                        if (caseTab == CaseDetailsTab.CaseProbation)
                            return PartialView("DetailsProbation", results);
                        return PartialView(results);
                    }
                }
            }
            return new EmptyResult();
        }

        /// <summary>
        /// Bonds tab. A digest mismatch redirects to InvalidCase before TabDetails runs.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult DetailsBonds(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            return TabDetails(id, CaseDetailsTab.CaseBonds.ToString());
        }

        /// <summary>
        /// Charges tab. TabDetails passes the case's Charges collection as the model.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult DetailsCharges(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            return TabDetails(id, CaseDetailsTab.CaseCharges.ToString());
        }

        /// <summary>
        /// Citations tab. It maps to the CaseCitation enum member.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult DetailsCitations(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            return TabDetails(id, CaseDetailsTab.CaseCitation.ToString());
        }

        /// <summary>
        /// Foreclosure tab. The model is the case's Foreclosure section, not a list.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult DetailsForeclosures(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            return TabDetails(id, CaseDetailsTab.CaseForeclosure.ToString());
        }

        /// <summary>
        /// Cures tab. An empty result comes back when Cures is null or access is denied.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult DetailsCures(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            return TabDetails(id, CaseDetailsTab.CaseCure.ToString());
        }

        /// <summary>
        /// Redemptions tab. The case's Redemptions collection becomes the model.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult DetailsRedemptions(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            return TabDetails(id, CaseDetailsTab.CaseRedemption.ToString());
        }

        /// <summary>
        /// Evidence tab. It uses the Evidence enum member, which has no Case prefix.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult DetailsEvidence(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            return TabDetails(id, CaseDetailsTab.Evidence.ToString());
        }

        /// <summary>
        /// File request history tab. It also answers GET, since it carries no verb attribute.
        /// </summary>
        public ActionResult DetailsFileRequestHistory(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            return TabDetails(id, CaseDetailsTab.FileRequestHistory.ToString());
        }

        /// <summary>
        /// Probation tab. TabDetails renders DetailsProbation by explicit name.
        /// </summary>
        public ActionResult DetailsProbation(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            return TabDetails(id, CaseDetailsTab.CaseProbation.ToString());
        }

        /// <summary>
        /// Printable case page. Unlike Details, the digest is checked before the optional uc login,
        /// so a uc link still needs a valid digest for the id.
        /// </summary>
        [ActionSessionState(System.Web.SessionState.SessionStateBehavior.Default)]
        public ActionResult DetailsPrint(int id, string uc, string digest)
        {
            // A digest mismatch redirects before any login, so the order of these two steps
            // matters.
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            if (uc != null)
            {
                using (CurrentUserController target = DataAccess.GetController<CurrentUserController>())
                {
                    target.Login(uc);
                }
            }

            // CaseExists only guards existence here. The printable model is then loaded for the
            // CaseSummary tab.
            if (_service.CaseExists(id) == null)
                return RedirectToAction("InvalidCase");

            var currentCase = _service.LoadCase(id, CaseDetailsTab.CaseSummary);
            WebUser.AddRecentCase(id, currentCase.CaseNumber, currentCase.CaseStyle, currentCase.CaseStatus, currentCase.Judge, DateTime.Now);
            // The docket count travels separately in ViewData. The judge flag logic that follows
            // matches Details.
            ViewData["CaseDocketCount"] = currentCase.CaseDocketCount;

            if (Application.Current.User.IsJudge)
            {
                ViewData["JudgeFlag"] = 0;
                if (WebUser.ReviewCases.Contains(id))
                    ViewData["JudgeFlag"] = Models.ReviewCaseState.CheckedOut;
                if (WebUser.CompleteCases.Contains(id))
                    ViewData["JudgeFlag"] = Models.ReviewCaseState.Complete;
            }

            if (_service.CanAccessCase(currentCase))
                return View(currentCase);
            return RedirectToAction("InvalidCase");

        }

        /// <summary>
        /// Summary tab. The model is the whole case, loaded for CaseSummary.
        /// </summary>
        public ActionResult DetailsSummary(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return RedirectToAction("InvalidCase");

            return TabDetails(id, CaseDetailsTab.CaseSummary.ToString());
        }

        /// <summary>
        /// Renders the docket code reference view with the codes the service returns for id.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult DocketCodeReferenceTable(int id)
        {
            return View(_service.DocketCodes(id));
        }


        /// <summary>
        /// Redirects to Details and passes the caller's digest through unchanged, so Details still
        /// checks it. templateId has no matching Details parameter and arrives there only as an
        /// extra query-string value.
        /// </summary>
        public ActionResult EditOrder2(int caseId, int templateId, string digest)
        {
            RouteValueDictionary routeValues = new RouteValueDictionary { { "id", caseId }, { "digest", digest }, { "templateId", templateId } };
            return RedirectToAction("Details", routeValues);
        }


        /// <summary>
        /// Computes a fresh digest for caseId on the server, so the redirect passes Details' digest
        /// check without the caller supplying one.
        /// </summary>
        public ActionResult EditOrder(int caseId, int templateId)
        {
            string digest = Helpers.Helpers.GetDigest(null, caseId.ToString());

            RouteValueDictionary routeValues = new RouteValueDictionary { { "id", caseId }, { "digest", digest }, { "templateId", templateId } };
            return RedirectToAction("Details", routeValues);
        }

        /// <summary>
        /// Writes the current search result as CSV straight into the response and returns null, so
        /// MVC adds nothing after it.
        /// </summary>
        public ActionResult ExportResults()
        {
            var result = WebUser.CurrentSearchResult;
            var sb = string.Empty;
            // The header row and every data row go through QuoteDelimit and end with CRLF. The
            // name column joins DisplayName and DisplayDOB with a space and trims the result, so a
            // blank DOB leaves no trailing space.
            sb += String.Concat(ExtensionMethods.QuoteDelimit("Name"), ",", ExtensionMethods.QuoteDelimit("PartyType"), ",", ExtensionMethods.QuoteDelimit("Case Number"), ",", ExtensionMethods.QuoteDelimit("Status"), ",", ExtensionMethods.QuoteDelimit("Citation Number"), ",", ExtensionMethods.QuoteDelimit("Booking Number"), "\r\n");
            foreach (CaseSearchResult data in result.Cases)
            {
                sb += String.Concat(ExtensionMethods.QuoteDelimit((data.DisplayName + " " + data.DisplayDOB).Trim()), ",", ExtensionMethods.QuoteDelimit(data.CasePartyType), ",", ExtensionMethods.QuoteDelimit(data.CaseNumber), ",", ExtensionMethods.QuoteDelimit(data.CaseStatus), ",", ExtensionMethods.QuoteDelimit(data.CitationNumber), ",", ExtensionMethods.QuoteDelimit(data.BookingNumber), "\r\n");
            }
            // The response is cleared first so that no earlier output comes before the CSV.
            // Expires 0 and the attachment header make the browser download SearchResults.csv
            // rather than reuse a cached copy.
            Response.Clear();
            Response.Expires = 0;
            Response.ContentType = "application/x-excel";
            Response.Buffer = true;
            Response.AddHeader("Content-Disposition", "attachment; filename=SearchResults.csv");
            Response.Write(sb);
            return null;
        }

        /// <summary>
        /// Returns the service object as is. As a public controller method it is also routable, and
        /// MVC would write a non-ActionResult return value out as text.
        /// </summary>
        public CaseDocketDocuments GetCaseDefendantMugShots(int caseID = 0, int partyId = 0)
        {
            return _service.GetCaseDefendantMugShots(caseID, partyId);
        }

        public ActionResult images()
        {
            return null;
        }

        /// <summary>
        /// Renders the default Index view with no model.
        /// </summary>
        public ActionResult Index()
        {
            return View();
        }

        /// <summary>
        /// Target of the redirects issued across this controller when a digest check or access
        /// check fails.
        /// </summary>
        public ActionResult InvalidCase()
        {
            return View();
        }

        /// <summary>
        /// Lists the document templates for the case's court type. A digest mismatch or failed
        /// access check redirects to InvalidCase first.
        /// </summary>
        public ActionResult ManageCaseOrders(int caseId, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), caseId.ToString(), digest))
                return RedirectToAction("InvalidCase");

            var currentCase = _service.LoadCase(caseId, CaseDetailsTab.CaseCaseDockets);
            if (!_service.CanAccessCase(currentCase))
                return RedirectToAction("InvalidCase");

            // The case is loaded with the dockets tab only to read CourtTypeID and run the access
            // check.
            return PartialView(_documentTemplateService.GetDocumentTemplatesByCourtType(currentCase.CourtTypeID));
        }

        /// <summary>
        /// Renders the MyOpenCases view without a model. It answers only POST.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult MyOpenCases()
        {
            return View();
        }
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult MyOpenCasesExportResults(string searchType, string arg, string partyIds)
        {
            return null;
        }

        /// <summary>
        /// Returns list-item HTML. A null list from the service shows 'Access Denied', an empty
        /// list shows '(0) Case Fees', and anything else renders one item per fee.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public String PaymentPlanCaseFees(int paymentPlanId, int caseId, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), paymentPlanId.ToString(), digest))
                return "";

            var caseFees = _service.PaymentPlanCaseFees(paymentPlanId, caseId);
            // Null and empty are kept apart on purpose in the output: null is reported as a
            // denial, while an empty list is a zero count.
            if (caseFees != null)
            {
                if (caseFees.Count > 0)
                {
                    return Helpers.Helpers.RenderPartialToString<CourtCasePaymentPlanCaseFee>(Helpers.Helpers.GetHtmlHelper(this), "~/Views/Shared/CasePaymentPlan/CasePaymentPlanItemCaseFee.ascx", caseFees);
                }
                else
                    return "<li>(0) Case Fees</li>";
            }
            return "<li>Access Denied</li>";
        }

        /// <summary>
        /// Same null/empty/rendered handling as PaymentPlanCaseFees, for the cases in a payment
        /// plan. The digest is checked against paymentPlanId.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public String PaymentPlanCases(int paymentPlanId, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), paymentPlanId.ToString(), digest))
                return "";

            var cases = _service.PaymentPlanCases(paymentPlanId);
            if (cases != null)
            {
                if (cases.Count > 0)
                {
                    return Helpers.Helpers.RenderPartialToString<CourtCasePaymentPlanCase>(Helpers.Helpers.GetHtmlHelper(this), "~/Views/Shared/CasePaymentPlan/CasePaymentPlanItemCase.ascx", cases);
                }
                else
                {
                    return "<li>(0) Cases</li>";
                }
            }
            return "<li>Access Denied</li>";

        }

        /// <summary>
        /// Renders one payment plan's detail partial. An empty result comes back when the service
        /// returns no plan.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult PaymentPlanDetails(int paymentPlanId, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), paymentPlanId.ToString(), digest))
                return RedirectToAction("InvalidCase");

            var paymentPlan = _service.PaymentPlan(paymentPlanId);
            if (paymentPlan != null)
                return PartialView("~/Views/Shared/CasePaymentPlan/CasePaymentPlanItemDetails.ascx", paymentPlan);
            return new EmptyResult();      
        }

        /// <summary>
        /// Name lookup for pick lists. The fixed parameter set is limited to the user's court
        /// types, case types and divisions, and uses party types 1,2,3,4,5. The result comes back
        /// as rendered option HTML. With an eventId, cases already on that event are dropped.
        /// 'REMOVED' is returned when that filtering emptied the list, and an empty string when
        /// nothing matched at all.
        /// </summary>
        public string GetCaseInfoByPartyName(string partyName, int eventId = 0)
        {
            // GetSearchData overwrites both values with the ones it derives. With no page keys in
            // the list, those are page 1 and size 50.
            ViewData["page"] = 1;
            ViewData["pageSize"] = 50;

            NameValueCollection list = new NameValueCollection
            {
                {"type", "Name"},
                {"search", partyName},
                {"courtTypes", string.Join(",", Application.Current.User.CourtTypes.Select(x => x.CourtTypeId))},
                {"caseTypes", string.Join(",", Application.Current.User.CaseTypes.Select(x => x.CaseTypeId))},
                {"partyTypes", "1,2,3,4,5"},
                {"divisions", string.Join(",", BenchmarkWeb.Application.WebUser.Divisions.Select(x => x.DivisionId))}
            };

            // Even without recent-search tracking, this replaces WebUser.CurrentSearchResult, so a
            // later ExportResults or Search shows these results.
            var r = GetSearchData(false, false, list);

            var removedAny = false;

            if (eventId > 0)
            {
                var eventCases = _courtEventService.GetCasesForEvent(new string[1] { eventId.ToString() }, false).Select(x => x.CaseId);

                // The loop walks backwards so that removing a case does not shift the positions
                // still to be visited.
                for (var i = r.Cases.Count - 1; i >= 0; i--)
                {
                    var thisCase = r.Cases[i];
                    if (eventCases.Contains(thisCase.CaseId))
                    {
                        r.Cases.Remove(thisCase);
                        removedAny = true;
                    }
                }
            }

            if (r.Cases.Count > 0)
                return Helpers.Helpers.RenderPartialToString("CaseNumberOptions", r.Cases, ControllerContext);

            return removedAny ? "REMOVED" : string.Empty;
        }

        /// <summary>
        /// Case-number search that returns the SearchResult itself rather than HTML. It is scoped
        /// like the other lookups but uses party types 1,2,3,4.
        /// </summary>
        public SearchResult GetGenericCaseNumberSearch(string caseNumber, int size)
        {
            ViewData["page"] = 1;
            ViewData["pageSize"] = size;
            NameValueCollection list = new NameValueCollection
            {
                {"type", "CaseNumber"},
                {"search", caseNumber },
                {"courtTypes", string.Join(",", Application.Current.User.CourtTypes.Select(x => x.CourtTypeId))},
                {"caseTypes", string.Join(",", Application.Current.User.CaseTypes.Select(x => x.CaseTypeId))},
                {"partyTypes", "1,2,3,4"},
                {"divisions", string.Join(",", BenchmarkWeb.Application.WebUser.Divisions.Select(x => x.DivisionId))}
            };
            var r = GetSearchData(false, false, list);
            // A case matched through several parties comes back once per row. Grouping by CaseId
            // and keeping each group's first row lists each case once, in first-seen order.
            var slist = r.Cases.GroupBy(x => x.CaseId).Select(x => x.First()).ToList();
            // A new CaseSearchResults is created and filled, rather than assigning the grouped
            // list, because the property's type is CaseSearchResults.
            r.Cases = new CaseSearchResults();
            r.Cases.AddRange(slist);
            return r;
        }

        /// <summary>
        /// Case-number counterpart of GetCaseInfoByPartyName. It returns the same options, empty
        /// string or 'REMOVED' after filtering out cases already on eventId.
        /// </summary>
        public string GetCaseInfoByCaseNumber(string caseNumber, int eventId = 0)
        {
            var r = GetGenericCaseNumberSearch(caseNumber, 50);

            var removedAny = false;

            if (eventId > 0)
            {
                var eventCases = _courtEventService.GetCasesForEvent(new string[1] { eventId.ToString() }, false).Select(x => x.CaseId);

                for (var i = r.Cases.Count - 1; i >= 0; i--)
                {
                    var thisCase = r.Cases[i];
                    if (eventCases.Contains(thisCase.CaseId))
                    {
                        r.Cases.Remove(thisCase);
                        removedAny = true;
                    }
                }
            }

            if (r.Cases.Count > 0)
                return Helpers.Helpers.RenderPartialToString("CaseNumberOptions", r.Cases, ControllerContext);

            return removedAny ? "REMOVED" : string.Empty;
        }

        /// <summary>
        /// Session-held stream of the last captcha JPEG. The getter rewinds Position to 0 on every
        /// read. The setter disposes and removes any stored stream before inserting the new value.
        /// </summary>
        private MemoryStream LastCaptchaStream
        {
            get
            {
                // When the key is absent the getter returns null, and LastCaptchaImage then
                // returns an empty response.
                if (Application.Current.Session.Contains("LastCaptchaStream"))
                {
                    var t = Application.Current.Session.Get<MemoryStream>("LastCaptchaStream");
                    t.Position = 0;
                    return t;
                }
                return null;
            }
            set
            {
                // The old stream is disposed before removal, so anything still holding it can no
                // longer read it.
                if (Application.Current.Session.Contains("LastCaptchaStream"))
                {
                    Application.Current.Session.Get<MemoryStream>("LastCaptchaStream").Dispose();
                    Application.Current.Session.Remove("LastCaptchaStream");
                }
                Application.Current.Session.Insert("LastCaptchaStream", value);
            }
        }

        /// <summary>
        /// Serves the last captcha again without drawing a new question, so the stored answer and
        /// counter stay as they were.
        /// </summary>
        [ActionSessionState(System.Web.SessionState.SessionStateBehavior.Default)]
        public ActionResult LastCaptchaImage()
        {
            FileContentResult result = null;
            if (LastCaptchaStream != null)
            {
                result = File(LastCaptchaStream.GetBuffer(), "image/Jpeg");
            }
            return result;
        }

        /// <summary>
        /// Returns the text of the current question, or an empty string before any CaptchaImage
        /// call in this session.
        /// </summary>
        public String CaptchaQuestion()
        {
            if (Application.Current.Session.Contains("captchaquestion"))
                return Application.Current.Session.Get<string>("captchaquestion");
            return String.Empty;
        }

        /// <summary>
        /// Draws a new sum captcha and stores its answer in session. Random.Next excludes its upper
        /// bound, so the first number is 10 to 98 and the second is 0 to 8.
        /// </summary>
        [ActionSessionState(System.Web.SessionState.SessionStateBehavior.Default)]
        public ActionResult CaptchaImage(string prefix, bool noisy = true)
        {
            var rand = new Random((int)DateTime.Now.Ticks);

            // Example: 42 and 7 give the question '42 + 7 = ?' and store 49 under 'Captcha' +
            // prefix.
            var num = rand.Next(10, 99);
            var num2 = rand.Next(0, 9);

            var captchaquestion = string.Format("{0} + {1} = ?", num, num2);

            Application.Current.Session.Update("captchaquestion", captchaquestion);
            // CaseSearch reads the key 'Captcha' with no suffix, so its local check finds this
            // answer only when prefix is null or empty.
            Application.Current.Session.Update("Captcha" + prefix, num + num2);

            FileContentResult target = null;
            var mem = new MemoryStream();
            using (Bitmap bitmap = new Bitmap(260, 60))
            {
                using (Graphics graphics = Graphics.FromImage(bitmap))
                {
                    graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit;
                    graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
                    graphics.FillRectangle(Brushes.White, new Rectangle(0, 0, bitmap.Width, bitmap.Height));

                    // Nine random-coloured circles are drawn behind the text. Each bounding box
                    // starts at (nx - ra, ny - ra) with width and height ra. Example: ra 40, nx
                    // 10, ny 5 draws a 40-pixel circle at (-30, -35), mostly clipped off the
                    // top-left corner.
                    if (noisy)
                    {
                        var pen = new Pen(Color.Yellow);

                        for (var i = 1; i < 10; i++)
                        {
                            pen.Color = Color.FromArgb(rand.Next(0, 255), rand.Next(0, 255), rand.Next(0, 255));

                            var ra = rand.Next(0, 43);
                            var nx = rand.Next(0, 130);
                            var ny = rand.Next(0, 30);

                            // Each circle sits up and to the left of its random point by its own
                            // size. Centres therefore stay within the left half of the
                            // 260-pixel-wide image.
                            graphics.DrawEllipse(pen, nx - ra, ny - ra, ra, ra);
                        }
                    }

                    // The text is drawn after the noise so it sits on top of the circles.
                    graphics.DrawString(captchaquestion, new Font("Tahoma", 30), Brushes.Gray, 2, 3);

                    bitmap.Save(mem, ImageFormat.Jpeg);
                    target = File(mem.GetBuffer(), "image/Jpeg");
                    // The same stream serves this response and is kept for LastCaptchaImage.
                    // NumberSearchers is reset to 1, which makes the next CaseSearch require this
                    // answer.
                    Application.Current.Session.Update("LastCaptchaStream", mem);
                    Application.Current.NumberSearchers = 1;
                }
            }
            return target;
        }

        /// <summary>
        /// Handles the search form post, which must carry an anti-forgery token. Paging requests
        /// are served from the stored result without a new query or captcha. Other posts pass the
        /// captcha gate, advance the search counter and run GetSearchData, which also adds the
        /// search to the recent list.
        /// </summary>
        [ActionSessionState(System.Web.SessionState.SessionStateBehavior.Default), ValidateAntiForgeryToken]
        public ActionResult CaseSearch()
        {
            ViewData["sort"] = "";
            NameValueCollection collection = Request.Params;

            // OVERRIDE : PAGING change 
            if (collection["page"] != null && collection["pageSize"] != null && collection["arg"] == null)
            {
                return Search(Convert.ToInt32(collection["page"]), Convert.ToInt32(collection["pageSize"]), collection["sort"].ToString());
            }

            // The gate applies only when the application has captcha switched on.
            if (Application.Current.UseCaptcha)
            {
                // only do captcha checking if user may not hide it or is not signed in
                if (Application.Current.User.CanAccess("WebDisallowHideSearchCaptcha") || Application.Current.User.PartyId <= 0)
                {
                    // The check fires when the counter is exactly 1 (a fresh captcha) or above
                    // NumberSearchesBeforeCaptcha. Example with a limit of 3: checked at 1, free
                    // at 2 and 3, checked again at 4.
                    if (Application.Current.NumberSearchers == 1 || Application.Current.NumberSearchers > Application.Current.NumberSearchesBeforeCaptcha)
                    {
                        bool validCaptcha = true;
                        // Three paths: ReCaptcha and HCaptcha verify the widget token, and any
                        // other type compares the posted Captcha field with the stored sum as
                        // text.
                        if (Application.Current.CaptchaType == CaptchaType.ReCaptcha)
                        {
                            // The widget response token is validated together with the client's
                            // address.
                            if (!ReCaptcha.Validate(collection["g-recaptcha-response"], Request.UserHostAddress))
                            {
                                validCaptcha = false;
                            }
                        }
                        else if (Application.Current.CaptchaType == CaptchaType.HCaptcha)
                        {
                            if (!HCaptcha.Validate(collection["h-captcha-response"], Request.UserHostAddress))
                            {
                                validCaptcha = false;
                            }
                        }
                        else if (!Application.Current.Session.Contains("Captcha") || collection["Captcha"] != Application.Current.Session.Get<int>("Captcha").ToString())
                            validCaptcha = false;

                        // A failed check redirects to the home search page with a message before
                        // the counter changes, so the next attempt faces the same gate.
                        if (!validCaptcha)
                            return RedirectToAction("Search", "Home", new { message = "Invalid Captcha" });
                    }
                }
            }

            // For the hosted widgets the counter drops back to 2 once it passes the limit, which
            // reopens a free-search window after each verified search. The local captcha keeps
            // counting until a new image resets it to 1.
            if ((Application.Current.CaptchaType == CaptchaType.ReCaptcha || Application.Current.CaptchaType == CaptchaType.HCaptcha) && Application.Current.NumberSearchers > Application.Current.NumberSearchesBeforeCaptcha)
            {
                Application.Current.NumberSearchers = 2;
            }
            else
            {
                Application.Current.NumberSearchers++;
            }

            // Example with a limit of 3 and a local captcha: searches at counts 1, 2 and 3 move
            // the counter to 4, and the stored answer is removed. The fourth search then fails
            // until CaptchaImage issues a new one.
            if (Application.Current.NumberSearchesBeforeCaptcha < Application.Current.NumberSearchers)
                Application.Current.Session.Remove("Captcha");

            // Clears any report selection made against the previous result set.
            WebUser.SearchReportSelectedItems = null;

            // No collection is passed, so parameters come from Request.Params and the search is
            // added to the recent list.
            var sr = GetSearchData(false, true);

            return HandleCaseSearchResult(sr);
        }

        /// <summary>
        /// Skips the results list when HasOneCaseOnly holds, the case id is positive and neither
        /// CourtTypeAccess nor CaseTypeAccess is -2. The browser then goes straight to Details with
        /// a freshly computed digest. Otherwise the Search view shows the result.
        /// </summary>
        private ActionResult HandleCaseSearchResult(SearchResult sr)
        {
            // Court-type access is tested first and case-type access second. A -2 in either keeps
            // the user on the results list.
            if (sr.Cases.HasOneCaseOnly() && sr.Cases[0].CaseId > 0)
            {
                var deniedCases =
                    sr.Cases.Where(x => x.CourtTypeAccess == -2).ToList();
                if (deniedCases.Count == 0)
                {
                    deniedCases = sr.Cases.Where(x => x.CaseTypeAccess == -2).ToList();
                    if (deniedCases.Count == 0)
                    {
                        var id = sr.Cases[0].CaseId;
                        return RedirectToAction("Details", new { id, digest = Helpers.Helpers.GetDigest(null, id.ToString()) });
                    }
                }
            }

            return View("~/Views/CourtCase/Search.aspx", sr);
        }

        /// <summary>
        /// Re-renders the stored WebUser.CurrentSearchResult at the requested page, size and sort
        /// without querying again. Missing values default to 0 and are written into the stored
        /// result as given.
        /// </summary>
        [ActionSessionState(System.Web.SessionState.SessionStateBehavior.Default)]
        public ActionResult Search(int page = 0, int pageSize = 0, string sort = null)
        {
            ViewData["page"] = page;
            ViewData["pageSize"] = pageSize;
            ViewData["sort"] = sort;

            var sr = WebUser.CurrentSearchResult;
            sr.Page = page;
            sr.PageSize = pageSize;

            return View("Search", sr);
        }

        /// <summary>
        /// Makes a recent search current again, then applies the same single-case shortcut as
        /// HandleCaseSearchResult. Otherwise it falls back to Search with its defaults, which sets
        /// the result's Page and PageSize to 0.
        /// </summary>
        [ActionSessionState(System.Web.SessionState.SessionStateBehavior.Default)]
        public ActionResult RecentSearch(int index)
        {
            // index is used directly on RecentSearches, so it must refer to an existing entry.
            WebUser.CurrentSearchResult = WebUser.RecentSearches[index].Result;

            var sr = WebUser.CurrentSearchResult;
            if (sr.Cases.HasOneCaseOnly() && sr.Cases[0].CaseId > 0)
            {
                var deniedCases =
                    sr.Cases.Where(x => x.CourtTypeAccess == -2).ToList();
                if (deniedCases.Count == 0)
                {
                    deniedCases = sr.Cases.Where(x => x.CaseTypeAccess == -2).ToList();
                    if (deniedCases.Count == 0)
                    {
                        var id = sr.Cases[0].CaseId;
                        return RedirectToAction("Details", new { id, digest = Helpers.Helpers.GetDigest(null, id.ToString()) });
                    }
                }
            }

            return Search();
        }

        public ActionResult SearchResultsPage()
        {
            return View();
        }

        /// <summary>
        /// CaseDockets renders a partial without naming it, so the view is resolved from this
        /// route's action name. The result is the ViewerCaseDockets view with the same model and
        /// the same digest check.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult ViewerCaseDockets(int id, string digest)
        {
            return CaseDockets(id, digest);
        }

        /// <summary>
        /// Runs the Nitrous search over case id for words and renders the default view with the
        /// result.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult ViewerNitrousDockets(int id, string words)
        {
            return View(_nitrousService.Search(words, String.Empty, id, 0, null));
        }

        /// <summary>
        /// The url arrives with each '&amp;' encoded as three underscores so it survives as one
        /// value; here it is restored and parsed as a query string. Example:
        /// 'caseId=5___templateId=9___title=Order' gives CaseId 5, template 9 and title Order.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult EmailForm(int id, string url)
        {
            // A null url stays null, and the parsing below is then skipped.
            url = url?.Replace("___", "&");
            CourtCaseEmail postDefaults = new CourtCaseEmail { CaseId = id };
            if (!string.IsNullOrWhiteSpace(url))
            {
                // A present url's caseId replaces id. A missing caseId or templateId becomes 0,
                // since Convert.ToInt32 of null is 0.
                var queryStrings = System.Web.HttpUtility.ParseQueryString(url);
                postDefaults.CaseId = Convert.ToInt32(queryStrings["caseId"]);
                postDefaults.DocumentTemplateId = Convert.ToInt32(queryStrings["templateId"]);
                postDefaults.DocumentTemplateQueryString = url;
                postDefaults.DocumentTemplate = queryStrings["title"];
            }
            // The digest is computed for whichever case id is left after parsing, and the form
            // posts it back with the email.
            postDefaults.Digest = Helpers.Helpers.GetDigest(null, postDefaults.CaseId.ToString());
            return View(postDefaults);
        }

        /// <summary>
        /// Supplies the email form's subject, body and recipient list as JSON. It returns null, an
        /// empty response, when the digest doesn't match.
        /// </summary>
        public JsonResult EmailFormData(int id, string digest, string templateId)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return null;

            // A blank templateId becomes 0. A non-numeric one makes Convert.ToInt32 throw.
            var caseEmail = _service.GetCaseEmail(id, string.IsNullOrWhiteSpace(templateId) ? 0 : Convert.ToInt32(templateId));

            var parties = caseEmail.Parties.GroupBy(x => x.EmailAddress.ToUpper()).Select(x => x.First()).OrderBy(x => !x.External ? 1 : 0).ThenBy(x => x.EmailType).ToList();

            // selected starts equal to External, so only external parties are pre-ticked, while to
            // is true for every entry. createDate is MM/dd/yyyy, or empty when missing.
            var result = new
            {
                emailSubject = caseEmail.EmailSubject,
                emailBody = caseEmail.EmailBody,
                partyList = parties.Select(x => new
                {
                    emailAddress = x.EmailAddress,
                    casePartyType = x.CasePartyType,
                    name = x.Name,
                    emailType = x.EmailType,
                    external = x.External,
                    createDate = x.CreateDate.HasValue ? x.CreateDate.Value.ToString("MM/dd/yyyy") : string.Empty,
                    caseEmail = x.CaseEmail,
                    selected = x.External,
                    to = true,
                    optOutFromCase = x.OptOutFromCase
                })
            };

            // Json without JsonRequestBehavior.AllowGet refuses GET requests, so callers must POST
            // to get data.
            return Json(result);
        }

        /// <summary>
        /// Relies on MailAddress's constructor throwing for malformed input. Any exception,
        /// including the ones thrown for null or empty strings, becomes false.
        /// </summary>
        public bool IsValidAddress(string emailAddress)
        {
            try
            {
                new System.Net.Mail.MailAddress(emailAddress);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Builds a CourtCaseEmail from the posted request and checks the sender and addresses. It
        /// then gathers docket documents, a generated template PDF and uploaded files as
        /// attachments, enforces the size limit when documents are attached, and calls
        /// SendCaseEmail. The reply is 'Success' or text starting with 'Error: '. ViewData set
        /// along the way is not part of a string response.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public string SendEmail(EmailRequest email)
        {
            // The digest must match caseid before any email object is built.
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, email.caseid.ToString(), email.digest))
                return "Error: No access";

            var attachmentSavePath = GetEmailAttachmentSavePath();

            var error = string.Empty;

            // Each posted docket becomes a CaseDocument with only its id and serviceable flag. Its
            // bytes are filled in later, and only when document attachment is enabled.
            var newCaseEmail = new CourtCaseEmail
            {
                EmailSubject = email.emailsubject,
                EmailBody = email.emailbody,
                EmailTo = email.to,
                CarbonCopy = email.cc,
                CaseId = email.caseid,
                DocumentTemplateId = email.documenttemplateid,
                DocumentTemplate = email.documenttemplate,
                DocumentTemplateQueryString = email.documenttemplatequerystring,
                DocumentTemplateServicable = email.documenttemplateservicable,
                CaseDocuments = email.casedockets.Select(x => new CaseDocument { CaseDocketId = x.CaseDocketId, Servicable = x.serviceable }).ToList()
            };
            try
            {
                var user = Application.Current.User;
                // A PartyId of 0 means nobody is signed in, and the send is refused before any
                // address parsing.
                if (user.PartyId == 0)
                {
                    return "Error: Failed to login";
                }

                if (newCaseEmail.EmailTo != null)
                    newCaseEmail.EmailTo = newCaseEmail.EmailTo.Replace(" ", "");

                string[] splitter = { ";" };
                var toAddresses = newCaseEmail.EmailTo?.Split(splitter, StringSplitOptions.RemoveEmptyEntries);
                // CC entries are joined to the To list only for validation. A single invalid
                // address rejects the whole send.
                var toCCAddresses = !string.IsNullOrEmpty(newCaseEmail.CarbonCopy) ? toAddresses.Concat(newCaseEmail.CarbonCopy.Split(splitter, StringSplitOptions.RemoveEmptyEntries)).ToArray() : toAddresses;
                if (toCCAddresses.Any(x => !IsValidAddress(x)))
                {
                    ViewData["InvalidEmailAddress"] = true;
                    return "Error: Invalid Email Address";
                }

                // Each Documents entry has the form 'serviceable:docketId'. Example: 'true:1234'
                // marks selectable docket 1234 as serviceable and attaches it. A malformed part
                // throws, and the catch below reports it as an unexpected error.
                if (newCaseEmail.Documents != null)
                {
                    var sl = _service.GetSelectableDocuments(newCaseEmail.CaseId);
                    foreach (var obj in newCaseEmail.Documents)
                    {
                        var documentParts = obj.Split(':');
                        foreach (var c in sl)
                            if (c.CaseDocketId == Convert.ToInt32(documentParts[1]))
                            {
                                c.Servicable = Convert.ToBoolean(documentParts[0]);
                                newCaseEmail.CaseDocuments.Add(c);
                            }
                    }
                }

                // A named template is rendered by DocumentTemplateHandler from its stored query
                // string and attached as the template name plus '.pdf'.
                if (!string.IsNullOrWhiteSpace(newCaseEmail.DocumentTemplate))
                {
                    newCaseEmail.UploadedFiles.Add(new UploadedFile { Name = newCaseEmail.DocumentTemplate + ".pdf", Bytes = new Handlers.DocumentTemplateHandler().DownloadDocument(newCaseEmail.DocumentTemplateQueryString), Serviceable = newCaseEmail.DocumentTemplateServicable });
                }

                var savepath = Application.Current.User.UploadPath;

                var fileName = string.Empty;
                // Only files with a stream and positive length are attached. counter indexes
                // filesservice in step with accepted files, so that list needs one entry per
                // accepted file, in order. Path.GetFileName drops any client-side folders.
                if (email.files != null)
                {
                    var counter = 0;
                    foreach (var file in email.files.Where(x => x?.InputStream != null))
                    {
                        if (file != null && file.ContentLength > 0)
                        {
                            fileName = Path.GetFileName(file.FileName);
                            // The serviceable flag for each upload comes from the parallel
                            // filesservice list, not from the file itself.
                            var serviceable = email.filesservice[counter].serviceable;
                            var partialPath = Path.Combine(savepath, fileName);
                            newCaseEmail.UploadedFiles.Add(new UploadedFile { Path = partialPath, Name = fileName, Serviceable = serviceable, InputStream = file.InputStream });

                            counter++;
                        }
                    }
                }

                // A missing or unparsable limit becomes 0, and a missing attach flag becomes
                // false. With the flag false, no docket PDFs are fetched and no size limit
                // applies.
                var emailSizeLimit = _settingsService.AsString("WebCaseEmailAttachDocumentsSizeLimit");
                var emailAttachDocuments = _settingsService.AsString("WebCaseEmailAttachDocuments");

                int emailSizeLimitN; bool emailAttachDocumentsB;

                int.TryParse(emailSizeLimit, out emailSizeLimitN); // in megabytes
                bool.TryParse(emailAttachDocuments, out emailAttachDocumentsB);

                if (emailAttachDocumentsB)
                {
                    long caseDocketSizeSum = 0;
                    foreach (var t in newCaseEmail.CaseDocuments)
                    {
                        t.Bytes = _caseDocketService.GetPdf(t.CaseDocketId);
                        t.DocketText += ".pdf";
                        caseDocketSizeSum += t.Bytes.Length;
                    }
                    // Template bytes or upload stream lengths plus docket PDF bytes are divided by
                    // 1048576. Example: 3 MB of uploads and 2.5 MB of PDFs give 5.5, which exceeds
                    // a limit of 5, so the send is refused. A limit of 0 refuses any attachment at
                    // all.
                    if ((double)(newCaseEmail.UploadedFiles.Sum(x => (x.Bytes != null ? x.Bytes.Length : x.InputStream.Length)) + caseDocketSizeSum) / 1048576 > emailSizeLimitN)
                    {
                        ViewData["Error"] = "Attachment limit reached, please select less documents or a smaller document.";
                        return "Error: Attachment limit reached, please select less documents or a smaller document.";
                    }
                }

                // The user's PRIMARY address, matched without regard to case, is preferred. If
                // there is none, the account's EmailAddress is used.
                var userEmail = _webPreferencesService.GetUserEmail().FirstOrDefault(x => String.Equals(x.Type, "PRIMARY", StringComparison.OrdinalIgnoreCase));

                var appEmailFrom = ConfigurationManager.AppSettings["EmailFrom"];
                // From uses the EmailFrom app setting when it is set, otherwise the user's
                // address. Reply-To is the user's address in both cases.
                newCaseEmail.EmailFrom = string.IsNullOrWhiteSpace(appEmailFrom) ? userEmail == null ? user.EmailAddress : userEmail.Email : appEmailFrom;
                newCaseEmail.EmailReplyTo = userEmail == null ? user.EmailAddress : userEmail.Email;

                var smtpConfig = new SmtpConfig()
                {
                    Host = Application.Current.SmtpHost,
                    Port = Application.Current.SmtpPort,
                    User = Application.Current.SmtpUser,
                    Password = Application.Current.SmtpPassword,
                    Domain = Application.Current.SmtpDomain,
                    UseTLS = Application.Current.SmtpTLS
                };

                if (_service.SendCaseEmail(newCaseEmail, smtpConfig, attachmentSavePath, Application.Current.User.PartyId, string.Concat(Request.Url.GetLeftPart(UriPartial.Authority), Request.ApplicationPath, "/"), ref error))
                {
                    ViewData["CloseWindow"] = true;
                    return "Success";
                }
                ViewData["Error"] = error;
                return "Error: " + error;
            }
            catch (Exception e)
            {
                // Any exception is logged and stored in ViewData. The caller receives only a
                // generic message.
                MvcApplication.LogError(e);
                ViewData["Error"] = e.ToString();
                return "Error: Unexpected error";
            }
        }

        private string GetEmailAttachmentSavePath()
        {
            return Application.Current.User.UploadPath;
        }

        private string GetCaseNoteAttachmentSavePath()
        {
            return Application.Current.User.UploadPath;
        }

        /// <summary>
        /// Lists a case's emailable dockets as JSON, or null when the case is missing or
        /// inaccessible. Only dockets with ShowImage and at least one document are listed.
        /// </summary>
        public JsonResult EmailCaseDockets(int id)
        {
            var currentCase = _service.LoadCase(id, CaseDetailsTab.CaseCaseDockets);
            if (currentCase == null || !_service.CanAccessCase(currentCase))
                return null;
            var CaseDockets = _service.CaseDockets(id);
            // Each entry carries its own digest so later calls can verify the docket id.
            // serviceable is preset from the user's EmailDefaultServiceable preference, and
            // selected starts false.
            return Json(CaseDockets.Where(x => x.ShowImage && x.DocumentCount > 0).Select(x => new { id = x.CaseDocketId, pageCount = x.DocumentCount, description = x.DocketText, date = x.DocketDate.ToShortDateString(), serviceable = WebUser.WebPreferences.EmailDefaultServiceable, selected = false, digest = Helpers.Helpers.GetDigest(null, x.CaseDocketId.ToString()) }));
        }

        public ActionResult CaseDocmentSelectList(int id)
        {
            return View(_service.GetSelectableDocuments(id));
        }

        /// <summary>
        /// Builds a link back to the court docket Cases page only when session holds a non-empty
        /// RecentCourtDockets list. It uses the event ids stored under
        /// 'User.CurentRecentCourtDocketEventIds' and otherwise returns null.
        /// </summary>
        private string GetCourtDocketURL()
        {
            if (Application.Current.Session.Contains("User.RecentCourtDockets") && Application.Current.Session.Get<RecentCourtDockets>("User.RecentCourtDockets").Count > 0)
            {
                return Url.Action("Cases", "CourtDocket", new { eventIDs = Application.Current.Session.Get<string>("User.CurentRecentCourtDocketEventIds") });
            }
            return null;
        }

        /// <summary>
        /// Single-box search. It is not added to recent searches but becomes the current result,
        /// and a lone accessible case goes straight to Details.
        /// </summary>
        [ValidateAntiForgeryToken, HttpPost, ActionSessionState(System.Web.SessionState.SessionStateBehavior.Default)]
        public ActionResult QuickSearch(string input)
        {
            // Users without WebQuickSearch are redirected to the access denied page before any
            // search.
            if (!Application.Current.User.CanAccess("WebQuickSearch")) return Redirect("~/Home.aspx/AccessDenied");

            ViewData["page"] = 1;

            // IsNameSearch decides between a name search and a case-number search. The scope is
            // the user's court types, case types and divisions.
            NameValueCollection list = new NameValueCollection
            {
                {"type", _searchService.IsNameSearch(input) ? "Name" : "CaseNumber"},
                {"search", input},
                {"courtTypes", string.Join(",", Application.Current.User.CourtTypes.Select(x => x.CourtTypeId))},
                {"caseTypes", string.Join(",", Application.Current.User.CaseTypes.Select(x => x.CaseTypeId))},
                {"partyTypes", "1,2,3,4"},
                {"divisions", string.Join(",", BenchmarkWeb.Application.WebUser.Divisions.Select(x => x.DivisionId))}
            };

            var sr = GetSearchData(false, false, list);

            return HandleCaseSearchResult(sr);
        }

        /// <summary>
        /// Turns a parameter collection, or Request.Params when none is given, into a
        /// CaseSearchFilter and runs it. Text values pass through as received. Numbers, decimals
        /// and dates are kept only when they parse, so bad or missing input becomes null rather
        /// than an error.
        /// </summary>
        public SearchResult GetSearchData(bool getAllData, bool addRecentSearch, NameValueCollection list = null)
        {
            NameValueCollection collection = list ?? Request.Params;

            string searchType = collection["type"];
            // Appending an empty string turns a missing search into '' so Trim can't fail.
            // original keeps the trimmed text before any case-number formatting or wildcard is
            // applied.
            string search = collection["search"] + string.Empty;
            var original = search = search.Trim();
            DateTime? openedFrom = null;
            DateTime? openedTo = null;
            DateTime? closedFrom = null;
            DateTime? closedTo = null;
            string courtTypes = collection["courtTypes"];
            string caseTypes = collection["caseTypes"];
            string partyTypes = collection["partyTypes"];
            string divisions = collection["divisions"];
            string statutes = collection["statutes"];
            int? partyBirthYear = null;
            DateTime? partyDOB = null;
            string caseStatus = collection["caseStatus"];
            string propertyAddress = collection["propertyAddress"];
            string propertyCity = collection["propertyCity"];
            string propertyZip = collection["propertyZip"];
            int? propertySubDivision = null;
            DateTime? electionDemandFrom = null;
            DateTime? electionDemandTo = null;
            int? lawFirm = null;
            decimal? unpaidPrincipleBalanceFrom = null;
            decimal? unpaidPrincipleBalanceTo = null;
            string attorneyFileNumber = collection["attorneyFileNumber"];
            // itemId is reused across parses. A failed TryParse resets it to 0 but leaves the
            // matching nullable field null.
            int itemId = 0;
            if (Int32.TryParse(collection["partyBirthYear"], out itemId))
                partyBirthYear = itemId;
            if (Int32.TryParse(collection["propertySubDivision"], out itemId))
                propertySubDivision = itemId;
            if (Int32.TryParse(collection["lawFirm"], out itemId))
                lawFirm = itemId;

            decimal decValue = 0;
            if (Decimal.TryParse(collection["unpaidPrincipleBalanceFrom"], out decValue))
                unpaidPrincipleBalanceFrom = decValue;
            if (Decimal.TryParse(collection["unpaidPrincipleBalanceTo"], out decValue))
                unpaidPrincipleBalanceTo = decValue;
            DateTime datValue;
            // Dates parse with the server's current culture, so the same text can read differently
            // on differently configured servers.
            if (DateTime.TryParse(collection["partyDOB"], out datValue))
                partyDOB = datValue;
            if (DateTime.TryParse(collection["openedFrom"], out datValue))
                openedFrom = datValue;
            if (DateTime.TryParse(collection["openedTo"], out datValue))
                openedTo = datValue;
            if (DateTime.TryParse(collection["closedFrom"], out datValue))
                closedFrom = datValue;
            if (DateTime.TryParse(collection["closedTo"], out datValue))
                closedTo = datValue;
            if (DateTime.TryParse(collection["electionDemandFrom"], out datValue))
                electionDemandFrom = datValue;
            if (DateTime.TryParse(collection["electionDemandTo"], out datValue))
                electionDemandTo = datValue;

            // page defaults to 1 and changes only for a positive value, while -2 means fetch
            // everything. Example: page '3' with pageSize '25' gives page 3 of 25, and page '-2'
            // gives page 1 of 10000. Non-numeric text makes Convert.ToInt32 throw.
            int page = 1;
            if (collection["page"] != null && collection["page"] != string.Empty)
            {
                if (Convert.ToInt32(collection["page"]) > 0)
                    page = Convert.ToInt32(collection["page"]);
                if (Convert.ToInt32(collection["page"]) == -2)
                    getAllData = true;
            }
            int pageSize = 50;
            if (collection["pageSize"] != null && collection["pageSize"] != string.Empty)
            {
                if (Convert.ToInt32(collection["pageSize"]) > 0)
                    pageSize = Convert.ToInt32(collection["pageSize"]);
            }

            // Fetching everything is expressed as one page of 10000 rows.
            if (getAllData)
            {
                page = 1;
                pageSize = 10000;
            }

            ViewData["page"] = page;
            ViewData["pageSize"] = pageSize;
            // The sort in ViewData is set to 'cn desc' whatever the request asked for.
            ViewData["sort"] = "cn desc";

            SearchType searchtype;

            // Parsing ignores case. An unknown or missing type leaves searchtype at the enum's
            // default value, because the TryParse result is not checked.
            Enum.TryParse(searchType, true, out searchtype);

            bool b = false;

            // CaseNumber input is reformatted by GetFormattedCaseNumber, while the three Like
            // types keep the text as typed. All four then get a trailing '%'. Example: 'CF1234'
            // under CaseNumberLike becomes 'CF1234%'.
            switch (searchtype)
            {
                case SearchType.CaseNumber:
                    b = true;
                    search = _service.GetFormattedCaseNumber(search.Trim(), false, false);
                    break;
                case SearchType.CaseNumberLike:
                case SearchType.CitationNumberLike:
                case SearchType.BookingNumberLike:
                    b = true;
                    break;
            }

            // A search that already ends in '%' is left alone, so it never gets two wildcards.
            if (b)
                if (!search.EndsWith("%"))
                    search += "%";

            // Address, status, city and zip are trimmed here, and null values are allowed through.
            // Other text fields go through as received.
            CaseSearchFilter filter = new CaseSearchFilter
            {
                Type = searchtype,
                search = search,
                openedFrom = openedFrom,
                openedTo = openedTo,
                closedFrom = closedFrom,
                closedTo = closedTo,
                courtTypes = courtTypes,
                caseTypes = caseTypes,
                partyTypes = partyTypes,
                divisions = divisions,
                statutes = statutes,
                partyBirthYear = partyBirthYear,
                partyDOB = partyDOB,

                page = page,
                pageSize = pageSize,
                original = original,
                propertyAddress = propertyAddress?.Trim(),
                caseStatus = caseStatus?.Trim(),
                propertyCity = propertyCity?.Trim(),
                propertyZip = propertyZip?.Trim(),
                propertySubDivision = propertySubDivision,
                electionDemandFrom = electionDemandFrom,
                electionDemandTo = electionDemandTo,
                lawFirm = lawFirm,
                unpaidPrincipleBalanceFrom = unpaidPrincipleBalanceFrom,
                unpaidPrincipleBalanceTo = unpaidPrincipleBalanceTo,
                attorneyFileNumber = attorneyFileNumber,
            };

            var result = _searchService.GetCasesForSearchNew(filter);

            // Only callers passing addRecentSearch add to the recent list.
            if (addRecentSearch)
                WebUser.AddRecentSearch(result);

            // Every call replaces the current result that Search, ExportResults and RecentSearch
            // read.
            WebUser.CurrentSearchResult = result;

            return result;
        }

        /// <summary>
        /// Charges a case's outstanding fees online, over HTTPS only. It proceeds when
        /// WebPaymentOnline is true, at least one assessed fee is still outstanding and ExcludeBCCS
        /// is false; otherwise it returns null. MakePaymentBase receives empty credentials with
        /// webOnlinePayment set, which skips its login and charges as the configured online-payment
        /// party.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post), ActionSessionState(System.Web.SessionState.SessionStateBehavior.Default), RequireHttps]
        public string MakeWebPayment(string login, string passWord, string caseId, string amountToPay, string paymentTypeId, string ccNum, string lastName, string firstName, string address1, string address2, string city, string state, string zip, string expireMonth, string expireYear, string ccvNum, string routing, string account, string reference, string checkName, string electSchool, string paymentPlanId)
        {
            var setting = Application.Settings.Setting("WebPaymentOnline", "Web.Payment");

            var currentCase = _service.LoadCase(Convert.ToInt32(caseId), CaseDetailsTab.CaseSummary);
            var fees = currentCase.CaseFees.Where(x => x.Assessed && x.Outstanding > 0m);

            // Convert.ToBoolean throws if the setting holds something other than a boolean text.
            if (setting != null && Convert.ToBoolean(setting.SettingValue) && fees.Count() > 0 && !currentCase.ExcludeBCCS)
            {
                // Rounding keeps two places, with midpoints moved away from zero. Example: 10.005
                // and 5.10 outstanding sum to 15.105, sent as '15.11'.
                if (string.IsNullOrEmpty(amountToPay))
                    amountToPay = Math.Round(fees.Sum(x => x.Outstanding), 2, MidpointRounding.AwayFromZero).ToString(); // if no amount to pay is entered, then do total amount to process with due.

                // The posted paymentTypeId is replaced by the configured web payment type.
                paymentTypeId = DataAccess.GetCourtCaseService().GetWebPaymentTypeId().ToString();

                var r = MakePaymentBase(string.Empty, string.Empty, caseId, amountToPay, paymentTypeId, ccNum, lastName, firstName, address1, address2, city, state, zip, expireMonth, expireYear, ccvNum, routing, account, reference, checkName, electSchool, paymentPlanId, true);

                // The parsing expects two leading characters followed by
                // 'ReceiptNumber=...&FailureText=...'. Example:
                // 'xxReceiptNumber=5012&FailureText=' yields receipt 5012 and no failure.
                var parsed = r.Remove(0, 2).Split('&');
                var rn = parsed[0].Replace("ReceiptNumber=", "");
                var ft = parsed[1].Replace("FailureText=", "");

                // A failure text is returned before the receipt number is converted, so an empty
                // receipt never reaches Convert.ToInt32.
                if (!string.IsNullOrWhiteSpace(ft))
                {
                    return "Error: " + ft;
                }

                // When a receipt docket exists, its id is added to CaseDocketReceiptIds. The list
                // is read, appended to and assigned back through the property.
                var cd = _service.GetCaseDocketForReceiptNumber(Convert.ToInt32(rn), Convert.ToInt32(caseId));
                if (cd != null)
                {
                    var tempList = WebUser.CaseDocketReceiptIds;
                    tempList.Add(cd.CaseDocketId);
                    WebUser.CaseDocketReceiptIds = tempList;
                    // The digest is HTML-encoded because it is placed inside the onClick attribute
                    // of the View Receipt button.
                    var digest = System.Web.HttpUtility.HtmlEncode(Helpers.Helpers.GetDigest(null, cd.CaseDocketId.ToString()));
                    return "<div class='alert alert-success'><div class=\"pull-left\">Payment Submitted Successfully<br/>Confirmation Number: " + rn + "</div><a class=\"btn btn-success pull-right\" onClick=\"pdf2(" + cd.CaseDocketId.ToString() + ", false, '" + digest + "', false)\">View Receipt</a><div style=\"clear: both\"></div></div>";
                }
                else
                {
                    return "<div class='alert alert-success'>Payment Submitted Successfully<br />Confirmation Number: " + rn + "</div>";
                }
            }
            return null;
        }

        /* 2019/01/18 New call to use Pioneer */
        [AcceptVerbs(HttpVerbs.Post), ActionSessionState(System.Web.SessionState.SessionStateBehavior.Default), RequireHttps]
        public string MakeWebPaymentHCS(string login, string passWord, string caseId, string amountToPay, string paymentTypeId, string lastName, string firstName, string address1, string address2, string city, string state, string zip, string reference, string electSchool, string paymentPlanId)
        {
            // Sets up a hosted payment instead of charging directly. It applies the same enabling
            // checks as MakeWebPayment under the WebPioneerPayments setting, validates the input,
            // and gets a URL to send the payer to. The reply is that URL, 'Error: ' plus a
            // message, or the bare exception message when something throws.
            try
            {
                var setting = Application.Settings.Setting("WebPioneerPayments", "Web.Payment");

                var currentCase = _service.LoadCase(Convert.ToInt32(caseId), CaseDetailsTab.CaseSummary);
                var fees = currentCase.CaseFees.Where(x => x.Assessed && x.Outstanding > 0m);

                string errorInfo = null;
                string redirectURL = null;

                if (setting != null && Convert.ToBoolean(setting.SettingValue) && fees.Count() > 0 && !currentCase.ExcludeBCCS)
                {
                    if (string.IsNullOrEmpty(amountToPay))
                        amountToPay = Math.Round(fees.Sum(x => x.Outstanding), 2, MidpointRounding.AwayFromZero).ToString(); // if no amount to pay is entered, then do total amount to process with due.

                    paymentTypeId = DataAccess.GetCourtCaseService().GetPioneerPaymentsPaymentTypeId().ToString();



                    PioneerPaymentReturnModel ppReturnModel = null;

                    var currCaseId = 0;
                    // Each check runs only while errorInfo is still blank, so the first failure is
                    // the one reported. Example: amountToPay '0' gives 'Invalid amount ($0)', and
                    // the payment type and school election are not examined.
                    if (!Int32.TryParse(caseId, out currCaseId))
                        errorInfo = "Invalid case";

                    if (String.IsNullOrWhiteSpace(errorInfo) && _service.CaseExists(currCaseId) == null)
                        errorInfo = "Invalid case";

                    var decimalAmount = 0.0m;
                    // A blank amount was already replaced by the outstanding total, so this check
                    // only sees explicit zero, negative or unparsable amounts.
                    if (String.IsNullOrWhiteSpace(errorInfo) && (!Decimal.TryParse(amountToPay, out decimalAmount) || decimalAmount <= 0))
                        errorInfo = "Invalid amount ($" + amountToPay + ")";

                    var paymentTypeIdValue = 0;
                    if (String.IsNullOrWhiteSpace(errorInfo))
                        if ((paymentTypeId ?? "").Length > 0 && !Int32.TryParse(paymentTypeId, out paymentTypeIdValue))
                            errorInfo = "Invalid Payment Type (" + paymentTypeId + ")";

                    var electSchoolValue = false;

                    if (String.IsNullOrWhiteSpace(errorInfo))
                        if ((electSchool ?? "").Length > 0 && !Boolean.TryParse(electSchool, out electSchoolValue))
                            errorInfo = "Invalid School Election (" + electSchool + ")";

                    if (String.IsNullOrWhiteSpace(errorInfo))
                    {
                        var tmpSetting = Application.Settings.Setting("WebPaymentOnlinePartyId", "Web.Payment");
                        int tmpWebPaymentOnlinePartyId = tmpSetting != null ? Convert.ToInt32(tmpSetting.SettingValue) : 0;

                        // The payment is attributed to the WebPaymentOnlinePartyId party, or 0
                        // when unset, and marked as a web online payment. School election defaults
                        // to false when blank.
                        var target = new User { PartyId = tmpWebPaymentOnlinePartyId, WebOnlinePayment = true };

                        var connectionInfo = Application.Current.ConnectionInfo;
                        var user = Application.Current.User;

                        var reports = DataAccess.GetDAL<IReport>();
                        var settings = DataAccess.GetDAL<ISettings>();

                        int.TryParse(paymentPlanId, out int paymentPlanIdN);

                        ppReturnModel = _service.PrepTransactionItemsForHCSPayment(target, currCaseId, decimalAmount, paymentTypeIdValue, (lastName ?? "").Trim(), (firstName ?? "").Trim(), (address1 ?? "").Trim(), (address2 ?? "").Trim(), (city ?? "").Trim(), (state ?? "").Trim(), (zip ?? "").Trim(), electSchoolValue, connectionInfo, user, reports, settings, paymentPlanIdN, false);
                    }

                    // The service can return a URL and an error together. The error wins in the
                    // final return.
                    if (ppReturnModel != null)
                    {
                        if (!string.IsNullOrWhiteSpace(ppReturnModel.WebUrl))
                            redirectURL = ppReturnModel.WebUrl;

                        if (!string.IsNullOrWhiteSpace(ppReturnModel.ErrorInfo))
                            errorInfo = ppReturnModel.ErrorInfo;
                    }
                }
                else
                {
                    errorInfo = "Invalid request for payment";
                }

                // An empty errorInfo returns the redirect URL, which can itself be null if the
                // service gave none.
                return !string.IsNullOrWhiteSpace(errorInfo) ? "Error: " + errorInfo : redirectURL;
            }
            catch (Exception ex)
            {
                // The exception message comes back without the 'Error: ' prefix the other failures
                // use.
                return ex.Message;
            }
        }

        /* 2019/01/18 New call to use Pioneer */
        [AcceptVerbs(HttpVerbs.Post), ActionSessionState(System.Web.SessionState.SessionStateBehavior.Default), RequireHttps]
        public string MakeWebMultiplePaymentHCS(string login, string passWord, string caseIds, string caseNumbers, string paymentAmounts, string amountToPay, string paymentTypeId, string electSchool, string paymentPlanId)
        {
            // Multi-case variant. Case ids, case numbers and per-case amounts pass untouched as
            // strings, and only the total and the payment type are validated here. No fee or
            // ExcludeBCCS check runs, and exceptions are not caught in this method.
            var setting = Application.Settings.Setting("WebPioneerPayments", "Web.Payment");

            string redirectURL = null;
            string errorInfo = null;

            // A missing setting, or one not equal to true, gives 'Invalid request for payment'.
            if (setting != null && Convert.ToBoolean(setting.SettingValue))
            {
                paymentTypeId = DataAccess.GetCourtCaseService().GetPioneerPaymentsPaymentTypeId().ToString();

                var decimalAmount = 0.0m;
                // Here the total must parse and be positive. It is not replaced when blank, unlike
                // the single-case version.
                if (!Decimal.TryParse(amountToPay, out decimalAmount) || decimalAmount <= 0)
                    errorInfo = "Invalid amount ($" + amountToPay + ")";

                var paymentTypeIdValue = 0;
                if (String.IsNullOrWhiteSpace(errorInfo))
                    if ((paymentTypeId ?? "").Length > 0 && !Int32.TryParse(paymentTypeId, out paymentTypeIdValue))
                        errorInfo = "Invalid Payment Type (" + paymentTypeId + ")";

                if (String.IsNullOrWhiteSpace(errorInfo))
                {
                    var tmpSetting = Application.Settings.Setting("WebPaymentOnlinePartyId", "Web.Payment");
                    int tmpWebPaymentOnlinePartyId = tmpSetting != null ? Convert.ToInt32(tmpSetting.SettingValue) : 0;

                    var targetWebOnlineUser = new User { PartyId = tmpWebPaymentOnlinePartyId, WebOnlinePayment = true };

                    var connectionInfo = Application.Current.ConnectionInfo;
                    var user = Application.Current.User;

                    var reports = DataAccess.GetDAL<IReport>();
                    var settings = DataAccess.GetDAL<ISettings>();

                    int.TryParse(paymentPlanId, out int paymentPlanIdN);

                    // paymentPlanId falls back to 0 when it does not parse.
                    var ppReturnModel = _service.PrepTransactionItemsForHCSMultiplePayment(targetWebOnlineUser, caseIds, caseNumbers, paymentAmounts, decimalAmount, paymentTypeIdValue, false, connectionInfo, user, reports, settings, paymentPlanIdN, false);

                    if (ppReturnModel != null)
                    {
                        if (!string.IsNullOrWhiteSpace(ppReturnModel.WebUrl))
                            redirectURL = ppReturnModel.WebUrl;

                        if (!string.IsNullOrWhiteSpace(ppReturnModel.ErrorInfo))
                            errorInfo = ppReturnModel.ErrorInfo;
                    }
                }
            }
            else
            {
                errorInfo = "Invalid request for payment";
            }

            // The error check runs first, so an error beats a URL that came back with it.
            return string.IsNullOrWhiteSpace(errorInfo) ? redirectURL : "Error: " + errorInfo;
        }

        /* 2019/01/18 New call to use Pioneer */
        public string CalculateWebPaymentFee(int caseId)
        {
            // Returns 'fee|||total' as currency text for paying everything outstanding. It returns
            // null when no online-payment party is set, the case id is not positive, nothing is
            // outstanding or neither payment setting is true. Example: 100.00 owed with a 2.50 fee
            // gives '$2.50|||$102.50' under an en-US culture.
            var wpOnlinePaymentSetting = Application.Settings.Setting("WebPaymentOnlinePartyId", "Web.Payment");
            int partyId = wpOnlinePaymentSetting != null ? Convert.ToInt32(wpOnlinePaymentSetting.SettingValue) : 0;

            if (partyId > 0 && caseId > 0)
            {
                // Missing or unparsable settings parse to false.
                bool.TryParse(Application.Settings.Setting("WebPioneerPayments", "Web.Payment")?.SettingValue, out bool webPioneerPaymentsB);
                bool.TryParse(Application.Settings.Setting("WebPaymentOnline", "Web.Payment")?.SettingValue, out bool webPaymentOnlineB);

                var fees = _service.LoadCase(caseId, CaseDetailsTab.CaseSummary).CaseFees.Where(x => x.Assessed && x.Outstanding > 0m);
                if (fees.Count() > 0 && (webPaymentOnlineB || webPioneerPaymentsB))
                {
                    double convenienceFee = 0.0;
                    decimal amountToPay = Math.Round(fees.Sum(x => x.Outstanding), 2, MidpointRounding.AwayFromZero);

                    if (!webPioneerPaymentsB)
                        convenienceFee = DataAccess.GetEfileService().GetCreditConvenienceFee(partyId, amountToPay);
                    // A convenience fee is looked up only when WebPioneerPayments is off. With it
                    // on, the fee is 0 and total equals the amount owed.
                    return convenienceFee.ToString("C") + "|||" + ((Convert.ToDouble(amountToPay) + convenienceFee).ToString("C"));
                }
            }
            return null;
        }

        /* 2019/01/18 New call to use Pioneer */
        public string CalculateWebPaymentFeeForAmount(decimal amountToPay)
        {
            // Same as CalculateWebPaymentFee but for a given amount, with no case lookup. A zero
            // or negative amount returns null.
            var wpOnlinePaymentSetting = Application.Settings.Setting("WebPaymentOnlinePartyId", "Web.Payment");
            int partyId = wpOnlinePaymentSetting != null ? Convert.ToInt32(wpOnlinePaymentSetting.SettingValue) : 0;

            if (partyId > 0 && amountToPay > 0.00m)
            {
                bool.TryParse(Application.Settings.Setting("WebPioneerPayments", "Web.Payment")?.SettingValue, out bool webPioneerPaymentsB);
                bool.TryParse(Application.Settings.Setting("WebPaymentOnline", "Web.Payment")?.SettingValue, out bool webPaymentOnlineB);

                if (webPaymentOnlineB || webPioneerPaymentsB)
                {
                    double convenienceFee = 0.0;

                    if (!webPioneerPaymentsB)
                        convenienceFee = DataAccess.GetEfileService().GetCreditConvenienceFee(partyId, amountToPay);
                    return convenienceFee.ToString("C") + "|||" + ((Convert.ToDouble(amountToPay) + convenienceFee).ToString("C"));
                }
            }
            return null;
        }

        /* 2019/01/18 New call to use Pioneer */
        public string CalculateExpectedPaymentAmountForCaseElectSchool(int caseId)
        {
            // Returns three parts, 'amount|||fee|||total', where amount is the rounded outstanding
            // total plus a fixed 7.00. Example: 50.00 owed with a 1.50 fee gives
            // '$57.00|||$1.50|||$58.50'.
            var wpOnlinePaymentSetting = Application.Settings.Setting("WebPaymentOnlinePartyId", "Web.Payment");
            int partyId = wpOnlinePaymentSetting != null ? Convert.ToInt32(wpOnlinePaymentSetting.SettingValue) : 0;

            if (partyId > 0 && caseId > 0)
            {
                var fees = _service.LoadCase(caseId, CaseDetailsTab.CaseSummary).CaseFees.Where(x => x.Assessed && x.Outstanding > 0m);

                bool.TryParse(Application.Settings.Setting("WebPioneerPayments", "Web.Payment")?.SettingValue, out bool webPioneerPaymentsB);
                bool.TryParse(Application.Settings.Setting("WebPaymentOnline", "Web.Payment")?.SettingValue, out bool webPaymentOnlineB);

                if (fees.Count() > 0 && (webPaymentOnlineB || webPioneerPaymentsB))
                {
                    // The fixed 7.00 is added before the fee lookup, so the convenience fee is
                    // computed on the raised amount.
                    decimal amountToPay = Math.Round(fees.Sum(x => x.Outstanding), 2, MidpointRounding.AwayFromZero) + 7.00m;

                    var convenienceFee = 0.0;
                    if (!webPioneerPaymentsB)
                        convenienceFee = DataAccess.GetEfileService().GetCreditConvenienceFee(partyId, amountToPay);
                    return amountToPay.ToString("C") + "|||" + convenienceFee.ToString("C") + "|||" + ((Convert.ToDouble(amountToPay) + convenienceFee).ToString("C"));
                }
            }
            return null;
        }

        /// <summary>
        /// Shared charge path. A cashier call signs in with login and passWord and charges as the
        /// session's WebCashier user. A web online payment skips login and charges as the
        /// WebPaymentOnlinePartyId party. The result is PaymentReturnModel.ToString(), which
        /// MakeWebPayment parses.
        /// </summary>
        private string MakePaymentBase(string login, string passWord, string caseId, string amountToPay, string paymentTypeId, string ccNum, string lastName, string firstName, string address1, string address2, string city, string state, string zip, string expireMonth, string expireYear, string ccvNum, string routing, string account, string reference, string checkName, string electSchool, string paymentPlanId, bool webOnlinePayment = false)
        {
            var errorModel = new PaymentReturnModel();
            if (!webOnlinePayment)
            {
                using (CurrentUserController target = DataAccess.GetController<CurrentUserController>())
                {
                    // Login returns text, and only the exact 'False' string counts as a failed
                    // login.
                    if (target.Login(login, passWord, true) == bool.FalseString)
                    {
                        errorModel.FailureText = "Invalid login";
                        return errorModel.ToString();
                    }
                }
            }

            // From here each check runs only while FailureText is still empty, so the first
            // failure is kept.
            var currCaseId = 0;
            if (!Int32.TryParse(caseId, out currCaseId))
                errorModel.FailureText = "Invalid case";

            if (errorModel.FailureText.Length == 0 && _service.CaseExists(currCaseId) == null)
                errorModel.FailureText = "Invalid case";

            var decimalAmount = 0.0m;
            if (errorModel.FailureText.Length == 0 && (!Decimal.TryParse(amountToPay, out decimalAmount) || decimalAmount <= 0))
                errorModel.FailureText = "Invalid amount ($" + amountToPay + ")";

            // Expiry fields are optional and skipped when blank. When given, the month must be 1
            // to 12 and the year at least the current calendar year, so '13' fails and a two-digit
            // year such as '27' fails.
            var expireMonthValue = 0;
            if (errorModel.FailureText.Length == 0)
                if ((expireMonth ?? "").Length > 0)
                    if (!Int32.TryParse(expireMonth, out expireMonthValue) || expireMonthValue < 1 || expireMonthValue > 12)
                        errorModel.FailureText = "Invalid Expiration Month (" + expireMonth + ")";

            // The year is compared with DateTime.Now.Year, so a four-digit year in the past is
            // rejected.
            var expireYearValue = 0;
            if (errorModel.FailureText.Length == 0)
                if ((expireYear ?? "").Length > 0)
                    if (!Int32.TryParse(expireYear, out expireYearValue) || expireYearValue < DateTime.Now.Year)
                        errorModel.FailureText = "Invalid Expiration Year (" + expireYear + ")";

            var paymentTypeIdValue = 0;
            if (errorModel.FailureText.Length == 0)
                if ((paymentTypeId ?? "").Length > 0 && !Int32.TryParse(paymentTypeId, out paymentTypeIdValue))
                    errorModel.FailureText = "Invalid Payment Type (" + paymentTypeId + ")";

            var electSchoolValue = false;
            if (errorModel.FailureText.Length == 0)
                if ((electSchool ?? "").Length > 0 && !Boolean.TryParse(electSchool, out electSchoolValue))
                    errorModel.FailureText = "Invalid School Election (" + electSchool + ")";

            if (errorModel.FailureText.Length == 0)
            {
                var setting = Application.Settings.Setting("WebPaymentOnlinePartyId", "Web.Payment");
                int tmpWebPaymentOnlinePartyId = setting != null ? Convert.ToInt32(setting.SettingValue) : 0;

                // The cashier path reads WebCashier from session, so a cashier must already be set
                // up there.
                var target = !webOnlinePayment ? Application.Current.Session.Get<User>("WebCashier") : new User { PartyId = tmpWebPaymentOnlinePartyId, WebOnlinePayment = true };

                var connectionInfo = Application.Current.ConnectionInfo;
                var user = Application.Current.User;

                var reports = DataAccess.GetDAL<IReport>();
                var settings = DataAccess.GetDAL<ISettings>();

                int.TryParse(paymentPlanId, out int paymentPlanIdN);

                // Text fields are trimmed, and null becomes an empty string. ccNum only has null
                // turned into an empty string and is not trimmed.
                errorModel = _service.ApplyPaymentToCase(target, currCaseId, decimalAmount, paymentTypeIdValue, ccNum ?? "", (lastName ?? "").Trim(), (firstName ?? "").Trim(), (address1 ?? "").Trim(), (address2 ?? "").Trim(), (city ?? "").Trim(), (state ?? "").Trim(), (zip ?? "").Trim(), (expireMonth ?? "").Trim(), (expireYear ?? "").Trim(), (ccvNum ?? "").Trim(), (routing ?? "").Trim(), (account ?? "").Trim(), (reference ?? "").Trim(), (checkName ?? "").Trim(), electSchoolValue, connectionInfo, user, reports, settings, paymentPlanIdN, webOnlinePayment);
            }
            return errorModel.ToString();
        }

        /// <summary>
        /// Public cashier entry point. It calls MakePaymentBase without the webOnlinePayment flag,
        /// so the login-and-WebCashier path applies.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post), ActionName("MakePayment"), RequireHttps]
        public string MakePayment(string login, string passWord, string caseId, string amountToPay, string paymentTypeId, string ccNum, string lastName, string firstName, string address1, string address2, string city, string state, string zip, string expireMonth, string expireYear, string ccvNum, string routing, string account, string reference, string checkName, string electSchool, string paymentPlanId, bool webOnlinePayment = false)
        {
            return MakePaymentBase(login, passWord, caseId, amountToPay, paymentTypeId, ccNum, lastName, firstName, address1, address2, city, state, zip, expireMonth, expireYear, ccvNum, routing, account, reference, checkName, electSchool, paymentPlanId);
        }

        /// <summary>
        /// Starts a new in-progress party in WebUser.CurrentAddCaseParty with the party types
        /// allowed for the court and case type. The phone and address actions below edit this
        /// session object, so this must run first.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult AddCasePartyModal(int courtTypeID, int caseTypeId)
        {
            WebUser.CurrentAddCaseParty = new eFileParty(0, true) { fromCase = true, PartyTypes = DataAccess.GetEfileService().GetCasePartyTypesForCourtType(courtTypeID, caseTypeId) };
            return PartialView("~/Views/eFile/Party.ascx", WebUser.CurrentAddCaseParty);
        }

        /// <summary>
        /// When ValidateParty returns true, nothing is saved and the response is empty. Otherwise
        /// the party is added, the in-progress party is reset, and the browser goes to Details with
        /// a fresh digest.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult AddCaseParty(eFilePartyModel model)
        {
            if (DataAccess.GetPartyService().ValidateParty(model))
            {
                return null;
            }

            DataAccess.GetPartyService().AddCaseParty(model.caseId, new List<eFilePartyModel> { model });
            WebUser.CurrentAddCaseParty = new eFileParty(0, true);
            return RedirectToAction("Details", new { id = model.caseId, digest = Helpers.Helpers.GetDigest(null, model.caseId.ToString()) });
        }

        /// <summary>
        /// Copies the posted address fields onto the in-progress party at the posted index. That
        /// index must already exist in Addresses.
        /// </summary>
        private void UpdatePartyAddressInternal(eFilePartyAddressModel addressModel, eFileParty party)
        {
            var address = party.Addresses[addressModel.index];
            address.Address = addressModel.address;
            address.Address2 = addressModel.address2;
            address.City = addressModel.city;
            address.State = addressModel.state;
            address.Zip = addressModel.zip;
        }

        /// <summary>
        /// Copies the posted number onto the in-progress phone at the posted index, which must
        /// already exist.
        /// </summary>
        private void UpdatePartyPhoneInternal(eFilePartyPhoneModel phoneModel, eFileParty party)
        {
            var phone = party.Phones[phoneModel.index];
            phone.PhoneNumber = phoneModel.phoneNumber;
        }

        /// <summary>
        /// Posted values are written back first so edits typed into existing rows survive the
        /// re-render. Example: phones posted at indexes 0 and 1 update those rows, then a blank
        /// third row is added.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult AddPartyPhone(eFilePartyModel model)
        {
            var party = WebUser.CurrentAddCaseParty;
            foreach (var phone in model.phones)
            {
                UpdatePartyPhoneInternal(phone, party);
            }
            party.Phones.Add(new eFilePartyPhone());
            WebUser.CurrentAddCaseParty = party;
            return PartialView("~/Views/eFile/PartyPhone.ascx", WebUser.CurrentAddCaseParty);
        }

        /// <summary>
        /// Posted values are synced before RemoveAt so the remaining rows keep their edits. With a
        /// negative index or no posted phones, nothing changes and the current list is re-rendered.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult DeletePartyPhone(eFilePartyModel model)
        {
            if (model.deleteIndex >= 0 && model.phones != null && model.phones.Count > 0)
            {
                var party = WebUser.CurrentAddCaseParty;
                foreach (var phone in model.phones)
                {
                    UpdatePartyPhoneInternal(phone, party);
                }
                // After removal, later rows shift down by one, and the partial re-renders them
                // with new indexes.
                party.Phones.RemoveAt(model.deleteIndex);
                WebUser.CurrentAddCaseParty = party;
            }
            return PartialView("~/Views/eFile/PartyPhone.ascx", WebUser.CurrentAddCaseParty);
        }
        /// <summary>
        /// Address counterpart of AddPartyPhone. Existing rows are synced, then a blank address is
        /// appended.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult AddPartyAddress(eFilePartyModel model)
        {
            var party = WebUser.CurrentAddCaseParty;
            foreach (var address in model.addresses)
            {
                UpdatePartyAddressInternal(address, party);
            }
            party.Addresses.Add(new eFilePartyAddress());
            WebUser.CurrentAddCaseParty = party;
            return PartialView("~/Views/eFile/PartyAddress.ascx", WebUser.CurrentAddCaseParty);
        }
        /// <summary>
        /// Address counterpart of DeletePartyPhone. Rows are synced, then the row at deleteIndex is
        /// removed.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult DeletePartyAddress(eFilePartyModel model)
        {
            if (model.deleteIndex >= 0 && model.addresses != null && model.addresses.Count > 0)
            {
                var party = WebUser.CurrentAddCaseParty;
                foreach (var address in model.addresses)
                {
                    UpdatePartyAddressInternal(address, party);
                }
                party.Addresses.RemoveAt(model.deleteIndex);
                WebUser.CurrentAddCaseParty = party;
            }
            return PartialView("~/Views/eFile/PartyAddress.ascx", WebUser.CurrentAddCaseParty);
        }

        /// <summary>
        /// Imports parties for the case named in the caseId form field from the first uploaded
        /// spreadsheet. Rows without a Name are skipped. The case is loaded and checked for access
        /// after the file is read, and on failure nothing is added.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public void UploadCaseParties()
        {
            var file = Request.Files[0];

            // The using block disposes the upload stream once the import finishes or returns
            // early.
            using (file.InputStream)
            {
                var parties = new ExcelToEntity(file.InputStream).Read<eFilePartyExcel>().ToList();
                var caseId = Convert.ToInt32(Request["caseId"]);
                var currentCase = _service.LoadCase(caseId, CaseDetailsTab.CaseSummary);
                if (currentCase == null || !_service.CanAccessCase(currentCase))
                    return;
                var courtTypeId = Convert.ToInt32(Request["courtTypeId"]);
                var caseTypeId = Convert.ToInt32(Request["caseTypeId"]);
                var partyModels = new List<eFilePartyModel>();
                var types = DataAccess.GetEfileService().GetCasePartyTypesForCourtType(courtTypeId, caseTypeId);
                foreach (var party in parties.Where(x => !String.IsNullOrWhiteSpace(x.Name)))
                {
                    // Types are matched after trimming and without regard to case, and only
                    // against types allowed for web add. Example: ' defendant ' matches a
                    // 'Defendant' type.
                    var type = types.FirstOrDefault(x => x.AllowWebAdd && String.Compare(x.Description?.Trim(), party.Type?.Trim(), true) == 0);
                    // A row whose type matches nothing falls back to the 'MAIL' party type.
                    type = type ?? types.FirstOrDefault(x => x.CasePartyType == "MAIL");
                    var partyModel = new eFilePartyModel { lastname = party.Name, partyType = type.CasePartyType };
                    // Address2 and Address3 are joined with a space into one second address line.
                    partyModel.addresses = new List<eFilePartyAddressModel>
                    {
                        new eFilePartyAddressModel { address = party.Address1, address2 = party.Address2 + " " + party.Address3, city = party.City, state = party.State, zip = party.Zip }
                    };
                    partyModels.Add(partyModel);
                }

                DataAccess.GetPartyService().AddCaseParty(caseId, partyModels);
            }
        }

        /// <summary>
        /// Requires WebNotifyClerk and returns false without it. The email type is 'NOTIFYCLERK'
        /// plus the upper-cased court type code when that type is configured, else plain
        /// 'NOTIFYCLERK'. Example: code 'cv' looks for 'NOTIFYCLERKCV' first.
        /// </summary>
        [ValidateAntiForgeryToken, HttpPost]
        public bool NotifyClerk(int caseId, string subject, string body)
        {
            if (!Application.Current.User.CanAccess("WebNotifyClerk")) return false;

            var currentCase = _service.LoadCaseL(caseId);

            // When neither key is configured, a ConfigurationErrorsException is thrown rather than
            // returning false.
            if (!Current.EmailTypes.ContainsKey("NOTIFYCLERK" + currentCase.CourtTypeCode.ToUpper()) && !Current.EmailTypes.ContainsKey("NOTIFYCLERK")) throw new ConfigurationErrorsException("EmailType with ProgramControl NotifyClerk does not exist.");

            // The court-specific type is preferred over the general one.
            var emailTypeINFO = Current.EmailTypes.ContainsKey("NOTIFYCLERK" + currentCase.CourtTypeCode.ToUpper()) ? Current.EmailTypes["NOTIFYCLERK" + currentCase.CourtTypeCode.ToUpper()] : Current.EmailTypes["NOTIFYCLERK"];

            var smtpConfig = new SmtpConfig()
            {
                Host = Application.Current.SmtpHost,
                Port = Application.Current.SmtpPort,
                Domain = Application.Current.SmtpDomain,
                Password = Application.Current.SmtpPassword,
                User = Application.Current.SmtpUser,
                UseTLS = Application.Current.SmtpTLS
            };

            // true is returned once the service call completes without throwing.
            _service.NotifyClerk(caseId, subject, body, emailTypeINFO, smtpConfig);

            return true;
        }

        /// <summary>
        /// Applies the same right and email-type lookup as NotifyClerk, plus a digest check on
        /// caseId. It then renders the prefilled NotifyClerk partial.
        /// </summary>
        [HttpPost]
        public ActionResult NotifyClerkForm(int caseId, string digest)
        {
            // A missing right or a digest mismatch returns null, which gives an empty response.
            if (!Application.Current.User.CanAccess("WebNotifyClerk") || Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), caseId.ToString(), digest))
                return null;

            var currentCase = _service.LoadCaseL(caseId);

            if (!Current.EmailTypes.ContainsKey("NOTIFYCLERK" + currentCase.CourtTypeCode.ToUpper()) && !Current.EmailTypes.ContainsKey("NOTIFYCLERK")) throw new ConfigurationErrorsException("EmailType with ProgramControl NotifyClerk does not exist.");

            var emailTypeINFO = Current.EmailTypes.ContainsKey("NOTIFYCLERK" + currentCase.CourtTypeCode.ToUpper()) ? Current.EmailTypes["NOTIFYCLERK" + currentCase.CourtTypeCode.ToUpper()] : Current.EmailTypes["NOTIFYCLERK"];

            var email = _service.GetNotifyClerkEmail(caseId, emailTypeINFO);

            return PartialView("NotifyClerk", email);
        }
    }
}
