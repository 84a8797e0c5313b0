/*
 * Shows a judge's daily view and lets the page step one day at a time. Index renders today. Next
 * and Previous re-render the TodayView partial for the adjacent date and return it as JSON along
 * with that date. Events sends the user to the court docket for today's matching events.
 */
using System;
using System.Linq;
using System.Web.Mvc;
using Benchmark.Business;
using Benchmark.Core;
using BenchmarkWeb.Application;
using BenchmarkWeb.Helpers;
using BenchmarkWeb.Models.Result;
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Controllers
{
    [GlobalAuthorize]
    [JudgeTodayViewAuthorize]
    public class JudgeTodayViewController : Controller
    {
        private Benchmark.Business.CourtEvent _service;

        public JudgeTodayViewController(Benchmark.Business.CourtEvent courtEventService)
        {
            _service = courtEventService;
        }

        public ActionResult Index()
        {
            // Current day does not need to get connected cases.
            return View(Application.DataAccess.GetJudgeTodayService().GetJudgeTodayView(WebUser.ReviewCasesList, DateTime.Today));
        }


        public ActionResult Events()
        {
            var events = _service.GetCourtEvents(DateTime.Now, DateTime.Now, false);
            // Keeps events where the user is a judge and is the event's judge, or where the
            // event's judge name matches the user's default docket judge preference, ignoring
            // case. The ids are joined with commas, e.g. events 12 and 15 give "12,15".
            var eventIds = string.Join(",", events.Where(x => (Current.User.IsJudge && x.JudgeId == Current.User.PartyId) || string.Equals(x.Judge, WebUser.WebPreferences.DefaultCourtDocketJudge, StringComparison.CurrentCultureIgnoreCase)).Select(x => x.EventId));
            // The digest is computed from the same joined id string that is sent as cids, so both
            // must be built from one value.
            return RedirectToAction("Cases", "CourtDocket", new { cids = eventIds, fromEvent = true, digest = Helpers.Helpers.GetDigest(null, eventIds) });

        }

        public string Next(DateTime date)
        {
            return GetTodayView(+1, date);
        }

        public string Previous(DateTime date)
        {
            return GetTodayView(-1, date);
        }

        private string GetTodayView(int diff, DateTime date)
        {
            // diff is +1 from Next and -1 from Previous, so the date the page sends moves exactly
            // one day.
            var nextDate = date.AddDays(diff);
            var content = Helpers.Helpers.RenderPartialToString(@"TodayView", Application.DataAccess.GetJudgeTodayService().GetJudgeTodayView(WebUser.ReviewCasesList, nextDate), ControllerContext);
            // The returned date is the short date string in the current culture. The page can send
            // it back to step again.
            return (new TodayViewResult { content = content, date = nextDate.ToShortDateString() } as BaseItem).ToJson();
        }
    }
}
