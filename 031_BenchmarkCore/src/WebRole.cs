/*
 * Bundles a role's own fields with its member parties and its granted rights, so one serialized
 * object carries the whole role; both lists stay null unless set.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// One web role with its parties and rights.
	/// </summary>
	[Serializable]
	[DataContract]
	public class WebRole : Benchmark.Core.BaseItem<WebRole>
	{
		[DataMember] public int WebRoleID { get; set; }
		[DataMember] public int PartyID { get; set; }
		[DataMember] public string RoleName { get; set; }
		[DataMember] public string RoleDescription { get; set; }
		[DataMember] public WebRoleParties Parties { get; set; }
		[DataMember] public WebRoleRights RoleRights { get; set; }
	}
}
