/*
 * Runs four case searches by passing the searching party, four access flags taken from its rights
 * and the request's filters to the unit of work's CasesFor*Search imports, then copying the
 * returned rows into arrays. Every search checks its arguments first, then turns the party's
 * rights into yes/no flags and the request's court type list into one comma-joined string. The
 * add, modify and remove members of the repository contract all refuse with an
 * InvalidOperationException that is logged before it is thrown.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    using System;
    using System.Globalization;
    using System.Linq;
    using Benchmark.Domain.MainModule.Entities;
    using Benchmark.Domain.MainModule.Search;
    using Benchmark.Infrastructure.Data.MainModule.Resources;
    using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
    using FENRIZA.Domain.Core;
    using FENRIZA.Infrastructure.CrossCutting.Logging;

    /// <summary>
    /// Case searches through the CasesFor*Search procedures. The searching party's id and rights
    /// (ViewCaseMarkedHiddenFromWeb, WebSearchJuvenile, ExcludeFromSearchResultsOnWeb,
    /// CasePartyAccess) and the request's court types, date ranges and party types limit the
    /// cases found. Search results are read only.
    /// </summary>
    public class SearchRepository : ISearchRepository
    {
        /// <summary>
        /// Source of the four search imports; it is also what the UnitOfWork property returns, and
        /// it is set once in the constructor and never replaced.
        /// </summary>
        private readonly IMainModuleUnitOfWork _unitOfWork;
        /// <summary>
        /// Receives the error message each time a read-only exception is built.
        /// </summary>
        private readonly ITraceManager _traceManager;

        /// <summary>
        /// Both dependencies are required: a null one throws ArgumentNullException here, so no
        /// later method has to test them.
        /// </summary>
        public SearchRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
        {
            if (unitOfWork == null)
                throw new ArgumentNullException("unitOfWork");
            if (traceManager == null)
                throw new ArgumentNullException("traceManager");
            _unitOfWork = unitOfWork;
            _traceManager = traceManager;
        }

        public IUnitOfWork UnitOfWork
        {
            get { return _unitOfWork; }
        }

        /// <summary>
        /// Add, Modify and Remove ignore their item, even a null one, and always throw the
        /// exception that ReadOnly builds and logs.
        /// </summary>
        public void Add(SearchView item)
        {
            throw ReadOnly();
        }

        public void Modify(SearchView item)
        {
            throw ReadOnly();
        }

        public void Remove(SearchView item)
        {
            throw ReadOnly();
        }

        /// <summary>
        /// The case number comes as its own argument, not from request.Argument. showAkaNames is
        /// always sent as 1, and yearOfBirth and divisionId as null. ToArray reads every row before
        /// the method returns.
        /// </summary>
        public SearchView[] CaseNumberSearch(cParty party, string caseNumber, SearchRequest request)
        {
            Check(party, request);
            return _unitOfWork.CasesForCaseNumberSearch(party.PartyID, caseNumber,
                HasRight(party, "ViewCaseMarkedHiddenFromWeb"), HasRight(party, "WebSearchJuvenile"), HasRight(party, "ExcludeFromSearchResultsOnWeb"), HasRight(party, "CasePartyAccess"),
                1, null, request.OpenDateFrom, request.OpenDateTo, request.ClosedDateFrom, request.ClosedDateTo, CourtTypes(request),
                request.AllPartyTypes, request.ShowAttorneys, request.ShowJudges, request.ShowPlaintiffs, request.ShowDefendants, null).ToArray();
        }

        /// <summary>
        /// Uses the same rights, dates, court types and party-type filters as CaseNumberSearch. The
        /// three name parts are forwarded unchanged, so null and empty parts stay distinct.
        /// </summary>
        public SearchView[] NameSearch(cParty party, string lastOrBusinessName, string firstName, string middleName, SearchRequest request)
        {
            Check(party, request);
            return _unitOfWork.CasesForNameSearch(party.PartyID, lastOrBusinessName, firstName, middleName,
                HasRight(party, "ViewCaseMarkedHiddenFromWeb"), HasRight(party, "WebSearchJuvenile"), HasRight(party, "ExcludeFromSearchResultsOnWeb"), HasRight(party, "CasePartyAccess"),
                1, null, request.OpenDateFrom, request.OpenDateTo, request.ClosedDateFrom, request.ClosedDateTo, CourtTypes(request),
                request.AllPartyTypes, request.ShowAttorneys, request.ShowJudges, request.ShowPlaintiffs, request.ShowDefendants, null).ToArray();
        }

        /// <summary>
        /// Booking and citation searches both take their value from request.Argument. Their imports
        /// have no DivisionId, so the argument list ends at ShowDefendants.
        /// </summary>
        public SearchView[] BookingNumberSearch(cParty party, SearchRequest request)
        {
            Check(party, request);
            return _unitOfWork.CasesForBookingNumberSearch(party.PartyID, request.Argument,
                HasRight(party, "ViewCaseMarkedHiddenFromWeb"), HasRight(party, "WebSearchJuvenile"), HasRight(party, "ExcludeFromSearchResultsOnWeb"), HasRight(party, "CasePartyAccess"),
                1, null, request.OpenDateFrom, request.OpenDateTo, request.ClosedDateFrom, request.ClosedDateTo, CourtTypes(request),
                request.AllPartyTypes, request.ShowAttorneys, request.ShowJudges, request.ShowPlaintiffs, request.ShowDefendants).ToArray();
        }

        public SearchView[] CitationNumberSearch(cParty party, SearchRequest request)
        {
            Check(party, request);
            return _unitOfWork.CasesForCitationNumberSearch(party.PartyID, request.Argument,
                HasRight(party, "ViewCaseMarkedHiddenFromWeb"), HasRight(party, "WebSearchJuvenile"), HasRight(party, "ExcludeFromSearchResultsOnWeb"), HasRight(party, "CasePartyAccess"),
                1, null, request.OpenDateFrom, request.OpenDateTo, request.ClosedDateFrom, request.ClosedDateTo, CourtTypes(request),
                request.AllPartyTypes, request.ShowAttorneys, request.ShowJudges, request.ShowPlaintiffs, request.ShowDefendants).ToArray();
        }

        /// <summary>
        /// Runs first in every search, so a null party or request fails with ArgumentNullException
        /// before HasRight or CourtTypes dereferences it.
        /// </summary>
        private static void Check(cParty party, SearchRequest request)
        {
            if (party == null)
                throw new ArgumentNullException("party");
            if (request == null)
                throw new ArgumentNullException("request");
        }

        private static string CourtTypes(SearchRequest request)
        {
            // Example: court types {2, 15} give "2,15". An empty list gives "", the same result as
            // a null list. Invariant formatting keeps the text independent of the thread's
            // culture.
            return request.CourtTypes == null ? string.Empty : string.Join(",", request.CourtTypes.Select(id => id.ToString(CultureInfo.InvariantCulture)));
        }

        private static bool HasRight(cParty party, string rightName)
        {
            // True only if some right has this name (compared ignoring case) and has CanAccess
            // set. A null Rights list, or a matching right with CanAccess false, gives false.
            // Duplicate rights make no difference.
            return party.Rights != null && party.Rights.Any(r => string.Equals(r.RightName, rightName, StringComparison.OrdinalIgnoreCase) && r.CanAccess);
        }

        /// <summary>
        /// Returns the exception rather than throwing it, so callers write throw ReadOnly() and the
        /// throw sits at their own line.
        /// </summary>
        private InvalidOperationException ReadOnly()
        {
            // GetType().Name is the runtime type, so a subclass's name appears in the message.
            string message = string.Format(CultureInfo.InvariantCulture, "{0}: search results are read only.", GetType().Name);
            _traceManager.TraceError(message);
            return new InvalidOperationException(message);
        }
    }
}
