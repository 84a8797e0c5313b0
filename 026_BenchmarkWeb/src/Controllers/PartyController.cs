/*
 * MVC endpoints for viewing and editing parties, all behind the GlobalAuthorize filter. Actions
 * reached by query string first check the id against its digest and return null, an empty
 * response, on a mismatch. Email actions check a named permission and likewise return null or do
 * nothing without it. Data comes from the injected Party service, and GetParty builds the full
 * party model, adding case-party attributes when a case id is supplied.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web.Mvc;
using Benchmark.Business;
using Benchmark.Core;
using BenchmarkWeb.Helpers;
using BenchmarkWeb.Security;


namespace BenchmarkWeb.Controllers
{
    [GlobalAuthorize]
    public class PartyController : Controller
    {
        private Benchmark.Business.Party _service;

        public PartyController(Benchmark.Business.Party partyService)
        {
            _service = partyService;
        }

        /// <summary>
        /// Takes the address as a JSON string and deserializes it to PartyAddress before saving; as
        /// a void action it sends back an empty response.
        /// </summary>
        public void EditAddress(string address)
        {
            _service.EditPartyAddress(Utility.FromJson<PartyAddress>(address));
        }

        /// <summary>
        /// courtType is only an out target; passing true for getParties lets case-party attributes
        /// load when caseId is positive.
        /// </summary>
        public ActionResult EditAddressModal(int caseId, int partyId, bool attorney)
        {
            string courtType = string.Empty;
            return PartialView("Address/EditPartyAddressBody", GetParty(partyId, caseId, attorney, out courtType, true));
        }

        /// <summary>
        /// Without WebEditCaseEmailAddress it returns null, which MVC sends as an empty response;
        /// otherwise the view receives the case id and case party id as a pair.
        /// </summary>
        public ActionResult EditEmailModal(int caseId, int casePartyId)
        {
            if (Application.Current.User.CanAccess("WebEditCaseEmailAddress"))
            {
                return PartialView("Email/EditPartyEmailBody", new Tuple<int, int>(caseId, casePartyId));
            }
            return null;
        }

        /// <summary>
        /// This action and the next two skip the service call when the user lacks
        /// WebEditCaseEmailAddress, and the client sees the same empty response either way.
        /// </summary>
        public void UpdateCasePartyEmail(Benchmark.Core.PartyEmailAddress email)
        {
            if (Application.Current.User.CanAccess("WebEditCaseEmailAddress"))
            {
                _service.UpdateCasePartyEmail(email);
            }
        }

        public void AddCasePartyEmail(Benchmark.Core.PartyEmailAddress email)
        {
            if (Application.Current.User.CanAccess("WebEditCaseEmailAddress"))
            {
                _service.AddCasePartyEmail(email);
            }
        }

        public void RemoveCasePartyEmail(Benchmark.Core.PartyEmailAddress email)
        {
            if (Application.Current.User.CanAccess("WebEditCaseEmailAddress"))
            {
                _service.RemoveCasePartyEmail(email.PartyEmailID);
            }
        }

        /// <summary>
        /// POST only, which also matches Json's default refusal of GET requests.
        /// </summary>
        [HttpPost]
        public JsonResult GeCasePartyEmails(int casePartyId)
        {
            if (Application.Current.User.CanAccess("WebEditCaseEmailAddress"))
            {
                return Json(_service.GetCasePartyEmailAddresses(casePartyId));
            }
            return null;
        }

        /// <summary>
        /// The case-party lookup runs only when caseId &gt; 0 and getParties is true. It only
        /// counts when the party is on that case with ShowCasePartyAttributes set; otherwise
        /// CasePartyId stays 0 and AdditionalAttributes is an empty list. Example: caseId 0 loads
        /// just the party, with CaseId 0 and no attributes. courtType stays an empty string
        /// throughout and is passed to the service as such.
        /// </summary>
        private Benchmark.Core.Party GetParty(int id, int caseId, bool attorney, out string courtType, bool getParties = false)
        {
            courtType = string.Empty;
            int casePartyId = 0;
            List<TemplateObject> additionalAttributes = new List<TemplateObject>();
            if (caseId > 0 && getParties)
            {
                // Loads all parties of the case and picks the one whose PartyId matches; the
                // result is null when the party is not on the case.
                CourtCaseParty party = Application.DataAccess.GetDAL<ICase>().Execute<ICase, CourtCaseParties>(x => x.GetCaseParties(caseId)).FirstOrDefault(x => x.PartyId == id);
                if (party != null && party.ShowCasePartyAttributes)
                {
                    casePartyId = party.CasePartyId;
                    additionalAttributes = _service.GetCasePartyAdditionalAttributes(party.CasePartyId, courtType);
                }
            }
            Benchmark.Core.Party result = _service.LoadParty(id, attorney, true, courtType, "");
            result.CaseId = caseId;
            result.CasePartyId = casePartyId;
            result.AdditionalAttributes = additionalAttributes;
            return result;
        }

        /// <summary>
        /// The digest ties the id to the link that carried it; a mismatch returns null, an empty
        /// response.
        /// </summary>
        public ActionResult Index(int id, string digest, int caseID = 0, bool attorney = false)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
            {
                return null;
            }
            string courtType = string.Empty;
            Benchmark.Core.Party model = GetParty(id, caseID, attorney, out courtType, true);
            return View(model);
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult PartyAdditionalInformation(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
            {
                return null;
            }
            return PartyInfo(id);
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult PartyCard(int id)
        {
            return View(_service.LoadParty(id, true, false, "", ""));
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult PartyCases(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
            {
                return null;
            }
            return PartyInfo(id);
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult PartyCharges(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
            {
                return null;
            }
            return PartyInfo(id, "charge");
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult PartyEvents(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
            {
                return null;
            }
            return PartyInfo(id, "event");
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult PartyFees(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
            {
                return null;
            }
            return PartyInfo(id, "fee");
        }

        /// <summary>
        /// tab selects the section the service loads: empty for additional information and cases,
        /// or charge, event or fee. With no view name, PartialView uses the requested action's
        /// name, so each caller renders its own partial.
        /// </summary>
        private ActionResult PartyInfo(int id, string tab = "")
        {
            Benchmark.Core.Party model = _service.LoadParty(id, false, false, "", tab);
            return PartialView(model);
        }

        public ActionResult EmailSearch()
        {
            return PartialView();
        }

        /// <summary>
        /// Requires WebSendEmail. Each match is projected to a client shape: CreateDate becomes
        /// MM/dd/yyyy, with the slash replaced by the current culture's date separator, or an empty
        /// string when missing, and the three flags start false.
        /// </summary>
        [HttpPost]
        public JsonResult EmailAddresses(string term)
        {
            if (!Application.Current.User.CanAccess("WebSendEmail"))
            {
                return null;
            }

            return Json(_service.GetPartyEmailAddresses(term)
            .Select(x => new
            {
                EmailAddress = x.EmailAddress,
                EmailType = x.EmailType,
                Name = x.Name,
                CreateDate = x.CreateDate.HasValue ? x.CreateDate.Value.ToString("MM/dd/yyyy") : "",
                IsAttachment = false,
                IsTemplateLink = false,
                IsMarkedForAdding = false
            }));
        }
    }
}
