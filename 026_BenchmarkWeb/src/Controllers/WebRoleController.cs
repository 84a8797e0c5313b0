/*
 * Manages web roles, their rights and their member parties through POST actions that require an
 * anti-forgery token and pass the work to the WebRole service. AddWebRole returns JSON holding
 * three rendered partials for the new role, and AddWebRoleParty returns the partial for one new
 * member row.
 */
using System.Web.Mvc;
using BenchmarkWeb.Helpers;
using BenchmarkWeb.Models;
using BenchmarkWeb.Security;
using Benchmark.Business;
using Benchmark.Core;
using Benchmark.Core.Enums;

namespace BenchmarkWeb.Controllers
{
    [WebRoleAuthorize]
    public class WebRoleController : Controller
    {
        private Benchmark.Business.WebRole _webRoleService;

        public WebRoleController(Benchmark.Business.WebRole webRoleService)
        {
            _webRoleService = webRoleService;
        }

        [AcceptVerbs(HttpVerbs.Post)]
        [ValidateAntiForgeryToken]
        public void AssignWebRight(WebPermission permission, int webroleid, int webrightid)
        {
            _webRoleService.AssignWebRight(permission, webroleid, webrightid);
        }

        [AcceptVerbs(HttpVerbs.Post)]
        [ValidateAntiForgeryToken]
        public void RemoveWebRole(int webroleid)
        {
            _webRoleService.DeleteWebRole(webroleid);
        }

        [AcceptVerbs(HttpVerbs.Post)]
        [ValidateAntiForgeryToken]
        public string AddWebRole(string name)
        {
            // The new role's model is rendered into three partials, a party table, a right table
            // and a role item. They are packed into one object and serialized with ToJson.
            var model = _webRoleService.AddWebRole(name);
            var result = new WebRoleResult
            {
                party = Helpers.Helpers.RenderPartialToString(Helpers.Helpers.GetHtmlHelper(this), "~/Views/Home/Settings/Roles/WebRolePartyTable.ascx", model),
                right = Helpers.Helpers.RenderPartialToString(Helpers.Helpers.GetHtmlHelper(this), "~/Views/Home/Settings/Roles/WebRoleRightTable.ascx", model),
                role = Helpers.Helpers.RenderPartialToString(Helpers.Helpers.GetHtmlHelper(this), "~/Views/Home/Settings/Roles/WebRoleItem.ascx", model)
            };

            return result.ToJson();
        }

        [AcceptVerbs(HttpVerbs.Post)]
        [ValidateAntiForgeryToken]
        public PartialViewResult AddWebRoleParty(int partyid, int webroleid, string displayname)
        {
            // The service takes webroleid before partyid, the reverse of this action's parameter
            // order.
            var model = _webRoleService.AddWebRoleParty(webroleid, partyid, displayname);
            return PartialView("~/Views/Home/Settings/Roles/WebRolePartyItem.ascx", model);
        }

        [AcceptVerbs(HttpVerbs.Post)]
        [ValidateAntiForgeryToken]
        public void RemoveWebRoleParty(int webrolepartyid)
        {
            _webRoleService.DeleteWebRoleParty(webrolepartyid);
        }
    }
}
