/*
 * Lets the current user unsubscribe from a case and shows the subscription list page, delegating
 * to the CaseSubscriptionList service.
 */
using System.Web.Mvc;
using BenchmarkWeb.Security;
using Benchmark.Business;

namespace BenchmarkWeb.Controllers
{
    [CaseSubscriptionListAuthorize]
    public class CaseSubscriptionListController : Controller
    {
        private CaseSubscriptionList _caseSubscriptionListService;

        public CaseSubscriptionListController(CaseSubscriptionList caseSubscriptionListService)
        {
            _caseSubscriptionListService = caseSubscriptionListService;
        }

        public void CaseUnsubscribeList(int caseId)
        {
            _caseSubscriptionListService.UnsubscribeForCurrentUser(caseId);
            // The list kept on the web user is set to null after unsubscribing.
            Application.WebUser.CaseUnsubscribeList = null;
        }

        public ActionResult Index()
        {
            return View();
        }
    }
}
