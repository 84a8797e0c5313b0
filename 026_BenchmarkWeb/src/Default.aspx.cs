/*
 * Serves the Default page by running HomeController's Index action in place. It builds route data
 * for Home/Index, sets status 200, gets the controller from DataAccess and executes it against the
 * current HTTP context.
 */
using System;
using System.Web;
using System.Web.Routing;
using BenchmarkWeb.Controllers;

namespace BenchmarkWeb
{
    public class _Default : System.Web.UI.Page
    {
        public void Page_Load(object sender, EventArgs e)
        {
            RouteData routeData = new RouteData();
            routeData.Values["controller"] = "Home";
            routeData.Values["action"] = "Index";
            Response.StatusCode = 200;

            HomeController controller = BenchmarkWeb.Application.DataAccess.GetController<HomeController>();
            RequestContext rc = new RequestContext(new HttpContextWrapper(Context), routeData);
            ((System.Web.Mvc.IController)controller).Execute(rc);
        }
    }
}
