/*
 * Checks the search-side entities. CaseSearchResults pages and sorts by sort key and detects a
 * single case. SearchFilter builds display texts and compares equality. The log filters build
 * query strings and convert time units. SearchResult builds its query string after a serializer
 * round trip.
 */
using System;
using System.Linq;
using Xunit;

namespace Benchmark.Core.Tests
{
    public class SearchTests
    {
        /// <summary>
        /// Three cases added out of case-number order, so any sort by number has to reorder them.
        /// </summary>
        private static CaseSearchResults Results()
        {
            var results = new CaseSearchResults();
            results.Add(new CaseSearchResult { CaseId = 1, UniformCaseNumber = "2020-CF-000010" });
            results.Add(new CaseSearchResult { CaseId = 2, UniformCaseNumber = "2021-CF-000002" });
            results.Add(new CaseSearchResult { CaseId = 3, UniformCaseNumber = "2019-CF-000300" });
            return results;
        }

        [Fact]
        public void CaseNumberSortPagesByUniformCaseNumber()
        {
            // 'cn desc' sorts by UniformCaseNumber descending; page 1 with size 2 takes the two
            // highest numbers.
            var page = Results().GetSearchResultPage(1, 2, "cn desc").Select(x => x.UniformCaseNumber);
            Assert.Equal(new[] { "2021-CF-000002", "2020-CF-000010" }, page);

            // Ascending, page 2 with size 2 skips the two lowest numbers and holds only the
            // remaining one.
            var second = Results().GetSearchResultPage(2, 2, "cn").Select(x => x.UniformCaseNumber);
            Assert.Equal(new[] { "2021-CF-000002" }, second);
        }

        [Fact]
        public void UnknownSortGivesNoPage()
        {
            // The sort key is case-sensitive: 'CN' is not recognised and the result is null, not
            // an empty page.
            Assert.Null(Results().GetSearchResultPage(1, 2, "CN"));
        }

        [Fact]
        public void SeveralRowsOfOneCaseCountAsOneCase()
        {
            var results = new CaseSearchResults();
            results.Add(new CaseSearchResult { CaseId = 7 });
            results.Add(new CaseSearchResult { CaseId = 7 });
            // Two rows with the same CaseId pass as one case, and three different CaseIds do not.
            Assert.True(results.HasOneCaseOnly());
            Assert.False(Results().HasOneCaseOnly());
        }

        [Fact]
        public void PartyRangeListsChosenRolesWithoutTrailingComma()
        {
            var filter = new SearchFilter { Plaintiff = true, Judge = true };
            Assert.Equal("Plaintiff, Judge", filter.PartyRange);
            // With AllPartyTypes set, the text is 'All' even though Judge is also chosen.
            Assert.Equal("All", new SearchFilter { AllPartyTypes = true, Judge = true }.PartyRange);
        }

        [Fact]
        public void DateRangeShowsOnlyTheSetEnds()
        {
            var from = new DateTime(2021, 3, 1);
            var filter = new SearchFilter { OpenFromDate = from };
            // Only the end that is set is printed, so the text after ' to ' stays empty; with
            // neither end set the range is the empty string.
            Assert.Equal(from.ToShortDateString() + " to ", filter.OpenRange);
            Assert.Equal("", new SearchFilter().OpenRange);
        }

        [Fact]
        public void FiltersAreEqualWhateverTheTimeOfDayButNotTheListOrder()
        {
            var a = new SearchFilter { OpenFromDate = new DateTime(2021, 3, 1, 8, 0, 0), CourtTypes = new[] { "CF", "MM" } };
            var b = new SearchFilter { OpenFromDate = new DateTime(2021, 3, 1, 17, 30, 0), CourtTypes = new[] { "CF", "MM" } };
            var c = new SearchFilter { OpenFromDate = a.OpenFromDate, CourtTypes = new[] { "MM", "CF" } };
            // Dates are compared by day, so 8:00 and 17:30 match, but CourtTypes are compared in
            // order, so the same codes reversed do not.
            Assert.True(a.Equals(b));
            Assert.False(a.Equals(c));
        }

        [Fact]
        public void WebLogQueryStringCarriesTheFilterWithoutTrailingSeparator()
        {
            var filter = new WebLogSearchResultFilter();
            filter.Filter.ActionName = "LOGIN";
            filter.Filter.PartyId = 12;
            var query = filter.QueryString;
            // The string begins with the created-from date field even though only action name and
            // party id were set here.
            Assert.StartsWith("?createdFromDate=", query);
            Assert.Contains("&actionName=LOGIN&", query);
            Assert.Contains("&partyId=12&", query);
            Assert.False(query.EndsWith("&"));
        }

        [Fact]
        public void SearchTimeIsShownInSecondsToThreePlaces()
        {
            var filter = new EFileLogSearchResultFilter { SearchTimeMs = 1234 };
            // Milliseconds are divided by 1000 as a decimal: 1234 ms gives 1.234 s.
            Assert.Equal(1.234m, filter.SearchTimeSec);
        }

        [Fact]
        public void QueryStringOfAReceivedResultEscapesTheArgument()
        {
            // DataContractSerializer builds the object without running its constructor or field
            // initializers, so QueryString must also work on an instance received this way.
            var serializer = new System.Runtime.Serialization.DataContractSerializer(typeof(SearchResult));
            var stream = new System.IO.MemoryStream();
            serializer.WriteObject(stream, new SearchResult { SearchType = "Party", SearchArgument = "SMITH & SONS" });
            stream.Position = 0;
            var received = (SearchResult)serializer.ReadObject(stream);

            // The argument is URI-escaped: a space becomes %20 and '&' becomes %26, so it cannot
            // split the query into more pairs.
            Assert.StartsWith("?searchType=Party&arg=SMITH%20%26%20SONS&openFromDate=", received.QueryString);
        }
    }
}
