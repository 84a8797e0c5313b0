/*
 * Serves partial views of audit details for court events, case events, packages and in-court
 * documents. Each action takes an id or an id string from the request and asks one of the injected
 * business services for the matching records. It passes the result straight to a partial view
 * without reshaping it. Access goes through the two authorization attributes on the class.
 */
using System.Web.Mvc;
using Benchmark.Business;
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Controllers
{
    [GlobalAuthorize]
    [AuditAuthorize]
    public class AuditController : Controller
    {
        private AuditInfo _service;
        private CourtEvent _courtEventService;
        private InCourt _inCourtService;
        private Package _packageService;

        public AuditController(AuditInfo service, CourtEvent courtEventService, InCourt inCourtService, Package packageService)
        {
            _service = service;
            _courtEventService = courtEventService;
            _inCourtService = inCourtService;
            _packageService = packageService;
        }

        public PartialViewResult AuditForEvent(string eventIds)
        {
            var info = _courtEventService.GetCourtEvents(eventIds, true);
            return PartialView(info);
        }

        public PartialViewResult AuditForCaseEvent(int eventId)
        {
            // The single event id becomes a one-element string array because GetCasesForEvent
            // takes a collection of event ids.
            var infos = _courtEventService.GetCasesForEvent(new[] {eventId.ToString()});
            return PartialView(infos);
        }
		
	    public PartialViewResult AuditForCaseEvents(string eventIds)
        {
            // Passes an empty event-id array and sends the caller's string through the caseEventId
            // named argument instead. The result is rendered with the same AuditForCaseEvent view.
            var infos = _courtEventService.GetCasesForEvent(new string[] { },caseEventId:eventIds);
            return PartialView("AuditForCaseEvent", infos);
        }

        public PartialViewResult AuditForPackage(int packageId)
        {
            var info = _packageService.GetPackageCaseDocketByID(packageId);
            return PartialView("AuditForPackageCaseDocket", info);
        }

        public PartialViewResult AuditForInCourt(int incourtId)
        {
            var info = _inCourtService.GetInCourtDocumentByID(incourtId);
            return PartialView("AuditForInCourt", info);
        }
    }
}
