/*
 * Tests Search.GetCasesForSearchNew over a real dalSearch that calls the dynamic case search
 * procedure on a fake SQL Server. Each test queues rows for the procedure, runs one search, and
 * reads back the parameters that the single call carried. The tests show that court types the user
 * lacks are dropped and that a party name is split into its parts.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;
using Benchmark.Data;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// A case search (Search.GetCasesForSearchNew) runs the dynamic case search procedure of the 041 search
    /// provider (the fake SQL Server on 127.0.0.1) with only the court types the user may see.
    /// </summary>
    public class CaseSearchTests : IDisposable
    {
        /// <summary>
        /// xUnit creates a new class instance for each test, so each test gets its own fake server,
        /// closed in Dispose.
        /// </summary>
        private readonly CourtSql _sql = new CourtSql();

        /// <summary>
        /// The user may see only court type 2 ("CF") and has no case types or divisions.
        /// </summary>
        private static User Clerk() => new User
        {
            PartyId = 8,
            CourtTypes = new CourtCaseCourtTypes { new CourtCaseCourtType { CourtTypeId = 2, CourtType = "CF" } },
            CaseTypes = new CourtCaseTypes(),
            Divisions = new Divisions()
        };

        [Fact]
        public void CaseNumberSearchSendsTheNumberAndOnlyTheUsersCourtTypes()
        {
            // One row is queued and returned whatever parameters the call carries.
            _sql.Rows("Web_CaseSearchDynamic_2_8", new[] { "CaseId", "CaseNumber", "CourtType" }, new object[] { 7, "2026 CF 000123", "CF" });
            var user = Clerk();
            var search = new Search(_sql.Connection, user, new List<ISearch> { new dalSearch(_sql.Connection, user, null) }, new List<ILog>(), null, null);

            // The filter asks for court types 2 and 5, but the user holds only 2.
            var result = search.GetCasesForSearchNew(new CaseSearchFilter { Type = SearchType.CaseNumber, search = "2026 CF 000123", courtTypes = "2,5", page = 1, pageSize = 25 });

            Assert.Equal("2026 CF 000123", result.Cases.Single().CaseNumber);
            // One row at page size 25 gives one page.
            Assert.Equal(1, result.Pages);
            var call = _sql.Call("Web_CaseSearchDynamic_2_8");
            Assert.Equal("2026 CF 000123", call.Values["@CaseNumber"]);
            // "2,5" reaches the procedure as "2" because court type 5 is removed.
            Assert.Equal("2", call.Values["@CourtTypes"]);
            Assert.Equal(8, call.Values["@PartyId"]);
        }

        [Fact]
        public void PartyNameSearchSendsLastMiddleAndFirstName()
        {
            _sql.Rows("Web_CaseSearchDynamic_2_8", new[] { "CaseId", "CaseNumber", "CourtType" }, new object[] { 7, "2026 CF 000123", "CF" });
            var user = Clerk();
            var search = new Search(_sql.Connection, user, new List<ISearch> { new dalSearch(_sql.Connection, user, null) }, new List<ILog>(), null, null);

            // "SMITH, JOHN Q" is a last name before the comma, then a first name and a middle
            // name.
            var result = search.GetCasesForSearchNew(new CaseSearchFilter { Type = SearchType.PartyName, search = "SMITH, JOHN Q", courtTypes = "2", page = 1, pageSize = 25 });

            Assert.Equal("2026 CF 000123", result.Cases.Single().CaseNumber);
            var call = _sql.Call("Web_CaseSearchDynamic_2_8");
            Assert.Equal("SMITH", call.Values["@LastOrBusinessName"]);
            Assert.Equal("Q", call.Values["@MiddleName"]);
            // The checks show the split: SMITH is the last name, Q the middle name and JOHN the
            // first name.
            Assert.Equal("JOHN", call.Values["@FirstName"]);
        }

        public void Dispose() => _sql.Dispose();
    }
}
