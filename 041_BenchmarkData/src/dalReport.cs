/*
 * Fetches the web reports for one party by running Web_GetWebReportsForParty with @PartyId and
 * mapping the rows into a Reports collection; the explicit IDAL.Cache exposes the base cache.
 */
using Benchmark.Core;
using Benchmark.Core.Database;

namespace Benchmark.Data
{
	public class dalReport :
		baseDal ,
		IReport ,
		IdalReportDataService
	{
		#region Constructors
		public dalReport( ConnectionInfo connection, IUser user, ICache cache ):
			base( connection, user, cache )
		{
		}
		#endregion


        public Reports GetWebReportsForParty( int partyId )
        {
            Reports reports = new Reports();
            using( dalCommand c = this.NewCommand( "Web_GetWebReportsForParty" ) )
            {
                c.NewParameter.Int32Parameter( "@PartyId", partyId );
                using( System.Data.Common.DbDataReader reader = c.ExecuteReader() ) 
                {
                    // The empty Reports created above is replaced by the mapped result before the
                    // reader and command are disposed.
                    reports = Utl.ReaderToCoreObjectCollection<Reports, Report>( reader, true );
                }
            }
            return reports;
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
