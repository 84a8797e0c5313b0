/*
 * Contract for managing web links. Add returns an int, edit and remove return a bool, and
 * GetWebLinks takes no filter.
 */
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface ILink : IDAL
	{
		int AddWebLink(int partyId, string linkGroup, string linkName, string linkUrl, string linkDescription);
		bool EditWebLink(int linkId, string linkGroup, string linkName, string linkURL, string linkDescription, int modifyByUserId);
		WebLinks GetWebLinks();
		bool RemoveWebLink(int linkId);
	}
}
