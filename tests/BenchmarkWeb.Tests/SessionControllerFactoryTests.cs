/*
 * Checks how SessionControllerFactory reads per-action session behaviour. A marked action gives
 * its own behaviour, and an unmarked action gives null, which leaves the controller's behaviour in
 * force.
 */
using System.Web.SessionState;
using BenchmarkWeb.Controllers;
using BenchmarkWeb.Helpers;
using Xunit;

namespace BenchmarkWeb.Tests
{
    public class SessionControllerFactoryTests
    {
        /// <summary>
        /// The action name is passed in lower case, so the lookup must ignore case.
        /// </summary>
        [Fact]
        public void An_action_marked_ActionSessionState_gets_that_behaviour()
        {
            // CourtCaseController is [SessionState(ReadOnly)]; its CaseSearch writes the session.
            Assert.Equal(SessionStateBehavior.Default,
                SessionControllerFactory.GetActionSessionBehavior(typeof(CourtCaseController), "casesearch"));
        }

        [Fact]
        public void An_unmarked_action_keeps_the_controller_behaviour()
        {
            // Null, not a behaviour value, means the action sets no override.
            Assert.Null(SessionControllerFactory.GetActionSessionBehavior(typeof(CurrentUserController), "ChangePassword"));
        }
    }
}
