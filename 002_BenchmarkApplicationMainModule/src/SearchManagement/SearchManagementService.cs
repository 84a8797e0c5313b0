/*
 * Runs court case searches for a logged-in party. The public CaseSearch overloads resolve a party
 * through the party repository and funnel into CaseSearch(cParty, SearchRequest). That method
 * loads the party's rights and court types, dispatches on the search type to one private search
 * method, and times the work. Each private search method fills defaults into the caller's
 * SearchRequest through FixupSearchRequest and stores the repository's cases on the shared
 * SearchResponse. Those defaults take court types from the party, so LoadPartyRights has to run
 * before any search method.
 */
using System;
using System.Linq;
using Benchmark.Application.Logging;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Parties;
using Benchmark.Domain.MainModule.Search;
using Benchmark.Application.MainModule.CourtCaseManagement;

namespace Benchmark.Application.MainModule.SearchManagement
{
    public class SearchManagementService : ISearchManagementService
    {
        private IPartyRepository _partyRepository;
        private ISearchRepository _searchRepository;
        private ICourtCaseManagementService _courtCaseService;

        public SearchManagementService(IPartyRepository partyRepository, ISearchRepository searchRepository, 
            ICourtCaseManagementService courtCaseService)
        {
            if (partyRepository == null)
                throw new ArgumentNullException(nameof(partyRepository));

            if (searchRepository == null)
                throw new ArgumentNullException("searcRepository");

            if (courtCaseService == null)
                throw new ArgumentNullException(nameof(courtCaseService));

            _partyRepository = partyRepository;
            _searchRepository = searchRepository;
            _courtCaseService = courtCaseService;
        }

        public SearchResponse CaseSearch(cParty party, SearchRequest request)
        {
            // Must come first: FixupSearchRequest falls back to party.CourtTypes, which is
            // populated here.
            LoadPartyRights(party);

            // SearchArgumentOriginal keeps the caller's text, while CaseNumberSearch may later set
            // SearchArgument to a reformatted value.
            var response = new SearchResponse()
            {
                SearchArgumentOriginal = request.Argument,
                SearchType = request.SearchType
            };

            // The timing covers only the dispatched search, not the rights loading above, and
            // SearchTimeMs is not set if the search throws.
            System.Diagnostics.Stopwatch watchTotal = new System.Diagnostics.Stopwatch();
            watchTotal.Start();

            switch (request.SearchType)
            {
                case SearchRequest.eSearchType.CaseNumber:
                    CaseNumberSearch(response, request, party);
                    break;
                case SearchRequest.eSearchType.Name:
                    NameSearch(response, request, party);
                    break;
                case SearchRequest.eSearchType.CitationNumber:
                    CitationNumberSearch(response, request, party);
                    break;
                case SearchRequest.eSearchType.BookingNumber:
                    BookingNumberSearch(response, request, party);
                    break;
                default:
                    // An unrecognised search type is rejected after the rights have already been
                    // loaded onto the party object.
                    throw new ArgumentException("Invalid Search or Search Type Not Supported");
            }
            watchTotal.Stop();
            response.SearchTimeMs = watchTotal.ElapsedMilliseconds;

            return response;
        }

        private void NameSearch(SearchResponse response, SearchRequest request, cParty party)
        {
            // Without a comma in the argument, ParseNameArguments leaves these values alone, so
            // the whole argument is searched as the last name with empty first and middle names.
            string lastName = request.Argument;
            string firstName = string.Empty;
            string middleName = string.Empty;

            ParseNameArguments(request.Argument, ref lastName, ref firstName, ref middleName);

            FixupSearchRequest(request, party);

            response.Cases = _searchRepository.NameSearch(party, lastName, firstName, middleName, request);
        }

        /// <summary>
        /// For use when login and password cannot be parsed out separately from api call.
        /// </summary>
        public SearchResponse CaseSearch(string userCode, SearchRequest request)
        {
            if (String.IsNullOrEmpty(userCode) || String.IsNullOrWhiteSpace(userCode))
                throw new ArgumentException($"{nameof(userCode)} is invalid");

            // The party returned by Login goes straight to the main overload, which loads its
            // rights before searching.
            cParty party = _partyRepository.Login(userCode);
            return CaseSearch(party, request);
        }

        public SearchResponse CaseSearch(string userLogin, string userPassword, SearchRequest request)
        {
            if (String.IsNullOrEmpty(userLogin) || String.IsNullOrWhiteSpace(userLogin))
                throw new ArgumentException($"{nameof(userLogin)} is invalid");

            if (String.IsNullOrEmpty(userPassword) || String.IsNullOrWhiteSpace(userPassword))
                throw new ArgumentException($"{nameof(userPassword)} is invalid");

            cParty party = _partyRepository.Login(userLogin, userPassword);
            return CaseSearch(party, request);
        }

        /// <summary>
        /// This overload does not check the credentials or the argument before calling Login. It
        /// builds a request with default filters, which FixupSearchRequest then fills in.
        /// </summary>
        public SearchResponse CaseSearch(string userLogin, string userPassword, SearchRequest.eSearchType searchType, string searchArgument)
        {
            cParty party = _partyRepository.Login(userLogin, userPassword);
            var request = new SearchRequest()
            {
                Argument = searchArgument,
                SearchType = searchType
            };
            return CaseSearch(party, request);
        }

        private void LoadPartyRights(cParty p)
        {
            // Replaces whatever rights and court types the party object already carried, so each
            // search uses the repository's current values.
            p.Rights = _partyRepository.GetPartyRights(p.ID);
            p.CourtTypes = _partyRepository.GetPartyCourtTypes(p.ID);
        }

        private void CaseNumberSearch(SearchResponse response, SearchRequest request, cParty party)
        {
            // The repository is queried with the formatted case number, and that same value is
            // echoed back as SearchArgument.
            string caseNumber = _courtCaseService.FormatCaseNumber(request.Argument);
            response.SearchArgument = caseNumber;

            FixupSearchRequest(request, party);

            response.Cases = _searchRepository.CaseNumberSearch(party, caseNumber, request);
        }

        private void CitationNumberSearch(SearchResponse response, SearchRequest request, cParty party)
        {
            FixupSearchRequest(request, party);

            response.Cases = _searchRepository.CitationNumberSearch(party, request);
        }

        private void BookingNumberSearch(SearchResponse response, SearchRequest request, cParty party)
        {
            FixupSearchRequest(request, party);

            response.Cases = _searchRepository.BookingNumberSearch(party, request);
        }

        /// <summary>
        /// Mutates the caller's request in place, so a request reused across searches keeps the
        /// defaults filled in by the first search.
        /// </summary>
        private void FixupSearchRequest(SearchRequest request, cParty party)
        {
            //set defaults if necessary
            if (request.CourtTypes == null || request.CourtTypes.Length == 0)
            {
                // Missing or empty court types default to every court type the party is assigned.
                // For example, a party with court type IDs 3 and 7 gives [3, 7].
                request.CourtTypes = party.CourtTypes.Select(ct => ct.CourtTypeID).ToArray();
            }

            // DateTime.MinValue marks an unset date. Lower bounds default to 1 January 1900 and
            // upper bounds to the current local time, so an empty request spans all dates up to
            // now.
            if (request.OpenDateFrom == DateTime.MinValue)
                request.OpenDateFrom = Convert.ToDateTime("1/1/1900");
            if (request.OpenDateTo == DateTime.MinValue)
                request.OpenDateTo = DateTime.Now;
            if (request.ClosedDateFrom == DateTime.MinValue)
                request.ClosedDateFrom = Convert.ToDateTime("1/1/1900");
            if (request.ClosedDateTo == DateTime.MinValue)
                request.ClosedDateTo = DateTime.Now;

            // Selecting all four party types or none both mean no party-type filter. A partial
            // selection leaves AllPartyTypes as the caller set it.
            if (request.ShowAttorneys && request.ShowDefendants && request.ShowJudges && request.ShowPlaintiffs)
            {
                request.AllPartyTypes = true;
            }
            if (request.ShowAttorneys == false && request.ShowDefendants == false && request.ShowJudges == false && request.ShowPlaintiffs == false)
            {
                request.AllPartyTypes = true;
            }
        }

        /// <summary>
        /// Splits "Last, First Middle" at the first comma and then at the first space of the
        /// remainder. For example, "Smith, John Paul Jr" gives last "Smith", first "John" and
        /// middle "Paul Jr". The argument must not be null.
        /// </summary>
        private void ParseNameArguments(string arg, ref string lastName, ref string firstName, ref string middleName)
        {
            if (arg.Contains(","))
            {
                lastName = arg.Substring(0, arg.IndexOf(Convert.ToChar(","))).Trim();
                // Takes everything after the first comma, so "Smith," yields an empty first name
                // and no middle name.
                firstName = arg.Substring(arg.IndexOf(Convert.ToChar(",")) + 1, arg.Length - arg.IndexOf(Convert.ToChar(",")) - 1).Trim();

                if (firstName.Contains(" "))
                {
                    middleName = firstName.Substring(firstName.IndexOf(Convert.ToChar(" ")), firstName.Length - firstName.IndexOf(Convert.ToChar(" "))).Trim();
                    firstName = firstName.Substring(0, firstName.IndexOf(Convert.ToChar(" "))).Trim();
                }
            }
        }
    }
}
