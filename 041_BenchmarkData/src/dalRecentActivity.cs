/*
 * Reads recent-activity data: a pending-document count from a scalar procedure, and document
 * collections from the base class's generic Get, which takes a procedure name, the collection and
 * item types, and a parameter object. Each call opens its own command, and no state is kept beyond
 * the base class's connection, user and cache.
 */
using Benchmark.Core;
using Benchmark.Core.Database;

namespace Benchmark.Data
{
	/// <summary>
	/// RecentActivity contains the data access methods 
    /// required for retrieving a RecentActivity instance(s)
	/// </summary>
	public class dalRecentActivity:
		baseDal ,
		IRecentActivity ,
		IdalRecentActivityDataService
	{
		#region Constructors
		public dalRecentActivity( ConnectionInfo connection, IUser user, ICache cache ):
			base( connection, user, cache )
		{
		}
		#endregion

		#region Core Stored Procedures

		private const string spPendingCount = "Web_GetPendingDocumentCount";
		private const string spPendingDocuments = "Web_GetPendingDocuments";

        #endregion

        #region IRecentActivity methods

        public int GetPendingCount( int userId )
        {
            int count = 0;
            using ( dalCommand command = this.NewCommand( spPendingCount ) )
            {
                // The count starts at 0 and is replaced by the procedure's scalar result.
                count = command.ExecuteScalarInt();
            }
            return count;
        }

        public RecentActivityDocuments GetRecentActivityDocuments( int partyId )
        {
            // Sends the requested partyId together with the current user's PartyId as an ac<int,
            // int> pair.
            return this.Get<RecentActivityDocuments, RecentActivityDocument>("Web_GetDocumentCountRecentActivity", new ac<int, int>(partyId, User.PartyId));
        }

        public PendingDocuments GetPendingDocuments( int userId )
        {
            return this.Get<PendingDocuments, PendingDocument>(spPendingDocuments, null);
        }


		#endregion

		#region IDAL Members

		/// <summary>
		/// Explicit IDAL implementation forwarding to the base class's Cache.
		/// </summary>
		ICache IDAL.Cache
		{
			get
			{
				return base.Cache;
			}
		}
		#endregion
	}
}
