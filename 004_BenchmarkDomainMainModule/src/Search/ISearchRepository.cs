/*
 * Declares searches over SearchView rows; each takes the requesting party and a SearchRequest and
 * returns an array.
 */
namespace Benchmark.Domain.MainModule.Search
{
    using Benchmark.Domain.MainModule.Entities;
    using FENRIZA.Domain.Core;

    public interface ISearchRepository : IRepository<SearchView>
    {
        SearchView[] CaseNumberSearch(
            cParty party,
            string caseNumber, 
            SearchRequest request);

        SearchView[] NameSearch(
            cParty party,
            string lastOrBusinessName, 
            string firstName, 
            string middleName,
            SearchRequest request);

        /// <summary>
        /// Booking and citation searches take no separate search string, so any value to match must
        /// come from the request or the party.
        /// </summary>
        SearchView[] BookingNumberSearch(
            cParty party,
            SearchRequest request);

        SearchView[] CitationNumberSearch(
            cParty party,
            SearchRequest request);
    }
}
