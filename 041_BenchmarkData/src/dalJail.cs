/*
 * Reads and updates jail booking data with inline SQL built through NewSqlCommand. It looks up a
 * case number, an event ID or a party ID, checks whether a booking is already stored, and marks
 * bookings and cases as in or out of custody. The custody methods share
 * tblJailBooking.DateConfined. ClearCustodyInJail nulls it on every booking and UpdateInCustody
 * sets it on matching bookings. The two location updates then copy that state into
 * tblCase.CustodyLocationCode, so their result depends on running after the booking updates. Each
 * of the four write methods first hands the call to BenchmarkDataServiceClass when
 * DataServiceSettings enables it.
 */
using System;
using Benchmark.Core;
using Benchmark.Core.Database;
using Benchmark.Data;
// using AppServices; (declared nowhere in the suite)


namespace Benchmark.Data
{
    public class dalJail : baseDal, IJail, IDAL, IdalJailDataService
    {
        #region Initialization.

        /// <summary>
        /// Initializes a new instance of the <see cref="dalJail"/> class.
        /// </summary>
        /// <param name="connection">The potential connection settings to use</param>
        /// <param name="user">The user that is accessing the data</param>
        public dalJail(ConnectionInfo connection, IUser user, Core.ICache cache)
            : base(connection, user, cache)
        { }

        #endregion

        /// <summary>
        /// A booking matches when either its jail reference number or its booking number equals the
        /// argument given. The filter tests c.CaseNumber after the left join, so bookings with no
        /// linked case drop out: RTRIM of null compared with '' is not true.
        /// </summary>
        public string CaseNumberForBooking(string jailRefNum, string bookingNumber)
        {

            string sqlCommand = "SELECT TOP 1 CaseNumber " +
                                 "FROM tblJailBooking j (NOLOCK) " +
                                 "LEFT OUTER JOIN tblCase c (NOLOCK) on j.CaseID = c.CaseID " +
                                 "WHERE (j.JailReferenceNumber = @jailRefNum " +
                                 "OR j.BookingNumber = @bookingNumber) " +
                                 "AND RTRIM(c.CaseNumber) <> ''";

            // Define the command
            using (dalCommand sqlCmd = NewSqlCommand(sqlCommand))
            {
                // Add parameters
                sqlCmd.NewParameter.StringParameter("@jailRefNum", jailRefNum);
                sqlCmd.NewParameter.StringParameter("@bookingNumber", bookingNumber);

                // ExecuteScalar yields null when no row matches, which Convert.ToString turns into an empty string.
                return Convert.ToString(sqlCmd.ExecuteScalar());
            }
        }

        /// <summary>
        /// There is no WHERE clause, so DateConfined is nulled on every booking row. Afterwards
        /// only bookings later passed to UpdateInCustody count as confined for the two location
        /// updates.
        /// </summary>
        [System.DataService]
        public void ClearCustodyInJail()
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                service.ClearCustodyInJail();
                return;
            }

            string sqlCommand = "UPDATE tblJailBooking " +
                                 "SET DateConfined = NULL";

            // Define the command
            using (dalCommand sqlCmd = NewSqlCommand(sqlCommand))
            {
                // Execute the query
                sqlCmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// The bound is inclusive, so an event starting exactly at start is returned. Because the
        /// filter is on et.EventTypeCode, events with no matching type row never qualify despite
        /// the left join.
        /// </summary>
        public int GetNextEventId(string code, DateTime start)
        {
            int retVal = 0;
            // This returns the first matching row ordered by start time, so it is the earliest
            // event.
            string sqlCommand = "SELECT EventID FROM tblEvent e WITH(NOLOCK) " +
                                "LEFT OUTER JOIN tblEventType et WITH(NOLOCK) ON e.EventTypeID = et.EventTypeID " +
                                "WHERE et.EventTypeCode = @code AND e.StartDateTime >= @StartDateTime " +
                                "ORDER BY e.StartDateTime";

            using (dalCommand sqlCmd = NewSqlCommand(sqlCommand))
            {
                // Add parameters
                sqlCmd.NewParameter.StringParameter("@code", code);
                sqlCmd.NewParameter.DateTimeParameter("@StartDateTime", start);

                retVal = sqlCmd.ExecuteScalarInt();
            }
            return retVal;
        }

        /// <summary>
        /// All six values must match exactly. If several parties match, ExecuteScalarInt reads the
        /// PartyId of the first row returned, and there is no ORDER BY to fix which row that is.
        /// </summary>
        public int GetPartyId(string firstName, string lastName, string middleName, DateTime dateOfBirth, string gender, string race)
        {
            int retVal = 0;
            string sqlCommand = "SELECT PartyId FROM view_party WITH(NOLOCK) WHERE " +
                                "LastOrBusinessName = @LastName AND FirstName = @FirstName AND MiddleName = @MiddleName " +
                                "AND Gender = @Gender AND DOB = @DateOfBirth AND Race = @Race ";

            using (dalCommand sqlCmd = NewSqlCommand(sqlCommand))
            {
                // Add parameters
                sqlCmd.NewParameter.StringParameter("@LastName", lastName);
                sqlCmd.NewParameter.StringParameter("@FirstName", firstName);
                sqlCmd.NewParameter.StringParameter("@MiddleName", middleName);
                sqlCmd.NewParameter.StringParameter("@Gender", gender);
                // The date of birth is sent as text from ToShortDateString, which follows the
                // current culture; 5 March 1980 becomes 3/5/1980 under en-US. SQL Server converts
                // that string when comparing it with DOB.
                sqlCmd.NewParameter.StringParameter("@DateOfBirth", dateOfBirth.ToShortDateString());
                sqlCmd.NewParameter.StringParameter("@Race", race);

                retVal = sqlCmd.ExecuteScalarInt();
            }
            return retVal;
        }

        /// <summary>
        /// Returns true when no stored booking has both the given jail reference number and the
        /// given jail party reference number. A count of 1 or more gives false. Both ints are sent
        /// as strings, so 1234 is sent as "1234".
        /// </summary>
        public bool ProcessBooking(int jailRefNum, int jailPartyRefNum)
        {
            bool processBooking = false;
            string sqlCommand = "SELECT COUNT(*) FROM tblJailBooking WITH(NOLOCK) " +
                                "WHERE JailReferenceNumber = @jailId AND " +
                                " JailPartyReferenceNumber = @partyId";
            using (dalCommand sqlCmd = NewSqlCommand(sqlCommand))
            {
                // Add parameters
                sqlCmd.NewParameter.StringParameter("@jailId", jailRefNum.ToString());
                sqlCmd.NewParameter.StringParameter("@partyId", jailPartyRefNum.ToString());
                processBooking = (sqlCmd.ExecuteScalarInt() == 0);
            }
            return processBooking;
        }

        /// <summary>
        /// A row is updated when either its jail party reference number or its booking number
        /// matches, so one call can confine several bookings.
        /// </summary>
        [System.DataService]
        public void UpdateInCustody(int jailPartyId, string bookingNumber, DateTime dateConfined)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                service.UpdateInCustody(jailPartyId, bookingNumber, dateConfined);
                return;
            }

            // Column and value parameters are bound by name, so their order below does not have to
            // follow the SQL text.
            string sqlCommand = "UPDATE tblJailBooking SET DateConfined = @date WHERE " +
                                "JailPartyReferenceNumber = @partyId OR BookingNumber = @bookingNumber";
            using (dalCommand sqlCmd = NewSqlCommand(sqlCommand))
            {
                // Add parameters
                sqlCmd.NewParameter.Int32Parameter("@partyId", jailPartyId);
                sqlCmd.NewParameter.StringParameter("@bookingNumber", bookingNumber);
                sqlCmd.NewParameter.DateTimeParameter("@date", dateConfined);
                sqlCmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// ISNULL(CaseID, 0) &gt; 0 skips bookings whose case ID is null or zero. Every case with
        /// at least one confined booking receives the given code.
        /// </summary>
        [System.DataService]
        public void UpdateInCustodyLocation(string inCustody)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                service.UpdateInCustodyLocation(inCustody);
                return;
            }

            string sqlCommand = "UPDATE tblCase SET CustodyLocationCode = @inCustody WHERE CaseID IN " +
                                "(SELECT CaseID FROM tblJailBooking Where ISNULL(CaseID, 0) > 0 AND DateConfined IS NOT NULL)";
            using (dalCommand sqlCmd = NewSqlCommand(sqlCommand))
            {
                // Add parameters
                sqlCmd.NewParameter.StringParameter("@inCustody", inCustody);
                sqlCmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Mirrors UpdateInCustodyLocation for bookings whose DateConfined is null. A case with one
        /// confined and one unconfined booking appears in both subqueries, so whichever of the two
        /// methods runs last decides its code.
        /// </summary>
        [System.DataService]
        public void UpdateNotInCustodyLocation(string notInCustody)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                service.UpdateNotInCustodyLocation(notInCustody);
                return;
            }

            string sqlCommand = "UPDATE tblCase SET CustodyLocationCode = @notInCustody WHERE CaseID IN " +
                                "(SELECT CaseID FROM tblJailBooking Where ISNULL(CaseID, 0) > 0 AND DateConfined IS NULL)";
            using (dalCommand sqlCmd = NewSqlCommand(sqlCommand))
            {
                // Add parameters
                sqlCmd.NewParameter.StringParameter("@notInCustody", notInCustody);
                sqlCmd.ExecuteNonQuery();
            }
        }

    }
}
