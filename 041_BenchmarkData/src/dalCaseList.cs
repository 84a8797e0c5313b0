/*
 * Reads the case lists that belong to one party through a single stored procedure and maps each
 * row to a CaseList.
 */
using Benchmark.Core;
using Benchmark.Core.Database;
using Database = Benchmark.Core.Database; // the files name the command type as Database.dalCommand

namespace Benchmark.Data
{
	public class dalCaseList : baseDal, ICaseList, IdalCaseListDataService
	{
		public dalCaseList(ConnectionInfo connection, IUser user, ICache cache)
			: base(connection, user, cache)
		{
		} 

        public CaseLists GetCaseLists(int partyId)
        {
            var rows = new CaseLists();

            // The procedure name constant is declared at the bottom of the class; C# constants are
            // usable anywhere in the class regardless of where they are declared.
            using (Database.dalCommand c = NewCommand(spUserCaseList))
            {
                c.NewParameter.Int32Parameter("@PartyId", partyId);

                using (System.Data.Common.DbDataReader r = c.ExecuteReader())
                {
                    rows = Utl.ReaderToCoreObjectCollection<CaseLists, CaseList>(r, true);
                }
            }

            return rows;
        }

        #region IDAL Implementation

		/// <summary>
		/// Explicit IDAL member that hands back the cache held by baseDal.
		/// </summary>
		ICache IDAL.Cache { get { return base.Cache; } }
        #endregion

        private const string spUserCaseList = "Web_CaseListsForUser";
    }
}
