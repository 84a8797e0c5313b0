// Stand-in for the outside case-management service (ICcisGetService) that 015 Benchmark.Data.CalsaVex reads:
// a plain local service that answers from a data file (ccis-data.json) instead of the clerk's case system.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using Clerk.CaseManagement.CCIS.Contracts;
using Clerk.CaseManagement.CCIS.Contracts.Model;
using Clerk.CaseManagement.CCIS.Contracts.Model.Reply;
using Clerk.CaseManagement.CCIS.Contracts.Model.SearchCriteria;
using Newtonsoft.Json;

namespace SeventhService.StandIn
{
    /// <summary>
    /// The cases the stand-in knows, keyed by case tracking id, with their code tables.
    /// </summary>
    public class StandInData
    {
        public Dictionary<string, StandInCase> Cases { get; set; } = new Dictionary<string, StandInCase>();
        public Dictionary<string, List<CcisCodeRecord>> CodeTables { get; set; } = new Dictionary<string, List<CcisCodeRecord>>();
        public List<CcisCourtEvent> CourtEvents { get; set; } = new List<CcisCourtEvent>();

        public static StandInData Load(string path)
        {
            if (string.IsNullOrEmpty(path) || !File.Exists(path)) return new StandInData();
            return JsonConvert.DeserializeObject<StandInData>(File.ReadAllText(path), new JsonSerializerSettings { TypeNameHandling = TypeNameHandling.Auto }) ?? new StandInData();
        }
    }

    public class StandInCase
    {
        public CcisCaseMaster Master { get; set; }
        public List<CcisParty> Parties { get; set; } = new List<CcisParty>();
        public List<CcisCharge> Charges { get; set; } = new List<CcisCharge>();
        public List<CcisCaseCourtEvent> CourtEvents { get; set; } = new List<CcisCaseCourtEvent>();
        public List<CcisFiling> Filings { get; set; } = new List<CcisFiling>();
        public List<CcisNote> Notes { get; set; } = new List<CcisNote>();
        public List<CcisPayment> Payments { get; set; } = new List<CcisPayment>();
        public List<CcisCaseAssessment> Assessments { get; set; } = new List<CcisCaseAssessment>();
        public List<CcisBooking> Bookings { get; set; } = new List<CcisBooking>();
        public List<CcisCaseReopen> Reopens { get; set; } = new List<CcisCaseReopen>();
        public List<CcisWritOfArrest> Writs { get; set; } = new List<CcisWritOfArrest>();
        /// <summary>Document bytes (base64 in the file) by filing id.</summary>
        public Dictionary<string, byte[]> Documents { get; set; } = new Dictionary<string, byte[]>();
    }

    [ServiceBehavior(InstanceContextMode = InstanceContextMode.Single, IncludeExceptionDetailInFaults = true)]
    public class CcisStandInService : ICcisGetService
    {
        private readonly StandInData _data;

        public CcisStandInService(StandInData data)
        {
            _data = data ?? new StandInData();
        }

        /// <summary>
        /// The case an identifier names: its tracking id, or its local or uniform case number.
        /// </summary>
        private StandInCase Find(CaseIdentifierType identifierType, string identifier)
        {
            if (identifier == null) return null;
            if (identifierType != CaseIdentifierType.FullCaseNumber && _data.Cases.TryGetValue(identifier, out var c)) return c;
            return _data.Cases.Values.FirstOrDefault(x => x.Master != null &&
                (string.Equals(x.Master.LocalCaseNumber, identifier, StringComparison.OrdinalIgnoreCase)
                 || string.Equals(x.Master.UniformCaseNumber, identifier, StringComparison.OrdinalIgnoreCase)
                 || x.Master.CaseTrackingID == identifier));
        }

        private List<T> Of<T>(CaseIdentifierType t, string id, Func<StandInCase, List<T>> pick)
        {
            var c = Find(t, id);
            return c == null ? new List<T>() : pick(c);
        }

        public CaseSearchReply ExecuteCaseSearch(AsmRole asmRole, string replyToUrl, int maxResult, CcisCaseSearchCriteria searchCriteria)
        {
            var q = _data.Cases.Values.Where(c => c.Master != null);
            if (searchCriteria != null)
            {
                if (!string.IsNullOrWhiteSpace(searchCriteria.LocalCaseNumber))
                    q = q.Where(c => string.Equals(c.Master.LocalCaseNumber, searchCriteria.LocalCaseNumber, StringComparison.OrdinalIgnoreCase)
                                     || string.Equals(c.Master.UniformCaseNumber, searchCriteria.LocalCaseNumber, StringComparison.OrdinalIgnoreCase));
                if (!string.IsNullOrWhiteSpace(searchCriteria.LastName))
                    q = q.Where(c => c.Parties.Any(p => (p.Person?.LastName ?? p.Organization?.Name ?? "").StartsWith(searchCriteria.LastName, StringComparison.OrdinalIgnoreCase)));
                if (!string.IsNullOrWhiteSpace(searchCriteria.FirstName))
                    q = q.Where(c => c.Parties.Any(p => (p.Person?.FirstName ?? "").StartsWith(searchCriteria.FirstName, StringComparison.OrdinalIgnoreCase)));
            }
            var result = q.Take(maxResult > 0 ? maxResult : int.MaxValue).Select(c => new CcisCaseResultItem
            {
                CaseTrackingID = c.Master.CaseTrackingID,
                LocalCaseNumber = c.Master.LocalCaseNumber,
                UniformCaseNumber = c.Master.UniformCaseNumber,
                CaseStyle = c.Master.CaseStyle,
                CaseFilingDate = c.Master.CaseFilingDate,
                CaseStatus = c.Master.CaseStatus,
                CaseStatusDate = c.Master.CaseStatusDate,
                CaseClassification = c.Master.CaseClassification,
                CaseSubClassification = c.Master.CaseSubClassification,
                JudgeName = c.Master.CurrentJudgeNames?.FirstOrDefault(),
                PartyList = searchCriteria != null && searchCriteria.IncludePartyList ? c.Parties : null
            }).ToList();
            return new CaseSearchReply { Result = result };
        }

        public CourtEventSearchReply ExecuteCourtEventSearch(AsmRole asmRole, CcisCourtEventCriteria searchCriteria)
        {
            IEnumerable<CcisCourtEvent> q = _data.CourtEvents;
            if (searchCriteria != null && !string.IsNullOrWhiteSpace(searchCriteria.EventTrackingId))
                q = q.Where(e => e.EventTrackingID == searchCriteria.EventTrackingId);
            if (searchCriteria != null && DateTime.TryParse(searchCriteria.BeginDate, out var begin))
                q = q.Where(e => DateTime.TryParse(e.DateTime, out var d) && d >= begin);
            if (searchCriteria != null && DateTime.TryParse(searchCriteria.EndDate, out var end))
                q = q.Where(e => DateTime.TryParse(e.DateTime, out var d) && d <= end);
            return new CourtEventSearchReply { Result = q.ToList() };
        }

        public DocumentKeywordSearchReply ExecuteDocumentKeywordSearch(AsmRole asmRole, CcisDocumentKeywordSearchCriteria criteria)
        {
            return new DocumentKeywordSearchReply { Result = new List<string>() };
        }

        public FlexQueryReply ExecuteFlexQuery(string replyToUrl, string credential, string queryId, CcisFleaQueryCriteriaList criteria)
        {
            return new FlexQueryReply { Result = new List<string>() };
        }

        public CaseAssessmentReply GetAssessments(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
            => new CaseAssessmentReply { Result = Of(identifierType, identifier, c => c.Assessments) };

        public CaseBondReply GetBonds(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
            => new CaseBondReply { Result = new List<string>() };

        public CaseBookingReply GetBookings(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
            => new CaseBookingReply { Result = Of(identifierType, identifier, c => c.Bookings) };

        public CaseMasterReply GetCase(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
            => new CaseMasterReply { Result = Find(identifierType, identifier)?.Master };

        public CaseCauseOfActionReply GetCauseOfActions(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
            => new CaseCauseOfActionReply { Result = new List<string>() };

        public CaseChargeReply GetCharge(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
            => new CaseChargeReply { Result = Of(identifierType, identifier, c => c.Charges) };

        public CaseChargeCitationReply GetCitation(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, int chargeSequence)
            => new CaseChargeCitationReply { Result = null };

        public CodeRecordReply GetCodeTable(CodeRecordType codeRecordType)
            => new CodeRecordReply { Result = _data.CodeTables.TryGetValue(codeRecordType.ToString(), out var t) ? t : new List<CcisCodeRecord>() };

        public CaseCourtEventReply GetCourtEvents(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
            => new CaseCourtEventReply { Result = Of(identifierType, identifier, c => c.CourtEvents) };

        public CaseDivisionAssignmentReply GetDivisionAssignment(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
            => new CaseDivisionAssignmentReply { Result = Find(identifierType, identifier)?.Master?.CurrentDivisions ?? new List<string>() };

        public CaseFilingReply GetFiling(AsmRole asmRole, string filingId)
            => new CaseFilingReply { Result = _data.Cases.Values.SelectMany(c => c.Filings).Where(f => f.FilingId == filingId).ToList() };

        public ElectronicDocumentReply GetFilingDocument(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, string filingId, string pageNumber, string documentId, string redact)
        {
            var c = Find(identifierType, identifier) ?? _data.Cases.Values.FirstOrDefault(x => x.Filings.Any(f => f.FilingId == filingId));
            byte[] doc = null;
            if (c != null) c.Documents.TryGetValue(filingId ?? "", out doc);
            return doc == null
                ? new ElectronicDocumentReply { FileFormat = FileFormat.Unknown, Message = "No document", Status = ResultStatus.Success }
                : new ElectronicDocumentReply { DocumentData = doc, FileFormat = FileFormat.Pdf, PageNumber = int.TryParse(pageNumber, out var p) ? p : 0, Status = ResultStatus.Success };
        }

        public CaseFilingReply GetFilings(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, int filingsPerPage, int pageNumber)
        {
            var all = Of(identifierType, identifier, c => c.Filings);
            if (filingsPerPage > 0 && pageNumber > 0) all = all.Skip((pageNumber - 1) * filingsPerPage).Take(filingsPerPage).ToList();
            return new CaseFilingReply { Result = all };
        }

        public CaseJudgeAssignmentReply GetJudgeAssignment(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
            => new CaseJudgeAssignmentReply { Result = Find(identifierType, identifier)?.Master?.CurrentJudgeNames ?? new List<string>() };

        public ElectronicDocumentReply GetNoteDocument(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, string noteId, string pageNumber, string documentId, string redact)
            => GetFilingDocument(asmRole, identifierType, identifier, noteId, pageNumber, documentId, redact);

        public CaseNoteReply GetNotes(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
            => new CaseNoteReply { Result = Of(identifierType, identifier, c => c.Notes) };

        public CaseParcelReply GetParcels(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
            => new CaseParcelReply { Result = new List<string>() };

        public CasePartyReply GetParties(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, bool returnAddressInfo, bool returnEmailInfo, bool returnPhoneInfo, bool returnMugshots, PartyRepresentationOptionType representationOption)
            => new CasePartyReply { Result = Of(identifierType, identifier, c => c.Parties) };

        public CasePartyReply GetParty(AsmRole asmRole, string partyTrackingId, bool returnAddressInfo, bool returnEmailInfo, bool returnPhoneInfo, bool returnMugshots, PartyRepresentationOptionType representationOption)
            => new CasePartyReply { Result = _data.Cases.Values.SelectMany(c => c.Parties).Where(p => p.PartyTrackingId == partyTrackingId).ToList() };

        public MugshotImageReply GetPartyMugshotImage(AsmRole asmRole, string partyTrackingId, string mugshotId)
            => new MugshotImageReply { FileFormat = FileFormat.Unknown };

        public CasePaymentReply GetPayments(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
            => new CasePaymentReply { Result = Of(identifierType, identifier, c => c.Payments) };

        public CaseReopenReply GetReopens(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
            => new CaseReopenReply { Result = Of(identifierType, identifier, c => c.Reopens) };

        public RepresentationReply GetRepresentation(RepresentationIdentifierType identifierType, string identifier)
        {
            var rep = _data.Cases.Values.SelectMany(c => c.Parties).Where(p => p.Representation != null).SelectMany(p => p.Representation).FirstOrDefault(r => r.TrackingId == identifier);
            return new RepresentationReply { Person = rep?.Person, Organization = rep?.Organization };
        }

        public CaseChargeSentenceReply GetSentence(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, int chargeSequence)
            => new CaseChargeSentenceReply { Result = null };

        public CaseWritOfArrestReply GetWritOfArrest(AsmRole asmRole, CaseIdentifierType identifierType, string identifier)
            => new CaseWritOfArrestReply { Result = Of(identifierType, identifier, c => c.Writs) };

        public SubmitVorRequestReply SubmitVorRequest(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, string filingId, string documentId, string emailAddress)
            => new SubmitVorRequestReply { Result = Find(identifierType, identifier) == null ? "NOT FOUND" : "ACCEPTED" };
    }
}
