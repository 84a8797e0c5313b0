/*
 * Declares case search in four overloads that differ in how the caller is identified: a party, a
 * user code, or login and password. The last overload takes a search type and argument instead of
 * a SearchRequest.
 */
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Application.MainModule.SearchManagement
{
    public interface ISearchManagementService
    {
        SearchResponse CaseSearch(cParty party, SearchRequest request);

        SearchResponse CaseSearch(string userCode, SearchRequest request);

        SearchResponse CaseSearch(string userLogin, string userPassword, SearchRequest request);

        SearchResponse CaseSearch(string userLogin, string userPassword, SearchRequest.eSearchType searchType,
            string searchArgument);
    }
}
