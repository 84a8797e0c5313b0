/*
 * Forwards calls to an `ICcisGetService`, timing each one and writing a log entry that records the
 * call's arguments, its reply and details of the current user. Each public method wraps its
 * service call in a lambda and collects its arguments into an anonymous object. It then hands both
 * to `LogTime`, which runs the call, builds the entry and returns the reply unchanged. The
 * service, the log writer and the user are set once in the constructor and shared by every call. A
 * call that throws leaves no log entry, because the exception leaves `LogTime` before the entry is
 * built.
 */
using Benchmark.Core;
using Clerk.CaseManagement.CCIS.Contracts;
using Clerk.CaseManagement.CCIS.Contracts.Model.Reply;
using Clerk.CaseManagement.CCIS.Contracts.Model.SearchCriteria;
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;
using System;
using System.Diagnostics;

namespace Benchmark.Data.CalsaVex
{
    /// <summary>
    /// Every public member returns the service's reply object as is, so callers see the same types
    /// they would get from the service directly.
    /// </summary>
    internal class ServiceWrapper
    {
        /// <summary>
        /// The target of every forwarded call; the constructor does not check it for null, so a
        /// null service surfaces as a `NullReferenceException` on the first call rather than at
        /// construction.
        /// </summary>
        private ICcisGetService _service;
        /// <summary>
        /// Receives one entry per successful call; it is built here from the connection, user and
        /// cache, so every wrapper method shares this one log writer.
        /// </summary>
        private dalLog Log;
        /// <summary>
        /// Supplies the request and session fields copied into each log entry; if it is null,
        /// `LogTime` throws only after the service call has already run.
        /// </summary>
        private IUser User;

        /// <summary>
        /// The cache and connection are used only to build the log writer; none of them is kept
        /// apart from the user and service.
        /// </summary>
        public ServiceWrapper(IUser user, ConnectionInfo connection, ICache cache, ICcisGetService service)
        {
            _service = service;
            Log = new dalLog(connection, user, cache);
            User = user;
        }

        /// <summary>
        /// Runs `action`, then logs `method` with the elapsed time, the serialized `pars` and the
        /// serialized result, and returns the result. `pars` is expected to be an anonymous object
        /// so that the JSON shows each argument under its name.
        /// </summary>
        private T LogTime<T>(string method, Func<T> action, object pars)
        {
            // Timing starts just before the call so that the recorded figure covers only the
            // service round trip.
            Stopwatch stopwatch = new Stopwatch();
            stopwatch.Start();
            // If this throws, the exception propagates before `CreateEntry`, which is why
            // `ActionResult` is always "SUCCESS" in entries written here.
            T result = action();
            // `Action` is the first initializer to run, so `ElapsedMilliseconds` is read before
            // either serialization; a call taking 1234 ms to `GetCase` gives "GetCase - 1234
            // milliseconds". Parameters use default JSON settings, while the result goes through
            // `DynamicContractResolver`. A failure in serialization or in `CreateEntry` throws
            // here, and the service's reply is then lost to the caller even though the call
            // succeeded.
            Log.CreateEntry(new LogEntry()
            {
                Action = method + " - " + stopwatch.ElapsedMilliseconds.ToString() + " milliseconds",
                Pars = JsonConvert.SerializeObject(pars),
                Result = JsonConvert.SerializeObject(result, new JsonSerializerSettings { ContractResolver = new DynamicContractResolver() }),
                ActionResult = "SUCCESS",
                ApplicationPath = User.ApplicationPath,
                DisplayName = User.DisplayName,
                PartyId = User.PartyId,
                RawUrl = User.RawUrl,
                SessionId = User.SessionId,
                Url = User.Url,
                UrlReferrer = User.UrlReferrer,
                UserAgent = User.UserAgent,
                UserHostAddress = User.UserHostAddress,
                UserHostName = User.UserHostName
            });
            // The same object the service returned, not a copy rebuilt from the logged JSON.
            return result;
        }

        public CaseSearchReply ExecuteCaseSearch(AsmRole asmRole, string replyToUrl, int maxResult, CcisCaseSearchCriteria searchCriteria)
        {
            // `nameof` keeps the logged method text in step with the wrapper's name if it is
            // renamed.
            return LogTime(nameof(ExecuteCaseSearch), () =>
            {
                return _service.ExecuteCaseSearch(asmRole, replyToUrl, maxResult, searchCriteria);
            }, new { asmRole = asmRole, replyToUrl = replyToUrl, maxResult = maxResult, searchCriteria = searchCriteria });
        }

        /// <summary>
        /// Same pattern as the case search; only the role and criteria are forwarded and logged.
        /// </summary>
        public CourtEventSearchReply ExecuteCourtEventSearch(AsmRole asmRole, CcisCourtEventCriteria searchCriteria)
        {
            return LogTime(nameof(ExecuteCourtEventSearch), () =>
            {
                return _service.ExecuteCourtEventSearch(asmRole, searchCriteria);
            }, new { asmRole = asmRole, searchCriteria = searchCriteria });
        }

        /// <summary>
        /// The criteria object is serialized whole into `Pars`, so every property it exposes to
        /// JSON appears in the log.
        /// </summary>
        public DocumentKeywordSearchReply ExecuteDocumentKeywordSearch(AsmRole asmRole, CcisDocumentKeywordSearchCriteria criteria)
        {
            return LogTime(nameof(ExecuteDocumentKeywordSearch), () =>
            {
                return _service.ExecuteDocumentKeywordSearch(asmRole, criteria);
            }, new { asmRole = asmRole, criteria = criteria });
        }

        /// <summary>
        /// The real credential is passed to the service, but the parameter object logs it as "***".
        /// This is the only wrapper here that replaces an argument before logging it.
        /// </summary>
        public FlexQueryReply ExecuteFlexQuery(string replyToUrl, string credential, string queryId, CcisFleaQueryCriteriaList criteria)
        {
            return LogTime(nameof(ExecuteFlexQuery), () =>
            {
                return _service.ExecuteFlexQuery(replyToUrl, credential, queryId, criteria);
            }, new { replyToUrl = replyToUrl, credential = "***", queryId = queryId, criteria = criteria });
        }

        /// <summary>
        /// Like most lookups below, it takes a role, an identifier type and an identifier string,
        /// and forwards and logs all three without checking them.
        /// </summary>
        public CaseAssessmentReply GetAssessments(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
        {
            return LogTime(nameof(GetAssessments), () =>
            {
                return _service.GetAssessments(asmRole, identifierType, identifier);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier });
        }

        public CaseBondReply GetBonds(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
        {
            return LogTime(nameof(GetBonds), () =>
            {
                return _service.GetBonds(asmRole, identifierType, identifier);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier });
        }

        public CaseBookingReply GetBookings(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
        {
            return LogTime(nameof(GetBookings), () =>
            {
                return _service.GetBookings(asmRole, identifierType, identifier);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier });
        }

        /// <summary>
        /// The returned reply object is what `LogTime` serializes into the entry's `Result` before
        /// handing it back.
        /// </summary>
        public CaseMasterReply GetCase(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
        {
            return LogTime(nameof(GetCase), () =>
            {
                return _service.GetCase(asmRole, identifierType, identifier);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier });
        }

        public CaseCauseOfActionReply GetCauseOfActions(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
        {
            return LogTime(nameof(GetCauseOfActions), () =>
            {
                return _service.GetCauseOfActions(asmRole, identifierType, identifier);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier });
        }

        public CaseChargeReply GetCharge(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
        {
            return LogTime(nameof(GetCharge), () =>
            {
                return _service.GetCharge(asmRole, identifierType, identifier);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier });
        }

        /// <summary>
        /// `chargeSequence` is forwarded and logged as given; no range check is made here.
        /// </summary>
        public CaseChargeCitationReply GetCitation(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, int chargeSequence)
        {
            return LogTime(nameof(GetCitation), () =>
            {
                return _service.GetCitation(asmRole, identifierType, identifier, chargeSequence);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier, chargeSequence = chargeSequence });
        }

        /// <summary>
        /// One of the few calls without a role argument, so its log entry's `Pars` holds only the
        /// code record type.
        /// </summary>
        public CodeRecordReply GetCodeTable(CodeRecordType codeRecordType)
        {
            return LogTime(nameof(GetCodeTable), () =>
            {
                return _service.GetCodeTable(codeRecordType);
            }, new { codeRecordType = codeRecordType });
        }

        public CaseCourtEventReply GetCourtEvents(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
        {
            return LogTime(nameof(GetCourtEvents), () =>
            {
                return _service.GetCourtEvents(asmRole, identifierType, identifier);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier });
        }

        public CaseDivisionAssignmentReply GetDivisionAssignment(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
        {
            return LogTime(nameof(GetDivisionAssignment), () =>
            {
                return _service.GetDivisionAssignment(asmRole, identifierType, identifier);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier });
        }

        /// <summary>
        /// Looks a filing up by its id alone, with no case identifier forwarded.
        /// </summary>
        public CaseFilingReply GetFiling(AsmRole asmRole, string filingId)
        {
            return LogTime(nameof(GetFiling), () =>
            {
                return _service.GetFiling(asmRole, filingId);
            }, new { asmRole = asmRole, filingId = filingId });
        }

        /// <summary>
        /// All paging, document and redaction values are strings passed through untouched. The
        /// whole reply object is serialized into the entry's `Result`, so the log grows with the
        /// size of what the service returns.
        /// </summary>
        public ElectronicDocumentReply GetFilingDocument(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, string filingId, string pageNumber, string documentId, string redact)
        {
            return LogTime(nameof(GetFilingDocument), () =>
            {
                return _service.GetFilingDocument(asmRole, identifierType, identifier, filingId, pageNumber, documentId, redact);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier, filingId = filingId, pageNumber = pageNumber, documentId = documentId, redact = redact });
        }

        /// <summary>
        /// `filingsPerPage` and `pageNumber` reach the service unvalidated; zero or negative values
        /// are left for the service to handle.
        /// </summary>
        public CaseFilingReply GetFilings(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, int filingsPerPage, int pageNumber)
        {
            return LogTime(nameof(GetFilings), () =>
            {
                return _service.GetFilings(asmRole, identifierType, identifier, filingsPerPage, pageNumber);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier, filingsPerPage = filingsPerPage, pageNumber = pageNumber });
        }

        public CaseJudgeAssignmentReply GetJudgeAssignment(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
        {
            return LogTime(nameof(GetJudgeAssignment), () =>
            {
                return _service.GetJudgeAssignment(asmRole, identifierType, identifier);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier });
        }

        /// <summary>
        /// Mirrors `GetFilingDocument`, with a note id in place of the filing id.
        /// </summary>
        public ElectronicDocumentReply GetNoteDocument(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, string noteId, string pageNumber, string documentId, string redact)
        {
            return LogTime(nameof(GetNoteDocument), () =>
            {
                return _service.GetNoteDocument(asmRole, identifierType, identifier, noteId, pageNumber, documentId, redact);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier, noteId = noteId, pageNumber = pageNumber, documentId = documentId, redact = redact });
        }

        public CaseNoteReply GetNotes(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
        {
            return LogTime(nameof(GetNotes), () =>
            {
                return _service.GetNotes(asmRole, identifierType, identifier);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier });
        }

        public CaseParcelReply GetParcels(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
        {
            return LogTime(nameof(GetParcels), () =>
            {
                return _service.GetParcels(asmRole, identifierType, identifier);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier });
        }

        /// <summary>
        /// The four boolean flags and the representation option are forwarded in the same order as
        /// they are declared, and each one is logged under its own name.
        /// </summary>
        public CasePartyReply GetParties(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, bool returnAddressInfo, bool returnEmailInfo, bool returnPhoneInfo, bool returnMugshots, PartyRepresentationOptionType representationOption)
        {
            return LogTime(nameof(GetParties), () =>
            {
                return _service.GetParties(asmRole, identifierType, identifier, returnAddressInfo, returnEmailInfo, returnPhoneInfo, returnMugshots, representationOption);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier, returnAddressInfo = returnAddressInfo, returnEmailInfo = returnEmailInfo, returnPhoneInfo = returnPhoneInfo, returnMugshots = returnMugshots, representationOption = representationOption });
        }

        /// <summary>
        /// Same options as `GetParties`, but keyed by a party tracking id instead of a case
        /// identifier.
        /// </summary>
        public CasePartyReply GetParty(AsmRole asmRole, string partyTrackingId, bool returnAddressInfo, bool returnEmailInfo, bool returnPhoneInfo, bool returnMugshots, PartyRepresentationOptionType representationOption)
        {
            return LogTime(nameof(GetParty), () =>
            {
                return _service.GetParty(asmRole, partyTrackingId, returnAddressInfo, returnEmailInfo, returnPhoneInfo, returnMugshots, representationOption);
            }, new { asmRole = asmRole, partyTrackingId = partyTrackingId, returnAddressInfo = returnAddressInfo, returnEmailInfo = returnEmailInfo, returnPhoneInfo = returnPhoneInfo, returnMugshots = returnMugshots, representationOption = representationOption });
        }

        /// <summary>
        /// The returned reply is serialized into the log entry like any other reply.
        /// </summary>
        public MugshotImageReply GetPartyMugshotImage(AsmRole asmRole, string partyTrackingId, string mugshotId)
        {
            return LogTime(nameof(GetPartyMugshotImage), () =>
            {
                return _service.GetPartyMugshotImage(asmRole, partyTrackingId, mugshotId);
            }, new { asmRole = asmRole, partyTrackingId = partyTrackingId, mugshotId = mugshotId });
        }

        public CasePaymentReply GetPayments(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
        {
            return LogTime(nameof(GetPayments), () =>
            {
                return _service.GetPayments(asmRole, identifierType, identifier);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier });
        }

        public CaseReopenReply GetReopens(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
        {
            return LogTime(nameof(GetReopens), () =>
            {
                return _service.GetReopens(asmRole, identifierType, identifier);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier });
        }

        /// <summary>
        /// Takes a `RepresentationIdentifierType` rather than a `CaseIdentifierType` and no role.
        /// </summary>
        public RepresentationReply GetRepresentation(RepresentationIdentifierType identifierType, string identifier)
        {
            return LogTime(nameof(GetRepresentation), () =>
            {
                return _service.GetRepresentation(identifierType, identifier);
            }, new { identifierType = identifierType, identifier = identifier });
        }

        /// <summary>
        /// Same argument shape as `GetCitation`, with the charge sequence selecting the charge.
        /// </summary>
        public CaseChargeSentenceReply GetSentence(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, int chargeSequence)
        {
            return LogTime(nameof(GetSentence), () =>
            {
                return _service.GetSentence(asmRole, identifierType, identifier, chargeSequence);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier, chargeSequence = chargeSequence });
        }

        public CaseWritOfArrestReply GetWritOfArrest(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
        {
            return LogTime(nameof(GetWritOfArrest), () =>
            {
                return _service.GetWritOfArrest(asmRole, identifierType, identifier);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier });
        }

        /// <summary>
        /// Every argument, including `emailAddress`, is logged as given; only `ExecuteFlexQuery`
        /// masks a value.
        /// </summary>
        public SubmitVorRequestReply SubmitVorRequest(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, string filingId, string documentId, string emailAddress)
        {
            return LogTime(nameof(SubmitVorRequest), () =>
            {
                return _service.SubmitVorRequest(asmRole, identifierType, identifier, filingId, documentId, emailAddress);
            }, new { asmRole = asmRole, identifierType = identifierType, identifier = identifier, filingId = filingId, documentId = documentId, emailAddress = emailAddress });
        }
    }
}
