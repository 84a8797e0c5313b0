using Benchmark.Core;
using Benchmark.Core.Database;
using Database = Benchmark.Core.Database; // the files name the command type as Database.dalCommand

namespace Benchmark.Data
{
	/// <summary>
	/// Data Access Logic for county branches
	/// </summary>
	public class dalCountyBranch : baseDal, ICountyBranch, IdalCountyBranchDataService
	{
		public dalCountyBranch(ConnectionInfo connection, IUser user, ICache cache)
			: base(connection, user, cache)
		{ }

		/// <summary>
		/// Retrieves a list of all county branches
		/// </summary>
		public CountyBranches GetCountyBranches()
		{
			var rows = new CountyBranches();

			// The procedure name goes through NewSqlCommand, not NewCommand, so it is run as
			// command text, not as a stored procedure call.
			using (Database.dalCommand c = NewSqlCommand(spCountyBranches))
			{
				using (System.Data.Common.DbDataReader r = c.ExecuteReader())
				{
					rows = Utl.ReaderToCoreObjectCollection<CountyBranches, CountyBranch>(r, true);
				}
			}

			return rows;
		}


		#region IDAL Implementation

		ICache IDAL.Cache { get { return base.Cache; } }
		#endregion

		#region Stored Procedures

		private const string spCountyBranches = "Web_CountyBranches";
		#endregion

	}
}
