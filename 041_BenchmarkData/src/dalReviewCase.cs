/*
 * Reads and writes a party's review cases. GetForParty runs a procedure and maps its rows into a
 * ReviewCases collection. InsertOrUpdate either forwards the call to a remote data service client
 * or runs the insert-or-update procedure directly, choosing between them through
 * DataServiceSettings on every call. Both paths return an int from their backend.
 */
using System.Data;
using Benchmark.Core;
using Benchmark.Core.Database;

namespace Benchmark.Data
{
	public class dalReviewCase :
		baseDal ,
		IReviewCase ,
		IdalReviewCaseDataService
	{
		#region Constructors
		public dalReviewCase( ConnectionInfo connection, IUser user, ICache cache ):
			base( connection, user, cache )
		{
		}
		#endregion

		#region Core Stored Procedures

		private const string spInsertUpdate = "Web_InsertOrUpdateReviewCaseForParty";
        private const string spGetForParty = "Web_GetReviewCasesForParty";

        #endregion


        /// <summary>
        /// The empty ReviewCases is replaced by the mapped collection before the reader and command
        /// are disposed.
        /// </summary>
        public ReviewCases GetForParty( int partyid )
        {
            ReviewCases reviewCases = new ReviewCases();
            using( dalCommand c = this.NewCommand( spGetForParty ) )
            {
                c.NewParameter.Int32Parameter( "@PartyId", partyid );
                using( System.Data.Common.DbDataReader reader = c.ExecuteReader() )
                {
                    reviewCases = Utl.ReaderToCoreObjectCollection<ReviewCases, ReviewCase>( reader, true );
                }
            }
            return reviewCases;
       }




        [System.DataService]
        public int InsertOrUpdate( int partyid, int caseid, int reviewState)
        {

            // The setting is checked on every call, so a change takes effect on the next write;
            // when it is true the database is not touched and the client's result is returned
            // unchanged.
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {

                // A new client is built on each call from the service URL and the current _user.
                BenchmarkDataServiceClass client = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return client.InsertOrUpdate(partyid, caseid, reviewState);
            }
            //else use Database


            using( dalCommand c = this.NewCommand( spInsertUpdate ) )
            {
                c.NewParameter.Int32Parameter( "@PartyId", partyid );
                c.NewParameter.Int32Parameter( "@CaseId", caseid );
                c.NewParameter.Int32Parameter("@ReviewState", reviewState);

                // Returns the value of the command's ExecuteNonQuery.
                return c.ExecuteNonQuery();
            }
        }


		#region IDAL Members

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
