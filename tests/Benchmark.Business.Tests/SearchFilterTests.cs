/*
 * Tests the SQL text that Search builds. The static AddPermissionsToQuery appends security
 * conditions chosen from two User rights. AddSearchFilter appends the filter for one search type,
 * sets the result's description and adds "name|value" entries to the parameter list it is given.
 * The Search instances have no data providers, since only text building is exercised.
 */
using System.Collections.Generic;
using System.Text;
using Benchmark.Core;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// Case search: the security filter every search gets and the number-search filters (Search service).
    /// </summary>
    public class SearchFilterTests
    {
        /// <summary>
        /// The provider and log lists are empty, and the last two dependencies are null.
        /// </summary>
        private static Search NewSearch(User user)
        {
            return new Search(new ConnectionInfo(), user, new List<ISearch>(), new List<ILog>(), null, null);
        }

        [Fact]
        public void UsersWithoutHiddenCaseRightSeeOnlyUnsealedCases()
        {
            // Without the hidden-case right, only security 0 passes. With the juvenile right, no
            // party-age condition is added. The PEND exclusion is checked in this case too.
            string sql = Search.AddPermissionsToQuery(new StringBuilder(), new User { ViewCaseMarkedHideFromWeb = false, WebSearchJuvenile = true });

            Assert.Contains("AND CaseSecurity = 0", sql);
            Assert.DoesNotContain("fnGetCasePartyAge", sql);
            Assert.Contains("NOT LIKE '%PEND%'", sql);
        }

        [Fact]
        public void HiddenCaseRightAndNoJuvenileRightWidenSecurityAndDropJuvenileCases()
        {
            // With the hidden-case right, security values 0 and 3 pass. Without the juvenile
            // right, a condition on a party age under 18 is added.
            string sql = Search.AddPermissionsToQuery(new StringBuilder(), new User { ViewCaseMarkedHideFromWeb = true, WebSearchJuvenile = false });

            Assert.Contains("AND CaseSecurity IN (0,3)", sql);
            Assert.Contains("dbo.fnGetCasePartyAge(cp2.CasePartyID)<18", sql);
        }

        [Fact]
        public void BookingNumberSearchIsAPrefixMatchWithOneParameter()
        {
            var search = NewSearch(new User());
            var result = new SearchResult { SearchArgument = "B123" };
            var pars = new List<string>();

            // Only the first call's text is kept. The second call, on the same result and list,
            // shows that the parameter is not added twice.
            var sql = search.AddSearchFilter(result, SearchType.BookingNumberSearch, pars).ToString();
            search.AddSearchFilter(result, SearchType.BookingNumberSearch, pars);

            Assert.Contains("BookingNumber LIKE @BookingNumber + '%'", sql);
            Assert.Equal("Booking #", result.SearchTypeDescription);
            // Parameter entries have the form "name|value", with the search argument as given.
            Assert.Equal(new[] { "@BookingNumber|B123" }, pars);
        }

        [Fact]
        public void OpenCasesSearchAddsNoFilter()
        {
            var result = new SearchResult();
            var pars = new List<string>();

            var sql = NewSearch(new User()).AddSearchFilter(result, SearchType.OpenCases, pars).ToString();

            // OpenCases appends nothing, so the builder's text is empty and no parameter is added.
            Assert.Equal(string.Empty, sql);
            Assert.Equal("My Open Cases", result.SearchTypeDescription);
            Assert.Empty(pars);
        }
    }
}
