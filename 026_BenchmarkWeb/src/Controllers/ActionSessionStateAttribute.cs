using System;
using System.Web.SessionState;

namespace BenchmarkWeb.Controllers
{
    /// <summary>
    /// The session-state behaviour of one action, in place of the controller's [SessionState]; read by
    /// SessionControllerFactory when the request names that action.
    /// </summary>
    [AttributeUsage(AttributeTargets.Method, AllowMultiple = false, Inherited = true)]
    public sealed class ActionSessionStateAttribute : Attribute
    {
        public ActionSessionStateAttribute(SessionStateBehavior behavior)
        {
            Behavior = behavior;
        }

        public SessionStateBehavior Behavior { get; private set; }
    }
}
