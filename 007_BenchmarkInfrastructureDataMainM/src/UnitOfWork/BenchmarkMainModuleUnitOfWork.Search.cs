/*
 * Each method wraps one stored-procedure function import that returns SearchView rows. It turns
 * every argument into a named ObjectParameter and runs the import through the base context's
 * ExecuteFunction. A null argument still yields a parameter, built from the CLR type alone, so the
 * procedure gets a typed database null rather than losing the parameter. The case-number and name
 * imports end with a DivisionId parameter; the booking-number and citation-number imports have
 * none. SearchRepository calls all four and copies the returned rows into arrays.
 */
namespace Benchmark.Infrastructure.Data.MainModule.UnitOfWork {
    using System;
    using System.Data.Entity.Core.Objects;
    using Benchmark.Domain.MainModule.Entities;

    /// <summary>
    /// The case-search function imports (stored procedures CasesFor*Search, returning SearchView
    /// rows), which the 008 fake unit of work and 007 SearchRepository use.
    /// </summary>
    public partial class BenchmarkMainModuleUnitOfWork {
        /// <summary>
        /// Virtual, so a subclass can override the import and supply rows without a database. Each
        /// of the nineteen arguments becomes one parameter below.
        /// </summary>
        public virtual ObjectResult<SearchView> CasesForCaseNumberSearch(Nullable<int> partyID, string caseNumber, Nullable<bool> viewCaseMarkedHiddenFromWeb, Nullable<bool> webSearchJuvenile, Nullable<bool> excludeFromSearchResultsOnWeb, Nullable<bool> casePartyAccess, Nullable<int> showAkaNames, Nullable<int> yearOfBirth, Nullable<System.DateTime> openDateFrom, Nullable<System.DateTime> openDateTo, Nullable<System.DateTime> closeDateFrom, Nullable<System.DateTime> closeDateTo, string courtTypes, Nullable<bool> showAllPartyTypes, Nullable<bool> showAttorneys, Nullable<bool> showJudges, Nullable<bool> showPlaintiffs, Nullable<bool> showDefendants, Nullable<int> divisionId)
        {
            // ObjectParameter(name, value) takes its type from the value. ObjectParameter(name,
            // typeof(int)) carries no value, so a null partyID reaches the procedure as a null
            // int.
            ObjectParameter partyIDParameter = partyID != null ? new ObjectParameter("PartyID", partyID) : new ObjectParameter("PartyID", typeof(int));
            // Only null takes the typed-null branch. An empty caseNumber is sent as an empty
            // string value, so the procedure receives "" and null as different inputs.
            ObjectParameter caseNumberParameter = caseNumber != null ? new ObjectParameter("CaseNumber", caseNumber) : new ObjectParameter("CaseNumber", typeof(string));
            // The four access flags come from SearchRepository.HasRight, which returns a plain
            // bool. From that caller they are never null, so the typed-null branch is not taken.
            ObjectParameter viewCaseMarkedHiddenFromWebParameter = viewCaseMarkedHiddenFromWeb != null ? new ObjectParameter("ViewCaseMarkedHiddenFromWeb", viewCaseMarkedHiddenFromWeb) : new ObjectParameter("ViewCaseMarkedHiddenFromWeb", typeof(bool));
            // WebSearchJuvenile is false unless the party holds that right with CanAccess set.
            ObjectParameter webSearchJuvenileParameter = webSearchJuvenile != null ? new ObjectParameter("WebSearchJuvenile", webSearchJuvenile) : new ObjectParameter("WebSearchJuvenile", typeof(bool));
            // ExcludeFromSearchResultsOnWeb follows the same rule: it is a plain true or false
            // from the party's rights.
            ObjectParameter excludeFromSearchResultsOnWebParameter = excludeFromSearchResultsOnWeb != null ? new ObjectParameter("ExcludeFromSearchResultsOnWeb", excludeFromSearchResultsOnWeb) : new ObjectParameter("ExcludeFromSearchResultsOnWeb", typeof(bool));
            // CasePartyAccess is the last of the four access flags, in the same order
            // SearchRepository computes them.
            ObjectParameter casePartyAccessParameter = casePartyAccess != null ? new ObjectParameter("CasePartyAccess", casePartyAccess) : new ObjectParameter("CasePartyAccess", typeof(bool));
            // SearchRepository passes the fixed value 1, so from that caller ShowAkaNames is sent
            // as an int value.
            ObjectParameter showAkaNamesParameter = showAkaNames != null ? new ObjectParameter("ShowAkaNames", showAkaNames) : new ObjectParameter("ShowAkaNames", typeof(int));
            // SearchRepository passes null, so from that caller YearOfBirth always goes out as a
            // typed null int.
            ObjectParameter yearOfBirthParameter = yearOfBirth != null ? new ObjectParameter("YearOfBirth", yearOfBirth) : new ObjectParameter("YearOfBirth", typeof(int));
            // Each date bound is sent as given. A null bound reaches the procedure as a null
            // DateTime, and this method does not compare a From bound with its To bound.
            ObjectParameter openDateFromParameter = openDateFrom != null ? new ObjectParameter("OpenDateFrom", openDateFrom) : new ObjectParameter("OpenDateFrom", typeof(System.DateTime));
            ObjectParameter openDateToParameter = openDateTo != null ? new ObjectParameter("OpenDateTo", openDateTo) : new ObjectParameter("OpenDateTo", typeof(System.DateTime));
            // The procedure's names are CloseDateFrom and CloseDateTo, while SearchRepository
            // reads request.ClosedDateFrom and ClosedDateTo. What the import matches is the string
            // given to ObjectParameter, not the C# argument name.
            ObjectParameter closeDateFromParameter = closeDateFrom != null ? new ObjectParameter("CloseDateFrom", closeDateFrom) : new ObjectParameter("CloseDateFrom", typeof(System.DateTime));
            ObjectParameter closeDateToParameter = closeDateTo != null ? new ObjectParameter("CloseDateTo", closeDateTo) : new ObjectParameter("CloseDateTo", typeof(System.DateTime));
            // From SearchRepository this is never null, because its CourtTypes helper turns a null
            // list into string.Empty. So the procedure receives an empty string, and a list {3, 7}
            // arrives as "3,7".
            ObjectParameter courtTypesParameter = courtTypes != null ? new ObjectParameter("CourtTypes", courtTypes) : new ObjectParameter("CourtTypes", typeof(string));
            // ShowAllPartyTypes is fed from request.AllPartyTypes. The four Show flags after it
            // are passed independently; this method does not combine them.
            ObjectParameter showAllPartyTypesParameter = showAllPartyTypes != null ? new ObjectParameter("ShowAllPartyTypes", showAllPartyTypes) : new ObjectParameter("ShowAllPartyTypes", typeof(bool));
            // ShowAttorneys comes from request.ShowAttorneys and is sent as a bool value, or as a
            // typed null if the caller passes null.
            ObjectParameter showAttorneysParameter = showAttorneys != null ? new ObjectParameter("ShowAttorneys", showAttorneys) : new ObjectParameter("ShowAttorneys", typeof(bool));
            ObjectParameter showJudgesParameter = showJudges != null ? new ObjectParameter("ShowJudges", showJudges) : new ObjectParameter("ShowJudges", typeof(bool));
            ObjectParameter showPlaintiffsParameter = showPlaintiffs != null ? new ObjectParameter("ShowPlaintiffs", showPlaintiffs) : new ObjectParameter("ShowPlaintiffs", typeof(bool));
            // ShowDefendants is the last party-type flag; in this import it is followed only by
            // DivisionId.
            ObjectParameter showDefendantsParameter = showDefendants != null ? new ObjectParameter("ShowDefendants", showDefendants) : new ObjectParameter("ShowDefendants", typeof(bool));
            // SearchRepository passes null for divisionId, so DivisionId goes out as a typed null
            // int.
            ObjectParameter divisionIdParameter = divisionId != null ? new ObjectParameter("DivisionId", divisionId) : new ObjectParameter("DivisionId", typeof(int));

            // The function name string must match the import's name in the model. The call passes
            // all nineteen parameters built above and returns an ObjectResult, which can be
            // enumerated only once, which is why SearchRepository copies it with ToArray.
            return base.ExecuteFunction<SearchView>("CasesForCaseNumberSearch", partyIDParameter, caseNumberParameter, viewCaseMarkedHiddenFromWebParameter, webSearchJuvenileParameter, excludeFromSearchResultsOnWebParameter, casePartyAccessParameter, showAkaNamesParameter, yearOfBirthParameter, openDateFromParameter, openDateToParameter, closeDateFromParameter, closeDateToParameter, courtTypesParameter, showAllPartyTypesParameter, showAttorneysParameter, showJudgesParameter, showPlaintiffsParameter, showDefendantsParameter, divisionIdParameter);
        }

        /// <summary>
        /// Same shape as the case-number import, but the single search value is replaced by three
        /// name parts, giving twenty-one arguments.
        /// </summary>
        public virtual ObjectResult<SearchView> CasesForNameSearch(Nullable<int> partyID, string lastOrBusinessName, string firstName, string middleName, Nullable<bool> viewCaseMarkedHiddenFromWeb, Nullable<bool> webSearchJuvenile, Nullable<bool> excludeFromSearchResultsOnWeb, Nullable<bool> casePartyAccess, Nullable<int> showAkaNames, Nullable<int> yearOfBirth, Nullable<System.DateTime> openDateFrom, Nullable<System.DateTime> openDateTo, Nullable<System.DateTime> closeDateFrom, Nullable<System.DateTime> closeDateTo, string courtTypes, Nullable<bool> showAllPartyTypes, Nullable<bool> showAttorneys, Nullable<bool> showJudges, Nullable<bool> showPlaintiffs, Nullable<bool> showDefendants, Nullable<int> divisionId)
        {
            ObjectParameter partyIDParameter = partyID != null ? new ObjectParameter("PartyID", partyID) : new ObjectParameter("PartyID", typeof(int));
            // SearchRepository forwards lastOrBusinessName, firstName and middleName unchanged, so
            // a null part is sent as a typed null string and an empty part as an empty string.
            ObjectParameter lastOrBusinessNameParameter = lastOrBusinessName != null ? new ObjectParameter("LastOrBusinessName", lastOrBusinessName) : new ObjectParameter("LastOrBusinessName", typeof(string));
            ObjectParameter firstNameParameter = firstName != null ? new ObjectParameter("FirstName", firstName) : new ObjectParameter("FirstName", typeof(string));
            ObjectParameter middleNameParameter = middleName != null ? new ObjectParameter("MiddleName", middleName) : new ObjectParameter("MiddleName", typeof(string));
            // From here the flag, date, court-type and party-type parameters are built as in
            // CasesForCaseNumberSearch, under the same names, so both procedures receive the same
            // filters.
            ObjectParameter viewCaseMarkedHiddenFromWebParameter = viewCaseMarkedHiddenFromWeb != null ? new ObjectParameter("ViewCaseMarkedHiddenFromWeb", viewCaseMarkedHiddenFromWeb) : new ObjectParameter("ViewCaseMarkedHiddenFromWeb", typeof(bool));
            ObjectParameter webSearchJuvenileParameter = webSearchJuvenile != null ? new ObjectParameter("WebSearchJuvenile", webSearchJuvenile) : new ObjectParameter("WebSearchJuvenile", typeof(bool));
            ObjectParameter excludeFromSearchResultsOnWebParameter = excludeFromSearchResultsOnWeb != null ? new ObjectParameter("ExcludeFromSearchResultsOnWeb", excludeFromSearchResultsOnWeb) : new ObjectParameter("ExcludeFromSearchResultsOnWeb", typeof(bool));
            ObjectParameter casePartyAccessParameter = casePartyAccess != null ? new ObjectParameter("CasePartyAccess", casePartyAccess) : new ObjectParameter("CasePartyAccess", typeof(bool));
            // Sent as 1 from SearchRepository, as in the other searches.
            ObjectParameter showAkaNamesParameter = showAkaNames != null ? new ObjectParameter("ShowAkaNames", showAkaNames) : new ObjectParameter("ShowAkaNames", typeof(int));
            ObjectParameter yearOfBirthParameter = yearOfBirth != null ? new ObjectParameter("YearOfBirth", yearOfBirth) : new ObjectParameter("YearOfBirth", typeof(int));
            ObjectParameter openDateFromParameter = openDateFrom != null ? new ObjectParameter("OpenDateFrom", openDateFrom) : new ObjectParameter("OpenDateFrom", typeof(System.DateTime));
            ObjectParameter openDateToParameter = openDateTo != null ? new ObjectParameter("OpenDateTo", openDateTo) : new ObjectParameter("OpenDateTo", typeof(System.DateTime));
            ObjectParameter closeDateFromParameter = closeDateFrom != null ? new ObjectParameter("CloseDateFrom", closeDateFrom) : new ObjectParameter("CloseDateFrom", typeof(System.DateTime));
            ObjectParameter closeDateToParameter = closeDateTo != null ? new ObjectParameter("CloseDateTo", closeDateTo) : new ObjectParameter("CloseDateTo", typeof(System.DateTime));
            // CourtTypes stays one comma-separated string; this method passes the joined text as a
            // single parameter and does not split it.
            ObjectParameter courtTypesParameter = courtTypes != null ? new ObjectParameter("CourtTypes", courtTypes) : new ObjectParameter("CourtTypes", typeof(string));
            ObjectParameter showAllPartyTypesParameter = showAllPartyTypes != null ? new ObjectParameter("ShowAllPartyTypes", showAllPartyTypes) : new ObjectParameter("ShowAllPartyTypes", typeof(bool));
            ObjectParameter showAttorneysParameter = showAttorneys != null ? new ObjectParameter("ShowAttorneys", showAttorneys) : new ObjectParameter("ShowAttorneys", typeof(bool));
            ObjectParameter showJudgesParameter = showJudges != null ? new ObjectParameter("ShowJudges", showJudges) : new ObjectParameter("ShowJudges", typeof(bool));
            ObjectParameter showPlaintiffsParameter = showPlaintiffs != null ? new ObjectParameter("ShowPlaintiffs", showPlaintiffs) : new ObjectParameter("ShowPlaintiffs", typeof(bool));
            ObjectParameter showDefendantsParameter = showDefendants != null ? new ObjectParameter("ShowDefendants", showDefendants) : new ObjectParameter("ShowDefendants", typeof(bool));
            // DivisionId again closes the list; with null from SearchRepository it is sent as a
            // typed null int.
            ObjectParameter divisionIdParameter = divisionId != null ? new ObjectParameter("DivisionId", divisionId) : new ObjectParameter("DivisionId", typeof(int));

            // Twenty-one parameters reach CasesForNameSearch, and the caller reads the rows from
            // the returned result.
            return base.ExecuteFunction<SearchView>("CasesForNameSearch", partyIDParameter, lastOrBusinessNameParameter, firstNameParameter, middleNameParameter, viewCaseMarkedHiddenFromWebParameter, webSearchJuvenileParameter, excludeFromSearchResultsOnWebParameter, casePartyAccessParameter, showAkaNamesParameter, yearOfBirthParameter, openDateFromParameter, openDateToParameter, closeDateFromParameter, closeDateToParameter, courtTypesParameter, showAllPartyTypesParameter, showAttorneysParameter, showJudgesParameter, showPlaintiffsParameter, showDefendantsParameter, divisionIdParameter);
        }

        /// <summary>
        /// Booking-number import: eighteen arguments, the case-number list without divisionId, so
        /// there is no division value to pass.
        /// </summary>
        public virtual ObjectResult<SearchView> CasesForBookingNumberSearch(Nullable<int> partyID, string bookingNumber, Nullable<bool> viewCaseMarkedHiddenFromWeb, Nullable<bool> webSearchJuvenile, Nullable<bool> excludeFromSearchResultsOnWeb, Nullable<bool> casePartyAccess, Nullable<int> showAkaNames, Nullable<int> yearOfBirth, Nullable<System.DateTime> openDateFrom, Nullable<System.DateTime> openDateTo, Nullable<System.DateTime> closeDateFrom, Nullable<System.DateTime> closeDateTo, string courtTypes, Nullable<bool> showAllPartyTypes, Nullable<bool> showAttorneys, Nullable<bool> showJudges, Nullable<bool> showPlaintiffs, Nullable<bool> showDefendants)
        {
            ObjectParameter partyIDParameter = partyID != null ? new ObjectParameter("PartyID", partyID) : new ObjectParameter("PartyID", typeof(int));
            // SearchRepository.BookingNumberSearch fills bookingNumber from request.Argument; a
            // null Argument becomes a typed null string parameter.
            ObjectParameter bookingNumberParameter = bookingNumber != null ? new ObjectParameter("BookingNumber", bookingNumber) : new ObjectParameter("BookingNumber", typeof(string));
            ObjectParameter viewCaseMarkedHiddenFromWebParameter = viewCaseMarkedHiddenFromWeb != null ? new ObjectParameter("ViewCaseMarkedHiddenFromWeb", viewCaseMarkedHiddenFromWeb) : new ObjectParameter("ViewCaseMarkedHiddenFromWeb", typeof(bool));
            ObjectParameter webSearchJuvenileParameter = webSearchJuvenile != null ? new ObjectParameter("WebSearchJuvenile", webSearchJuvenile) : new ObjectParameter("WebSearchJuvenile", typeof(bool));
            ObjectParameter excludeFromSearchResultsOnWebParameter = excludeFromSearchResultsOnWeb != null ? new ObjectParameter("ExcludeFromSearchResultsOnWeb", excludeFromSearchResultsOnWeb) : new ObjectParameter("ExcludeFromSearchResultsOnWeb", typeof(bool));
            ObjectParameter casePartyAccessParameter = casePartyAccess != null ? new ObjectParameter("CasePartyAccess", casePartyAccess) : new ObjectParameter("CasePartyAccess", typeof(bool));
            // ShowAkaNames and YearOfBirth are still sent for this import; from SearchRepository
            // they are 1 and a null int, as for the other searches.
            ObjectParameter showAkaNamesParameter = showAkaNames != null ? new ObjectParameter("ShowAkaNames", showAkaNames) : new ObjectParameter("ShowAkaNames", typeof(int));
            ObjectParameter yearOfBirthParameter = yearOfBirth != null ? new ObjectParameter("YearOfBirth", yearOfBirth) : new ObjectParameter("YearOfBirth", typeof(int));
            ObjectParameter openDateFromParameter = openDateFrom != null ? new ObjectParameter("OpenDateFrom", openDateFrom) : new ObjectParameter("OpenDateFrom", typeof(System.DateTime));
            ObjectParameter openDateToParameter = openDateTo != null ? new ObjectParameter("OpenDateTo", openDateTo) : new ObjectParameter("OpenDateTo", typeof(System.DateTime));
            ObjectParameter closeDateFromParameter = closeDateFrom != null ? new ObjectParameter("CloseDateFrom", closeDateFrom) : new ObjectParameter("CloseDateFrom", typeof(System.DateTime));
            ObjectParameter closeDateToParameter = closeDateTo != null ? new ObjectParameter("CloseDateTo", closeDateTo) : new ObjectParameter("CloseDateTo", typeof(System.DateTime));
            // The court type string is passed as a value even when empty, because only null takes
            // the typed-null branch.
            ObjectParameter courtTypesParameter = courtTypes != null ? new ObjectParameter("CourtTypes", courtTypes) : new ObjectParameter("CourtTypes", typeof(string));
            ObjectParameter showAllPartyTypesParameter = showAllPartyTypes != null ? new ObjectParameter("ShowAllPartyTypes", showAllPartyTypes) : new ObjectParameter("ShowAllPartyTypes", typeof(bool));
            ObjectParameter showAttorneysParameter = showAttorneys != null ? new ObjectParameter("ShowAttorneys", showAttorneys) : new ObjectParameter("ShowAttorneys", typeof(bool));
            ObjectParameter showJudgesParameter = showJudges != null ? new ObjectParameter("ShowJudges", showJudges) : new ObjectParameter("ShowJudges", typeof(bool));
            ObjectParameter showPlaintiffsParameter = showPlaintiffs != null ? new ObjectParameter("ShowPlaintiffs", showPlaintiffs) : new ObjectParameter("ShowPlaintiffs", typeof(bool));
            // ShowDefendants is the last parameter here, since this import has no DivisionId.
            ObjectParameter showDefendantsParameter = showDefendants != null ? new ObjectParameter("ShowDefendants", showDefendants) : new ObjectParameter("ShowDefendants", typeof(bool));

            // The parameter list mirrors the eighteen arguments one to one.
            return base.ExecuteFunction<SearchView>("CasesForBookingNumberSearch", partyIDParameter, bookingNumberParameter, viewCaseMarkedHiddenFromWebParameter, webSearchJuvenileParameter, excludeFromSearchResultsOnWebParameter, casePartyAccessParameter, showAkaNamesParameter, yearOfBirthParameter, openDateFromParameter, openDateToParameter, closeDateFromParameter, closeDateToParameter, courtTypesParameter, showAllPartyTypesParameter, showAttorneysParameter, showJudgesParameter, showPlaintiffsParameter, showDefendantsParameter);
        }

        /// <summary>
        /// Citation-number import, parallel to the booking-number import: eighteen arguments and no
        /// DivisionId.
        /// </summary>
        public virtual ObjectResult<SearchView> CasesForCitationNumberSearch(Nullable<int> partyID, string citationNumber, Nullable<bool> viewCaseMarkedHiddenFromWeb, Nullable<bool> webSearchJuvenile, Nullable<bool> excludeFromSearchResultsOnWeb, Nullable<bool> casePartyAccess, Nullable<int> showAkaNames, Nullable<int> yearOfBirth, Nullable<System.DateTime> openDateFrom, Nullable<System.DateTime> openDateTo, Nullable<System.DateTime> closeDateFrom, Nullable<System.DateTime> closeDateTo, string courtTypes, Nullable<bool> showAllPartyTypes, Nullable<bool> showAttorneys, Nullable<bool> showJudges, Nullable<bool> showPlaintiffs, Nullable<bool> showDefendants)
        {
            ObjectParameter partyIDParameter = partyID != null ? new ObjectParameter("PartyID", partyID) : new ObjectParameter("PartyID", typeof(int));
            // SearchRepository.CitationNumberSearch fills citationNumber from request.Argument,
            // the same request field the booking search uses. Which search runs is chosen by the
            // method called, not by the request.
            ObjectParameter citationNumberParameter = citationNumber != null ? new ObjectParameter("CitationNumber", citationNumber) : new ObjectParameter("CitationNumber", typeof(string));
            ObjectParameter viewCaseMarkedHiddenFromWebParameter = viewCaseMarkedHiddenFromWeb != null ? new ObjectParameter("ViewCaseMarkedHiddenFromWeb", viewCaseMarkedHiddenFromWeb) : new ObjectParameter("ViewCaseMarkedHiddenFromWeb", typeof(bool));
            ObjectParameter webSearchJuvenileParameter = webSearchJuvenile != null ? new ObjectParameter("WebSearchJuvenile", webSearchJuvenile) : new ObjectParameter("WebSearchJuvenile", typeof(bool));
            ObjectParameter excludeFromSearchResultsOnWebParameter = excludeFromSearchResultsOnWeb != null ? new ObjectParameter("ExcludeFromSearchResultsOnWeb", excludeFromSearchResultsOnWeb) : new ObjectParameter("ExcludeFromSearchResultsOnWeb", typeof(bool));
            // Because each flag comes from HasRight, a party without a matching right sends false,
            // not null.
            ObjectParameter casePartyAccessParameter = casePartyAccess != null ? new ObjectParameter("CasePartyAccess", casePartyAccess) : new ObjectParameter("CasePartyAccess", typeof(bool));
            ObjectParameter showAkaNamesParameter = showAkaNames != null ? new ObjectParameter("ShowAkaNames", showAkaNames) : new ObjectParameter("ShowAkaNames", typeof(int));
            ObjectParameter yearOfBirthParameter = yearOfBirth != null ? new ObjectParameter("YearOfBirth", yearOfBirth) : new ObjectParameter("YearOfBirth", typeof(int));
            // OpenDateFrom and OpenDateTo come from the request's open-date range; a missing bound
            // is sent as a typed null DateTime.
            ObjectParameter openDateFromParameter = openDateFrom != null ? new ObjectParameter("OpenDateFrom", openDateFrom) : new ObjectParameter("OpenDateFrom", typeof(System.DateTime));
            ObjectParameter openDateToParameter = openDateTo != null ? new ObjectParameter("OpenDateTo", openDateTo) : new ObjectParameter("OpenDateTo", typeof(System.DateTime));
            // The closed-date bounds follow the same rule, under the CloseDate names.
            ObjectParameter closeDateFromParameter = closeDateFrom != null ? new ObjectParameter("CloseDateFrom", closeDateFrom) : new ObjectParameter("CloseDateFrom", typeof(System.DateTime));
            ObjectParameter closeDateToParameter = closeDateTo != null ? new ObjectParameter("CloseDateTo", closeDateTo) : new ObjectParameter("CloseDateTo", typeof(System.DateTime));
            ObjectParameter courtTypesParameter = courtTypes != null ? new ObjectParameter("CourtTypes", courtTypes) : new ObjectParameter("CourtTypes", typeof(string));
            ObjectParameter showAllPartyTypesParameter = showAllPartyTypes != null ? new ObjectParameter("ShowAllPartyTypes", showAllPartyTypes) : new ObjectParameter("ShowAllPartyTypes", typeof(bool));
            ObjectParameter showAttorneysParameter = showAttorneys != null ? new ObjectParameter("ShowAttorneys", showAttorneys) : new ObjectParameter("ShowAttorneys", typeof(bool));
            ObjectParameter showJudgesParameter = showJudges != null ? new ObjectParameter("ShowJudges", showJudges) : new ObjectParameter("ShowJudges", typeof(bool));
            ObjectParameter showPlaintiffsParameter = showPlaintiffs != null ? new ObjectParameter("ShowPlaintiffs", showPlaintiffs) : new ObjectParameter("ShowPlaintiffs", typeof(bool));
            ObjectParameter showDefendantsParameter = showDefendants != null ? new ObjectParameter("ShowDefendants", showDefendants) : new ObjectParameter("ShowDefendants", typeof(bool));

            // Runs CasesForCitationNumberSearch with the eighteen parameters and returns the
            // result, which the caller can read only once.
            return base.ExecuteFunction<SearchView>("CasesForCitationNumberSearch", partyIDParameter, citationNumberParameter, viewCaseMarkedHiddenFromWebParameter, webSearchJuvenileParameter, excludeFromSearchResultsOnWebParameter, casePartyAccessParameter, showAkaNamesParameter, yearOfBirthParameter, openDateFromParameter, openDateToParameter, closeDateFromParameter, closeDateToParameter, courtTypesParameter, showAllPartyTypesParameter, showAttorneysParameter, showJudgesParameter, showPlaintiffsParameter, showDefendantsParameter);
        }

    }
}
