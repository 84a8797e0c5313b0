/*
 * Renders a partial view into a string. It points the controller's view data at the given model,
 * finds the view through the registered view engines, and renders it into an in-memory writer.
 */
using System.Web.Mvc;
using System.IO;

namespace BenchmarkWeb.Extensions
{
  public static class ControllerExtensions
  {
    public static string PartialViewToString(this Controller controller, string viewName, object model)
    {
      // A null or empty view name falls back to the current route's "action" value, so the view
      // must be named after the action.
      if (string.IsNullOrEmpty(viewName))
        viewName = controller.ControllerContext.RouteData.GetRequiredString("action");

      controller.ViewData.Model = model;

      using (var writer = new StringWriter())
      {
        var viewresult = ViewEngines.Engines.FindPartialView(controller.ControllerContext, viewName);
        var viewcontext = new ViewContext(controller.ControllerContext, viewresult.View, controller.ViewData, controller.TempData, writer);

        viewresult.View.Render(viewcontext, writer);

        return writer.GetStringBuilder().ToString();
      }
    }
  }
}
