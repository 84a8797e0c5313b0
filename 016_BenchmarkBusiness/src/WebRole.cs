/*
 * Business-layer wrapper for web roles, role memberships and rights. Each call is passed to the
 * repository collection through BaseBussinessHelper.Execute. Every call except GetWebRights and
 * GetPartys also passes the signed-in user's PartyId.
 */
using System.Collections.Generic;
using Benchmark.Core;
using Benchmark.Core.Enums;

namespace Benchmark.Business
{
    public class WebRole : BaseBusiness
    {
        /// <summary>
        /// Repository set handed to BaseBussinessHelper.Execute on every call.
        /// </summary>
        IEnumerable<IWebRole> _webRoleRepository;

        public WebRole(ConnectionInfo connection, IUser user, IEnumerable<IWebRole> repository, IEnumerable<ILog> log, ISetting settings, ICache cache)
            : base(connection, user, log, settings, cache)
        {
            _webRoleRepository = repository;
        }
        public bool GetPermission(string rightName)
        {
            // Checks the named right for the signed-in user's party only.
            return BaseBussinessHelper.Execute(_webRoleRepository, x => x.GetPermission(rightName, User.PartyId));
        }
        public void AssignWebRight(WebPermission permission, int webroleid, int webrightid)
        {
            BaseBussinessHelper.Execute(_webRoleRepository, x => x.AssignWebRight(permission, webroleid, webrightid, User.PartyId));
        }

        public void DeleteWebRoleParty(int webRolePartyID)
        {
            BaseBussinessHelper.Execute(_webRoleRepository, x => x.DeleteWebRoleParty(webRolePartyID, User.PartyId));
        }

        public Benchmark.Core.WebRole AddWebRole(string roleName)
        {
            // Only the new ID comes from the repository. The other fields are filled locally, and
            // the parties and rights collections start empty.
            var newWebRole = new Benchmark.Core.WebRole();

            // PartyID is set from the signed-in user, the same party passed to the repository
            // call.
            newWebRole.WebRoleID = BaseBussinessHelper.Execute(_webRoleRepository, x => x.AddWebRole(roleName, User.PartyId));
            newWebRole.RoleName = roleName;
            newWebRole.PartyID = this.User.PartyId;
            newWebRole.Parties = new WebRoleParties();
            newWebRole.RoleRights = new WebRoleRights();

            return newWebRole;
        }

        public WebRoleParty AddWebRoleParty(int webRoleID, int partyID, string displayName)
        {
            var newWebRoleParty = new WebRoleParty();

            // The display name is not sent to the repository; it is only copied onto the returned
            // object.
            newWebRoleParty.WebRolePartyID = BaseBussinessHelper.Execute(_webRoleRepository, x => x.AddWebRoleParty(webRoleID, partyID, User.PartyId));
            newWebRoleParty.WebRoleID = webRoleID;
            newWebRoleParty.PartyID = partyID;
            newWebRoleParty.PartyDisplayName = displayName;

            return newWebRoleParty;
        }

        public void DeleteWebRole(int webRoleID)
        {
            BaseBussinessHelper.Execute(_webRoleRepository, x => x.DeleteWebRole(webRoleID, User.PartyId));
        }
        /// <summary>
        /// Gets all roles for current user
        /// </summary>
        public WebRoles GetWebRightsForUser()
        {
            // The lookup is keyed by the signed-in user's party, with no other filter passed.
            return BaseBussinessHelper.Execute(_webRoleRepository, x => x.GetWebRightsForUser(User.PartyId));
        }
        public WebRights GetWebRights()
        {
            return BaseBussinessHelper.Execute(_webRoleRepository, x => x.GetWebRights());
        }
        //Get Party info for Web Security Maintenance page
        public WebRoleParties GetPartys()
        {
            return BaseBussinessHelper.Execute(_webRoleRepository, x => x.GetPartys());
        }
    }
}
