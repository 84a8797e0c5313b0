/*
 * Checks CurrentUser and Party against the 041 providers over CourtSql, which records each SQL
 * command with its parameters and returns rows queued through Rows. xUnit creates a new class
 * instance for each test, so each test gets its own CourtSql, which Dispose releases. All
 * providers are built for the same user with PartyId 8, which the e-mail test expects to see as
 * @PartyId.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;
using Benchmark.Data;
using BenchmarkCore.Models;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// Web accounts and parties: registration and the judges' lookup (CurrentUser) and a case party's e-mail addresses
    /// (Party), through the 041 party and settings providers on the court database (the fake SQL Server on 127.0.0.1).
    /// </summary>
    public class AccountTests : IDisposable
    {
        private readonly CourtSql _sql = new CourtSql();
        private readonly User _user = new User { PartyId = 8 };

        /// <summary>
        /// Builds a new dalParty on the shared connection and user for each call, for the services
        /// that take a party provider list.
        /// </summary>
        private List<IParty> Parties() => new List<IParty> { new dalParty(_sql.Connection, _user, null) };

        [Fact]
        public void AttorneyOfANewLawFirmIsRegisteredUnderTheFirmTheRegistrationCreated()
        {
            // One result row with Answer 314. The test expects it as the first answer and also as
            // @lawFirm in the second call, so the firm registered first supplies the attorney's
            // firm ID, converted from text to an integer.
            _sql.Rows("Web_Register", new[] { "Answer" }, new object[] { "314" });
            // Dependencies the registration does not use are null; only the log list and the party
            // providers are given.
            var current = new CurrentUser(_sql.Connection, _user, null, null, new List<ILog>(), null, null, Parties(), null, null, null, null, null);

            var answers = current.Register(new RegisterModel
            {
                registerType = RegisterType.AttorneyBureau,
                lawFirmName = "DOE & DOE", lawFirmEmail = "firm@example.invalid", lawFirmUserName = "doefirm",
                firstName = "JANE", lastName = "DOE", email = "jane@example.invalid", userName = "jdoe", barNumber = "12345"
            });

            Assert.Equal(new[] { "AttorneyBureau", "Attorney" }, answers.Select(a => a.RegisterType.ToString()));
            Assert.Equal("314", answers[0].Answer);
            // Registering an attorney under a new firm is expected to make two Web_Register calls,
            // the firm first and then the attorney.
            var calls = _sql.Server.Calls.Where(c => c.Text == "EXEC Web_Register").ToList();
            Assert.Equal(2, calls.Count);
            Assert.Equal("AttorneyBureau", calls[0].Values["@accessType"]);
            Assert.Equal("DOE & DOE", calls[0].Values["@lastName"]);
            Assert.Equal("Attorney", calls[1].Values["@accessType"]);
            Assert.Equal("12345", calls[1].Values["@barNumber"]);
            Assert.Equal(314, calls[1].Values["@lawFirm"]);
        }

        [Fact]
        public void ActiveJudgesAreTheCourtsLookupList()
        {
            // Two rows, each with a party ID and display name, in the order the returned list is
            // expected to keep.
            _sql.Rows("Web_GetActiveJudges", new[] { "PartyId", "DisplayName" }, new object[] { 12, "SMITH, ANNE" }, new object[] { 14, "JONES, BOB" });
            var current = new CurrentUser(_sql.Connection, _user, null, new List<ISettings> { new dalSettings(_sql.Connection, _user, null) }, new List<ILog>(),
                null, null, null, null, null, null, null, null);

            var judges = current.GetActiveJudges();

            Assert.Equal(new[] { "SMITH, ANNE", "JONES, BOB" }, judges.Select(j => j.DisplayName));
            Assert.Equal(12, judges[0].PartyId);
        }

        [Fact]
        public void CasePartyEmailIsAddedByTheSignedInParty()
        {
            var party = new Party(_sql.Connection, _user, Parties(), new List<ILog>(), null, null, null, null, null);

            party.AddCasePartyEmail(new PartyEmailAddress { CaseId = 7, CasePartyID = 70, EmailAddress = "defendant@example.invalid", EmailType = "PRIMARY", Case = true });

            var call = _sql.Call("Web_AddCasePartyEmails");
            Assert.Equal(70, call.Values["@CasePartyId"]);
            Assert.Equal("defendant@example.invalid", call.Values["@Email"]);
            // The boolean Case flag is sent as a byte, so true is expected as (byte)1.
            Assert.Equal((byte)1, call.Values["@Case"]);
            Assert.Equal(8, call.Values["@PartyId"]);
        }

        public void Dispose() => _sql.Dispose();
    }
}
