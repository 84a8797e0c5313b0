using System;
using System.Linq;
using System.Reflection;
using System.Web.Mvc;
using System.Web.Routing;
using System.Web.SessionState;
using BenchmarkWeb.Controllers;

namespace BenchmarkWeb.Helpers
{
    /// <summary>
    /// The site's controller factory: controllers come from the dependency resolver as usual, and an action marked
    /// [ActionSessionState] gets that session behaviour instead of the controller's [SessionState].
    /// </summary>
    public class SessionControllerFactory : DefaultControllerFactory
    {
        protected override SessionStateBehavior GetControllerSessionBehavior(RequestContext requestContext, Type controllerType)
        {
            if (controllerType != null && requestContext != null)
            {
                var behavior = GetActionSessionBehavior(controllerType, requestContext.RouteData.Values["action"] as string);
                if (behavior.HasValue)
                {
                    return behavior.Value;
                }
            }
            return base.GetControllerSessionBehavior(requestContext, controllerType);
        }

        /// <summary>
        /// The behaviour of the public action methods of that name (by [ActionName] or method name) that carry
        /// [ActionSessionState]; the most permissive one when overloads differ; null when none does.
        /// </summary>
        public static SessionStateBehavior? GetActionSessionBehavior(Type controllerType, string actionName)
        {
            if (string.IsNullOrEmpty(actionName))
            {
                return null;
            }

            var behaviors = controllerType.GetMethods(BindingFlags.Public | BindingFlags.Instance)
                .Where(m => string.Equals(ActionNameOf(m), actionName, StringComparison.OrdinalIgnoreCase))
                .Select(m => m.GetCustomAttribute<ActionSessionStateAttribute>(true))
                .Where(a => a != null)
                .Select(a => a.Behavior)
                .ToList();

            if (behaviors.Count == 0)
            {
                return null;
            }
            if (behaviors.Contains(SessionStateBehavior.Required))
            {
                return SessionStateBehavior.Required;
            }
            if (behaviors.Contains(SessionStateBehavior.Default))
            {
                return SessionStateBehavior.Default;
            }
            return behaviors.First();
        }

        private static string ActionNameOf(MethodInfo method)
        {
            var name = method.GetCustomAttribute<ActionNameAttribute>(true);
            return name != null ? name.Name : method.Name;
        }
    }
}
