/*
 * Reads and writes per-user data for a web front end: permission checks, lookup lists, user and
 * party records, stored preferences, email addresses, password changes and a court type
 * application tree. Most methods get a command by name from the base class, bind typed parameters,
 * run it, and map the reader or scalar into core entity collections through Utl, disposing the
 * reader and command before returning. Methods marked DataService first ask DataServiceSettings
 * whether the remote data service is in use; if so, they forward the call to it and never touch
 * the database. The preference savers read the current value through the matching getter, and an
 * empty read makes them INSERT instead of UPDATE. The grouped permission lists and the application
 * tree are built in memory from flat rows.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.Common;
using System.Data.SqlClient;

using Benchmark.Core;
using Benchmark.Core.Database;
// using Benchmark.Core.Messages; (declared nowhere in the suite)
using Benchmark.Core.Entities;

using Dapper;
// using Benchmark.Core.Utility; (declared nowhere in the suite)
// using Benchmark.Core.Utility.FrameWorks; (declared nowhere in the suite)

namespace Benchmark.Data
{
	/// <summary>
	/// Data access for users and their preferences. Each write marked DataService builds a new
	/// BenchmarkDataServiceClass on every call, from the configured URL and the inherited _user.
	/// </summary>
	public class dalUser : baseDal, IUserRepository, IDAL, IdalUserDataService
	{
		/// <summary>
		/// Command names passed to NewCommand; a few methods pass a literal name instead of one of
		/// these.
		/// </summary>
		const string spDefaultDocketCodes = "Web_GetDefaultDocketCodesForParty";
		const string spGetUserById = "Web_GetUserByID";
		const string spGetUserByUserCode = "Web_GetUserByUserCode";
		const string spGetUserByUserLogin = "Web_GetUserByUserName";
		const string spGetWebPreferenceForParty = "Web_GetWebPreferenceForParty";
		const string spHasRightAccess = "Web_HasRightAccess";
		const string spOnlyHasRightAccess = "Web_OnlyHasRightAccess";
		const string spPreferences = "Web_GetWebPreferences";
		const string spRecentCases = "Web_RecentCases";
		const string spSaveUpdateWebPreferenceForParty = "Web_SaveUpdateWebPreferenceForParty";
		const string spUserCaseTypes = "Web_UserCaseTypes";
		const string spUserCourtTypes = "Web_UserCourtTypes";
		const string spUserStatutes = "Web_UserStatutes";
		const string spSaveEmails = "Web_SaveEmails";
		const string spGetEmailAddressForUser = "Web_GetEmailAddressForUser";
		const string spGetAddressTypes = "Web_GetAddressTypes";
		const string spGetStates = "Web_GetStates";
		const string spGetLoanTypes = "Web_GetLoanTypes";
		const string spGetAttorneysForLawFirm = "Web_GetAttorneysForLawFirm";
		const string spGetPartiesByName = "Web_GetPartiesByName";
		const string spGetPropertyTypes = "Web_GetPropertyTypes";
		const string spGetSubdivisions = "Web_GetSubdivisions";
		const string spGetCaseStatus = "Web_GetCaseStatus";
		const string spGetBreachStatements = "Web_GetBreachStatements";
		const string spGetCountries = "Web_GetCountries";
		const string spChangePassword = "Web_ChangePassword";
		const string spGetLawFirms = "Web_GetLawFirms";
		const string spGetCounties = "Web_GetCounties";
		const string spGetEscrowBalanceForParty = "Web_GetEscrowBalanceForParty";
		const string spGetPartyByEmail = "Web_GetPartyByEmail";
		const string spGetPartyByUsername = "Web_GetPartyByUsername";

		/// <summary>
		/// Only hands the connection, user and cache to baseDal, whose NewCommand, NewSqlCommand
		/// and Cache are used throughout.
		/// </summary>
		public dalUser(ConnectionInfo connection, IUser user, ICache cache)
			: base(connection, user, cache)
		{

		}
		/// <summary>
		/// Collapses flat rows into one header per ID. Rows are grouped by ID, and the first row of
		/// each group becomes the header. The group's rows become its Items only when itemspred
		/// holds for that first row; otherwise create receives null. Example: rows with IDs 1, 1,
		/// 2, where the first ID 1 row has item id 5 and the ID 2 row has 0, give two headers. The
		/// first holds both ID 1 rows, itself included; the second gets create(null).
		/// </summary>
		private static R Group<R, T>(R items, Func<IEnumerable<T>, R> create, Func<T, bool> itemspred)
			where R : BaseItemCollection<T>
			where T : ISearchGroup<R>
		{
			var groups =
				items.GroupBy(x => x.ID).Select(x =>
				   {
					   // Only the first row is tested and kept as the header, so fields that
					   // differ in later rows of the same ID survive only inside Items.
					   var first = x.First();
					   first.Items = create(itemspred(first) ? x : null);
					   return first;
				   }
			   );
			// The outer collection holds one header per distinct ID, in the order each ID first
			// appears in items.
			return create(groups);
		}
		/// <summary>
		/// Divison Groups that the user has permissions for
		/// </summary>
		public DivisionGroups GetDivisionGroups(int partyId)
		{
			// A division group gets child items only when its first row has a positive
			// DivisionGroupItemID; zero or a negative value leaves Items built from null.
			return Group<DivisionGroups, DivisionGroup>(
				Get<DivisionGroups, DivisionGroup>("Web_UserDivisionGroups", new { PartyId = partyId }),
				x => new DivisionGroups(x),
				x => x.DivisionGroupItemID > 0);

		}
		public CourtTypeGroups GetCourtTypeGroups(int partyId)
		{
			// Same grouping as division groups, keyed on a positive CourtTypeGroupItemID.
			return Group<CourtTypeGroups, CourtTypeGroup>(
				   Get<CourtTypeGroups, CourtTypeGroup>("Web_UserCourtTypeGroups", new { PartyId = partyId }),
				   x => new CourtTypeGroups(x),
				   x => x.CourtTypeGroupItemID > 0);
		}
		public CaseTypeGroups GetCaseTypeGroups(int partyId)
		{
			// Same grouping again, keyed on a positive CaseTypeGroupItemID.
			return Group<CaseTypeGroups, CaseTypeGroup>(
					Get<CaseTypeGroups, CaseTypeGroup>("Web_UserCaseTypeGroups", new { PartyId = partyId }),
					x => new CaseTypeGroups(x),
					x => x.CaseTypeGroupItemID > 0);
		}

		public Lookups GetAnnotationPresets()
		{
			// Passing null to Get runs the command with no parameters.
			return Get<Lookups, Lookup>("Web_GetAnnotationPresets", null);
		}
		public Lookups GetCounties()
		{
			// The reader is mapped while still open. Returning from inside both using blocks
			// disposes the reader and then the command after the collection is built.
			using (var cmd = base.NewCommand(spGetCounties))
			{
				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObjectCollection<Lookups, Lookup>(reader, true);
				}
			}
		}
		public CourtStaffs GetLawFirms()
		{
			// Law firms come back as CourtStaffs, the same collection type that
			// GetAttorneysForLawFirm returns.
			using (var dc = base.NewCommand(spGetLawFirms))
			{
				using (var reader = dc.ExecuteReader())
				{
					return Utl.ReaderToCoreObjectCollection<CourtStaffs, CourtStaff>(reader, true);
				}
			}
		}
		/// <summary>
		/// Get states.
		/// </summary>
		public Lookups GetStates()
		{
			using (var cmd = base.NewCommand(spGetStates))
			{
				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObjectCollection<Lookups, Lookup>(reader, true);
				}
			}
		}

		/// <summary>
		/// Get a collection of countries.
		/// </summary>
		public Lookups GetCountries()
		{
			using (var cmd = base.NewCommand(spGetCountries))
			{
				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObjectCollection<Lookups, Lookup>(reader, true);
				}
			}
		}
		/// <summary>
		/// Get address types.
		/// </summary>
		public Lookups GetAddressTypes()
		{
			using (var cmd = base.NewCommand(spGetAddressTypes))
			{
				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObjectCollection<Lookups, Lookup>(reader, true);
				}
			}
		}
		/// <summary>
		/// Check if a user can access a specific module.
		/// </summary>
		/// <param name="partyId">The logged in user.</param>
		/// <param name="rightName">The right to check.</param>
		/// <returns>True if access is allowed; false otherwise.</returns>
		public bool CanAccess(int partyId, string rightName)
		{
			// The answer is the command's single scalar, read through ExecuteScalarBool; partyId
			// and rightName are its only inputs.
			using (var cmd = base.NewCommand(spHasRightAccess))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				cmd.NewParameter.StringParameter("@RightName", rightName);

				return cmd.ExecuteScalarBool();
			}
		}
		public bool OnlyCanAccess(int partyId, string rightName)
		{
			// Binds the same two parameters as CanAccess, so any difference between the two checks
			// lies entirely in the command that runs.
			using (var cmd = base.NewCommand(spOnlyHasRightAccess))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				cmd.NewParameter.StringParameter("@RightName", rightName);

				return cmd.ExecuteScalarBool();
			}
		}
		/// <summary>
		/// Get the case types which the specified user
		/// has access to.
		/// </summary>
		/// <param name="partyId">The logged in user.</param>
		/// <returns>Collection.</returns>
		public CourtCaseTypes CaseTypes(int partyId)
		{
			var coll = new CourtCaseTypes();
			using (var cmd = base.NewCommand(spUserCaseTypes))
			{
				// Only the user's party id filters the case types; CourtTypes and Statutes follow
				// the same pattern with their own commands.
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);

				using (var reader = cmd.ExecuteReader())
				{
					coll = Utl.ReaderToCoreObjectCollection<CourtCaseTypes, CourtCaseType>(reader, true);
				}
			}

			return coll;
		}
		[DataService()]
		public bool ChangePassword(int partyId, string newPassword)
		{
			// When the remote data service is enabled, the new password goes there and nothing is
			// written locally; the service's answer is returned as is.
			if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
				var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				return service.ChangePassword(partyId, newPassword);
			}

			bool ret = false;
			using (var cmd = base.NewCommand(spChangePassword))
			{
				cmd.NewParameter.Int32Parameter("@PartyID", partyId);
				cmd.NewParameter.StringParameter("@Password", newPassword);

				// True only when the command reports at least one affected row.
				ret = cmd.ExecuteNonQuery() > 0;
			}

			return ret;
		}
		[DataService()]
		public bool ChangePasswordLastModified(int partyId)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
				var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				return service.ChangePasswordLastModified(partyId);
			}

			// GETDATE stamps the database server's clock, and only the tblParty row whose PartyID
			// matches is updated.
			var SQL = "UPDATE tblParty set PasswordLastModified = GETDATE() WHERE PartyID = @PartyID";

			bool ret = false;
            using (var cmd = NewSqlCommand(SQL)) {
                cmd.NewParameter.Int32Parameter("@PartyID", partyId);

				// False when no tblParty row has that PartyID.
				ret = cmd.ExecuteNonQuery() > 0;
			}

			return ret;
		}
		/// <summary>
		/// Get the specified user's eligible court types.
		/// </summary>
		/// <param name="partyId">The logged in user.</param>
		/// <returns>Collection.</returns>
		public CourtCaseCourtTypes CourtTypes(int partyId)
		{
			var coll = new CourtCaseCourtTypes();
			using (var cmd = base.NewCommand(spUserCourtTypes))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);

				using (var reader = cmd.ExecuteReader())
				{
					coll = Utl.ReaderToCoreObjectCollection<CourtCaseCourtTypes, CourtCaseCourtType>(reader, true);
				}
			}

			return coll;
		}

		public Statutes Statutes(int partyId)
		{
			var coll = new Statutes();
			using (var cmd = base.NewCommand(spUserStatutes))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);

				using (var reader = cmd.ExecuteReader())
				{
					coll = Utl.ReaderToCoreObjectCollection<Statutes, Statute>(reader, true);
				}
			}

			return coll;
		}
		public UserEmails GetUserEmail(int partyid)
		{
			using (var cmd = base.NewCommand(spGetEmailAddressForUser))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyid);

				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObjectCollection<UserEmails, UserEmail>(reader, true);
				}
			}
		}
		[DataService()]
		public void SaveEmails(int partyid, string primary, string secondary, string tertiary)
		{
			// Uses an else branch instead of an early return, but as with the other forwarders,
			// only one of the service or the database receives the addresses.
			if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
				var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				service.SaveEmails(partyid, primary, secondary, tertiary);
			}
			else {
			using (var cmd = base.NewCommand(spSaveEmails))
			{
				// primary, secondary and tertiary bind to @One, @Two and @Three in that order.
				cmd.NewParameter.StringParameter("@One", primary);
				cmd.NewParameter.StringParameter("@Two", secondary);
				cmd.NewParameter.StringParameter("@Three", tertiary);
				cmd.NewParameter.Int32Parameter("@PartyId", partyid);
				cmd.ExecuteNonQuery();
			}
		}
		}
		/// <summary>
		/// Get users default docket codes
		/// </summary>
		public string GetDefaultDocketCodesForParty(int partyID)
		{
			var ret = string.Empty;
			using (var cmd = base.NewCommand(spDefaultDocketCodes))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyID);
				// Convert.ToString turns both a null scalar and DBNull into an empty string, so a
				// missing value reads as length 0. SaveDefaultDocketCodesForParty relies on that
				// to choose INSERT.
				ret = Convert.ToString(cmd.ExecuteScalar());
			}
			return ret;
		}

		/// <summary>
		/// Get the string of recent cases.
		/// </summary>
		/// <param name="partyId">User's party id.</param>
		/// <returns>String.</returns>
		public string GetRecentCases(int partyId)
		{
			var ret = string.Empty;
			using (var cmd = base.NewCommand(spRecentCases))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);

				// As with docket codes, a missing value comes back as an empty string, which
				// SaveRecentCases treats as "no row yet".
				ret = Convert.ToString(cmd.ExecuteScalar());
			}
			return ret;
		}

		/// <summary>
		/// Get a collection of recent court dockets for the logged in user.
		/// </summary>
		/// <param name="loggedInPartyId">The logged in user party id.</param>
		/// <param name="sql">The sql statement to get the court dockets.</param>
		/// <param name="paramList">Integer parameters written as name|value.</param>
		/// <returns>Collection.</returns>
		public RecentCourtDockets GetRecentCourtDocketsForEvent(int loggedInPartyId, string sql, List<string> paramList)
		{
			// Runs SQL text supplied by the caller, not a named command, and binds every parameter
			// as an Int32.
			var coll = new RecentCourtDockets();
			using (var cmd = base.NewSqlCommand(sql))
			{
				// @LoggedInPartyId is bound whether or not the caller's SQL refers to it.
				cmd.NewParameter.Int32Parameter("@LoggedInPartyId", loggedInPartyId);

				string[] temp = null;
				char[] del = { '|' };
				// Each entry is split on '|', so "@CourtId|12" binds @CourtId to 12. An entry with
				// no '|' throws IndexOutOfRangeException, a non-numeric value throws
				// FormatException, and a value outside the Int32 range throws OverflowException.
				// Segments after the second are ignored, and a null list throws before the command
				// runs.
				foreach (var s in paramList)
				{
					temp = s.Split(del);
					cmd.NewParameter.Int32Parameter(temp[0], Convert.ToInt32(temp[1]));
				}

				using (var reader = cmd.ExecuteReader())
				{
					coll = Utl.ReaderToCoreObjectCollection<RecentCourtDockets, RecentCourtDocket>(reader, true);
				}
			}
			return coll;
		}

		/// <summary>
		/// Get a user by party id.
		/// </summary>
		/// <param name="partyId">The party id of the user.</param>
		/// <returns>User.</returns>
		public User GetUserByPartyId(int partyId)
		{
			using (var cmd = base.NewCommand(spGetUserById))
			{
				cmd.NewParameter.Int32Parameter("@partyId", partyId);

				using (var reader = cmd.ExecuteReader())
				{
					// Maps the reader's row into one User; the three user lookups differ only in
					// the command and the key they bind.
					return Utl.ReaderToCoreObject<User>(reader, true);
				}
			}
		}

		/// <summary>
		/// Get the item,
		/// </summary>
		public User GetUserByUserCode(string userCode)
		{
			using (var cmd = base.NewCommand(spGetUserByUserCode))
			{
				cmd.NewParameter.StringParameter("@usercode", userCode);

				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObject<User>(reader, true);
				}
			}
		}

		/// <summary>
		/// Get a user by username.
		/// </summary>
		/// <param name="username">The username of the user.</param>
		/// <returns>User.</returns>
		public User GetUserByUserName(string username)
		{
			using (var cmd = base.NewCommand(spGetUserByUserLogin))
			{
				cmd.NewParameter.StringParameter("@username", username);

				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObject<User>(reader, true);
				}
			}
		}

		public CalendarColors GetCalendarColors()
		{
			// Uses a literal command name rather than one of the constants above.
			using (var cmd = base.NewCommand("Web_GetCalendarColors"))
			{
				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObjectCollection<CalendarColors, CalendarColor>(reader, true);
				}
			}
		}

		public string GetWebPreferenceForParty(int userId, string elementName)
		{
			var ret = string.Empty;
			using (var cmd = base.NewCommand(spGetWebPreferenceForParty))
			{
				cmd.NewParameter.Int32Parameter("@PartyID", userId);
				cmd.NewParameter.StringParameter("@ElementName", elementName);

				// An element with no stored value yields an empty string, not null.
				ret = Convert.ToString(cmd.ExecuteScalar());
			}
			return ret;
		}

		public string GetWebPrefs(int partyId)
		{
			var ret = string.Empty;
			using (var cmd = base.NewCommand(spPreferences))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				// SaveWebPrefs uses this result as its existence check: an empty string means the
				// next save inserts.
				ret = Convert.ToString(cmd.ExecuteScalar());
			}
			return ret;
		}

		[DataService()]
		public bool SaveDefaultDocketCodesForParty(int partyID, string xml)
		{
			// The remote service answers for itself when enabled; the local path below always
			// returns true.
			if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
				var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				return service.SaveDefaultDocketCodesForParty(partyID, xml);
			}

			// UPDATE is the default, targeting this user's WebDefaultDocketCodes element in
			// tblUserPreference.
			var SQL = "UPDATE tblUserPreference " +
			"SET ElementData=@xml " +
			"WHERE UserID = @PartyId " +
			"AND ElementName = 'WebDefaultDocketCodes'";

			// Reads the current value first. When the getter returns nothing (null, DBNull or an
			// empty string), the statement becomes an INSERT. The read and the write run as two
			// separate commands.
			if (GetDefaultDocketCodesForParty(partyID).Length == 0)
			{
				SQL = "INSERT INTO tblUserPreference " +
				"(ElementData, ElementName, UserID) VALUES " +
				"(@xml, 'WebDefaultDocketCodes', @PartyID)";
			}
            using (var cmd = base.NewSqlCommand(SQL)) {
                // Both SQL texts use the same two parameters, so one binding serves whichever
                // statement was chosen.
                cmd.NewParameter.Int32Parameter("@PartyId", partyID);
				cmd.NewParameter.StringParameter("@xml", xml);
				cmd.ExecuteNonQuery();

			}
			// Always true once the write has run; failures surface as exceptions, not as false.
			return true;
		}
		[DataService()]
		public void SaveRecentCases(int partyId, string xml)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
				var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				// The return right after forwarding keeps the local UPDATE or INSERT from also
				// running.
				service.SaveRecentCases(partyId, xml);
				return;
			}

			var SQL = "UPDATE tblUserPreference " +
			"SET ElementData=@xml " +
			"WHERE UserID = @PartyId " +
			"AND ElementName = 'MROCases'";

			// The existence check goes through GetRecentCases; an empty result turns the MROCases
			// UPDATE into an INSERT.
			if (GetRecentCases(partyId).Length == 0)
			{
				SQL = "INSERT INTO tblUserPreference " +
				"(ElementData, ElementName, UserID) " +
				"VALUES (@xml, 'MROCases', @PartyId)";
			}

            using (var cmd = base.NewSqlCommand(SQL)) {
                cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				cmd.NewParameter.StringParameter("@xml", xml);
				cmd.ExecuteNonQuery();
			}
		}

		[DataService()]
		public int SaveWebPreferenceForParty(int userId, string elementName, string elementType, string elementData)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
				var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				// The service's integer is returned unchanged when the remote path is taken.
				return service.SaveWebPreferenceForParty(userId, elementName, elementType, elementData);
			}

			var ret = 0;
			using (var cmd = base.NewCommand(spSaveUpdateWebPreferenceForParty))
			{
				object o = null;
				cmd.NewParameter.Int32Parameter("@PartyID", userId);
				cmd.NewParameter.StringParameter("@ElementName", elementName);
				cmd.NewParameter.StringParameter("@ElementType", elementType);
				cmd.NewParameter.StringParameter("@ElementData", elementData);

				// The scalar is parsed as text: "42" gives 42. A null scalar skips parsing and
				// leaves 0. DBNull or non-integer text makes TryParse fail, which also sets ret to
				// 0.
				o = cmd.ExecuteScalar();
				if (o != null)
				{
					int.TryParse(Convert.ToString(o), out ret);
				}
			}
			return ret;
		}
		[DataService()]
		public void SaveWebPrefs(int partyId, string xml)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
				var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				// Like SaveRecentCases, this returns right after forwarding so the database is not
				// written as well.
				service.SaveWebPrefs(partyId, xml);
				return;
			}

			var SQL = "UPDATE tblUserPreference " +
			"SET ElementData=@xml " +
			"WHERE UserID = @PartyId " +
			"AND ElementName = 'WebPrefs'";

			// Same read-then-write choice as the other preference savers, here for the WebPrefs
			// element.
			if (GetWebPrefs(partyId).Length == 0)
			{
				SQL = "INSERT INTO tblUserPreference " +
				"(ElementData, ElementName, UserID) VALUES " +
				"(@xml, 'WebPrefs', @PartyID)";
			}

            using (var cmd = base.NewSqlCommand(SQL)) {
                // One binding serves either the UPDATE or the INSERT text.
                cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				cmd.NewParameter.StringParameter("@xml", xml);
				cmd.ExecuteNonQuery();
			}
		}

		/// <summary>
		/// Get a collection of loan types for an escrow profile.
		/// </summary>
		/// <returns>Collections.</returns>
		public Lookups GetLoanTypes()
		{
			using (var cmd = base.NewCommand(spGetLoanTypes))
			{
				using (var reader = cmd.ExecuteReader())
				{

					return Utl.ReaderToCoreObjectCollection<Lookups, Lookup>(reader, true);
				}
			}
		}

		/// <summary>
		/// Get the lost of Attorney's For the given law firm
		/// </summary>
		public CourtStaffs GetAttorneysForLawFirm(int partyID)
		{
			using (var cmd = base.NewCommand(spGetAttorneysForLawFirm))
			{
				// The law firm's party id selects which attorneys are returned.
				cmd.NewParameter.Int32Parameter("@PartyID", partyID);
				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObjectCollection<CourtStaffs, CourtStaff>(reader, true);
				}
			}
		}

		/// <summary>
		/// Get the lost of parties with the given name
		/// </summary>
		public Parties GetPartiesByName(string name)
		{
			using (var cmd = base.NewCommand(spGetPartiesByName))
			{
				// The name is passed to the command unchanged; any matching rules belong to the
				// command.
				cmd.NewParameter.StringParameter("@Name", name);
				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObjectCollection<Parties, Party>(reader, true);
				}
			}
		}

		/// <summary>
		/// Get a list of possible UCC1 property types.
		/// </summary>
		public Lookups GetPropertyTypes()
		{
			using (var cmd = base.NewCommand(spGetPropertyTypes))
			{
				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObjectCollection<Lookups, Lookup>(reader, true);
				}
			}
		}

		/// <summary>
		/// Get a list of possible subdividion names.
		/// </summary>
		public Lookups GetSubdivisions()
		{
			using (var cmd = base.NewCommand(spGetSubdivisions))
			{
				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObjectCollection<Lookups, Lookup>(reader, true);
				}
			}
		}

		/// <summary>
		/// Get a list of possible breach statements.
		/// </summary>
		public Lookups GetBreachStatements(int partyID)
		{
			using (var cmd = base.NewCommand(spGetBreachStatements))
			{
				// Unlike the other lookup lists, breach statements are filtered by party.
				cmd.NewParameter.Int32Parameter("@PartyID", partyID);
				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObjectCollection<Lookups, Lookup>(reader, true);
				}
			}
		}

		/// <summary>
		/// Get the available escrow balance for a party.
		/// </summary>
		/// <param name="partyId">The party id.</param>
		/// <returns>Decimal.</returns>
		public decimal GetEscrowBalanceForParty(int partyId)
		{
			using (var cmd = base.NewCommand(spGetEscrowBalanceForParty))
			{
				cmd.NewParameter.Int32Parameter("@PartyID", partyId);
				// Convert.ToDecimal returns 0 for a null scalar but throws InvalidCastException
				// for DBNull.
				return Convert.ToDecimal(cmd.ExecuteScalar());
			}
		}
		/// <summary>
		/// Get a party by email address.
		/// </summary>
		/// <param name="email">The party email address.</param>
		/// <returns>Party.</returns>
		public Party GetPartyByEmail(string email)
		{
			using (var cmd = base.NewCommand(spGetPartyByEmail))
			{
				cmd.NewParameter.StringParameter("@Email", email);

				using (var reader = cmd.ExecuteReader())
				{
					// Maps one row into a Party; GetPartyByUsername works the same way with a
					// username key.
					return Utl.ReaderToCoreObject<Party>(reader, true);
				}
			}
		}

		/// <summary>
		/// Get a party by username.
		/// </summary>
		/// <param name="username">The party username.</param>
		/// <returns>Party.</returns>
		public Party GetPartyByUsername(string username)
		{
			using (var cmd = base.NewCommand(spGetPartyByUsername))
			{
				cmd.NewParameter.StringParameter("@Username", username);

				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObject<Party>(reader, true);
				}
			}
		}

		/// <summary>
		/// Get a list of possible case status.
		/// </summary>
		public Lookups GetCaseStatus()
		{
			using (var cmd = base.NewCommand(spGetCaseStatus))
			{
				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObjectCollection<Lookups, Lookup>(reader, true);
				}
			}
		}
        public Benchmark.Core.Entities.CourtTypeApplicationGroups GetCourtTypeApplications(int partyId)
        {
            IEnumerable<CourtTypeApplication> app;
            IEnumerable<ApplicationTemplate> tmpl;
            // Bypasses the base command helpers: it opens its own SqlConnection from _conn's
            // connection string and lets Dapper run the command with PartyID as its only
            // parameter.
            using (var conn = new SqlConnection(_conn.ConnectionString))
            {
                using (var reader = conn.QueryMultiple("Web_GetCourtTypeApplicationsAndTemplates", new { PartyID = partyId }))
                {
                    // Result sets must be read in the order they arrive: applications first, then
                    // templates. Dapper's Read buffers by default, so both sequences stay usable
                    // after the connection is disposed.
                    app = reader.Read<CourtTypeApplication>();
                    tmpl = reader.Read<ApplicationTemplate>();
                }
            }
            // Templates are indexed by CourtTypeID, and each court type's templates are split by
            // their General value into separate lists, in order of first appearance. Example:
            // templates for court 3 with General values true, false, true give two lists, the two
            // true ones and then the false one.
            var templates = tmpl.GroupBy(t => t.CourtTypeID).ToDictionary(t => t.Key, t => t.GroupBy(g => g.General).Select(g => g.ToList()).ToList());
            // Three dictionaries deduplicate the tree's nodes: application name at the top, court
            // type beneath it, case type at the bottom. Only application nodes go into the
            // returned list.
            var appdict = new Dictionary<string, CourtTypeApplicationGroup>();
            var courttypedict = new Dictionary<int, CourtTypeApplicationGroup>();
            var casedict = new Dictionary<int, CourtTypeApplicationGroup>();
            var list = new Benchmark.Core.Entities.CourtTypeApplicationGroups();
            foreach (var item in app)
            {
                if (!appdict.ContainsKey(item.Application))
                {
                    var ag = new CourtTypeApplicationGroup { Description = item.Application };
                    appdict.Add(item.Application, ag);
                    list.Add(ag);
                }
                // A court type is keyed by CourtTypeID alone, so it hangs only under the
                // application of the first row that names it. Rows (A, court 3, case 7) then (B,
                // court 3, case 9) put both cases under court 3 within A and leave B with no
                // children.
                if (!courttypedict.ContainsKey(item.CourtTypeID))
                {
                    var ag = new CourtTypeApplicationGroup { Description = item.CourtTypeDescription, CourtTypeID = item.CourtTypeID };
                    courttypedict.Add(item.CourtTypeID, ag);
                    appdict[item.Application].SubGroup.Add(ag);
                }
                // courtTemplates is null when the court type has no templates.
                templates.TryGetValue(item.CourtTypeID, out var courtTemplates);
                // Case nodes are also keyed by CaseTypeID alone, so a repeated case id is skipped;
                // each new case node receives its court type's template lists. A row with
                // CaseTypeID 0 instead sets those templates on the court type node, and a negative
                // id matches neither branch.
                if (item.CaseTypeID > 0 && !casedict.ContainsKey(item.CaseTypeID))
                {
                    var ag = new CourtTypeApplicationGroup { Description = item.CaseTypeDescription, CourtTypeID = item.CourtTypeID, CaseTypeID = item.CaseTypeID, Templates = courtTemplates };
                    casedict.Add(item.CaseTypeID, ag);
                    courttypedict[item.CourtTypeID].SubGroup.Add(ag);
                }
                else if (item.CaseTypeID == 0)
                    courttypedict[item.CourtTypeID].Templates = courtTemplates;
            }
            // Application nodes appear in the order their names first occur among the rows.
            return list;
        }

		public WebValidationItem GetWebValidation(int partyId)
		{
			using (var cmd = base.NewCommand("Web_GetPartyWebValidation"))
			{
				cmd.NewParameter.Int32Parameter("@PartyID", partyId);

				using (var reader = cmd.ExecuteReader())
				{
					// Maps the party's validation row into one WebValidationItem.
					return Utl.ReaderToCoreObject<WebValidationItem>(reader, true);
				}
			}
		}
		public void SetWebValidation(int partyId, string validation)
		{
			// Not marked DataService, so this write always goes straight to the database, even
			// when the remote service is enabled.
			using (var cmd = base.NewCommand("Web_SetPartyWebValidation"))
			{
				cmd.NewParameter.Int32Parameter("@PartyID", partyId);
				cmd.NewParameter.StringParameter("@Validation", validation);
				cmd.ExecuteNonQuery();
			}
		}

        public Benchmark.Core.CourtStaffs GetDocumentTemplateSignatureParties()
        {
            // Same parameterless Get helper as GetAnnotationPresets.
            return Get<CourtStaffs, CourtStaff>("Web_GetDocumentTemplateSignatureParties", null);
        }
        /// <summary>
        /// Explicit IDAL implementation, reachable only through an IDAL reference; it returns the
        /// cache held by baseDal.
        /// </summary>
        ICache IDAL.Cache
        {
            get
            {
                return base.Cache;
            }
        }
    }
}
