using System;
using System.Collections.Generic;
using Benchmark.Core;
using Benchmark.Core.Enums;

namespace Benchmark.Data
{
    /// <summary>
    /// One flat row of Web_GetWebRightsForUser: a role, one of its parties and one of its rights (ids of 0 where
    /// the role has no party or no right). dalWebRole.GetRoles folds these rows into the WebRoles tree.
    /// </summary>
    [Serializable]
    public class WebRoleResult
    {
        public int WebRoleID { get; set; }
        public int RolePartyID { get; set; }
        public string RoleName { get; set; }
        public string RoleDescription { get; set; }
        public int WebRolePartyID { get; set; }
        public int PartyID { get; set; }
        public string PartyDisplayName { get; set; }
        public int WebRoleRightID { get; set; }
        public int WebRightID { get; set; }
        public WebPermission Permission { get; set; }
        public string RightName { get; set; }
        public string RightDescription { get; set; }
        public string RightCategory { get; set; }
    }

    /// <summary>
    /// The rows of Web_GetWebRightsForUser.
    /// </summary>
    [Serializable]
    public class WebRoleResults : List<WebRoleResult>
    {
        public WebRoleResults() : base() { }

        public WebRoleResults(IEnumerable<WebRoleResult> list) : base(list ?? new WebRoleResult[0]) { }
    }
}
