/*
 * Manages web roles, their member parties and their rights through stored procedures, and rebuilds
 * a nested role model from one flat result set. GetWebRightsForUser reads rows that each carry
 * role, right and party columns, then GetRoles groups them by role ID and hands each group to
 * GetRoleRights and GetRoleParties, which group again by their own IDs and drop ID 0. The add
 * methods return the procedure's scalar as an int; the delete and assign methods return nothing.
 * Several methods take a current party ID next to the target ID and forward both.
 */
using System.Data;
using System.Data.Common;
using System.Linq;
using Benchmark.Core;
using Benchmark.Core.Database;
using Benchmark.Core.Enums;

namespace Benchmark.Data
{
    public class dalWebRole : baseDal, IWebRole
    {
        public dalWebRole(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache)
        {
        }

        public bool GetPermission(string rightName, int partyID)
        {
            using (var cmd = NewCommand("Web_GetWebPermission"))
            {
                cmd.NewParameter.StringParameter("@RightName", rightName);
                cmd.NewParameter.Int32Parameter("@PartyID", partyID);
                // The command helper turns the procedure's scalar into a bool, which is returned
                // as is.
                return cmd.ExecuteScalarBool();
            }
        }

        public void DeleteWebRole(int webRoleID, int partyID)
        {
            using (var cmd = NewCommand("Web_DeleteWebRole"))
            {
                cmd.NewParameter.Int32Parameter("@WebRoleID", webRoleID);
                cmd.NewParameter.Int32Parameter("@PartyID", partyID);
                cmd.ExecuteNonQuery();
            }
        }

        public void DeleteWebRoleParty(int webRolePartyID, int currentPartyID)
        {
            using (var cmd = NewCommand("Web_DeleteWebRoleParty"))
            {
                cmd.NewParameter.Int32Parameter("@WebRolePartyID", webRolePartyID);
                cmd.NewParameter.Int32Parameter("@CurrentPartyID", currentPartyID);
                cmd.ExecuteNonQuery();
            }
        }

        public int AddWebRole(string roleName, int partyID)
        {
            using (var cmd = NewCommand("Web_AddWebRole"))
            {
                cmd.NewParameter.StringParameter("@RoleName", roleName);
                cmd.NewParameter.Int32Parameter("@PartyID", partyID);
                return cmd.ExecuteScalarInt();
            }
        }

        public int AddWebRoleParty(int webRoleID, int partyID, int currentPartyID)
        {
            using (var cmd = NewCommand("Web_AddWebRoleParty"))
            {
                cmd.NewParameter.Int32Parameter("@WebRoleID", webRoleID);
                cmd.NewParameter.Int32Parameter("@PartyID", partyID);
                cmd.NewParameter.Int32Parameter("@CurrentPartyID", currentPartyID);
                return cmd.ExecuteScalarInt();
            }
        }

        public WebRoles GetWebRightsForUser(int partyID)
        {
            var results = new WebRoleResults();
            using (var cmd = NewCommand("Web_GetWebRightsForUser"))
            {
                cmd.NewParameter.Int32Parameter("@PartyID", partyID);
                using (var rs = cmd.ExecuteReader())
                {
                    results = Utl.ReaderToCoreObjectCollection<WebRoleResults, WebRoleResult>(rs, true);
                }
            }

            // Rows are flat, so one role appears once per right or party row; GetRoles folds them
            // back into one WebRole per role ID.
            return GetRoles(results);
        }

        private WebRoles GetRoles(WebRoleResults result)
        {
            // Role-level fields come from the first row of each group, so if a role's rows
            // disagree on name or description, the first row read wins; PartyID is taken from the
            // RolePartyID column.
            return new WebRoles(
                from result1 in result
                group result1 by result1.WebRoleID
                into role
                select new WebRole()
                {
                    WebRoleID = role.Key,
                    PartyID = role.First().RolePartyID,
                    RoleDescription = role.First().RoleDescription,
                    RoleName = role.First().RoleName,
                    Parties = GetRoleParties(role),
                    RoleRights = GetRoleRights(role)
                });
        }

        private WebRoleRights GetRoleRights(IGrouping<int, WebRoleResult> role)
        {
            return new WebRoleRights(
                from re in role.GroupBy(x => x.WebRoleRightID).Where(x => x.Key != 0)
                select new WebRoleRight()
                {
                    WebRoleRightID = re.Key,
                    WebRightID = re.First().WebRightID,
                    WebRoleID = re.First().WebRoleID,
                    Permission = re.First().Permission,
                    Right = new WebRight()
                    { WebRightID = re.First().WebRightID, RightCategory = re.First().RightCategory, RightDescription = re.First().RightDescription, RightName = re.First().RightName }
                }
            );
        }

        private WebRoleParties GetRoleParties(IGrouping<int, WebRoleResult> role)
        {
            return new WebRoleParties(
                from re in role.GroupBy(y => y.WebRolePartyID).Where(x => x.Key != 0)
                select new WebRoleParty()
                {
                    WebRolePartyID = re.Key,
                    PartyID = re.First().PartyID,
                    PartyDisplayName = re.First().PartyDisplayName,
                    WebRoleID = re.First().WebRoleID
                }
            );
        }

        public WebRights GetWebRights()
        {
            var results = new WebRights();
            using (var cmd = NewCommand("Web_GetWebRights"))
            {
                using (var rs = cmd.ExecuteReader())
                {
                results = Utl.ReaderToCoreObjectCollection<WebRights, WebRight>(rs, true);
                }
            }
            return results;
        }

        public void AssignWebRight(WebPermission permission, int webroleid, int webrightid, int partyid)
        {
            using (var cmd = NewCommand("Web_AssignWebRightToRole"))
            {
                // The enum is sent as its value cast to int, so renumbering WebPermission members
                // changes what the procedure receives.
                cmd.NewParameter.Int32Parameter("@Permission", (int) permission);
                cmd.NewParameter.Int32Parameter("@PartyID", partyid);
                cmd.NewParameter.Int32Parameter("@WebRoleID", webroleid);
                cmd.NewParameter.Int32Parameter("@WebRightID", webrightid);
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Sends no parameters and maps each returned row into a WebRoleParty item.
        /// </summary>
        public WebRoleParties GetPartys()
        {
            var results = new WebRoleParties();
            using (var cmd = NewCommand("Web_GetPartyIdsAndNames"))
            {
                using (var rs = cmd.ExecuteReader())
                {
                    results = Utl.ReaderToCoreObjectCollection<WebRoleParties, WebRoleParty>(rs, true);
                }
            }
            return results;
        }
    }
}
