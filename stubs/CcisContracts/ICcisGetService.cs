// Stand-in for the outside case-management service contract assembly (Clerk.CaseManagement.CCIS.Contracts):
// the service contract, with the operations 015 Benchmark.Data.CalsaVex calls (its ServiceWrapper passes
// each one through unchanged).
using System.ServiceModel;
using Clerk.CaseManagement.CCIS.Contracts.Model.Reply;
using Clerk.CaseManagement.CCIS.Contracts.Model.SearchCriteria;

namespace Clerk.CaseManagement.CCIS.Contracts
{
    [ServiceContract]
    public interface ICcisGetService
    {
        [OperationContract]
        CaseSearchReply ExecuteCaseSearch(AsmRole asmRole, string replyToUrl, int maxResult, CcisCaseSearchCriteria searchCriteria);

        [OperationContract]
        CourtEventSearchReply ExecuteCourtEventSearch(AsmRole asmRole, CcisCourtEventCriteria searchCriteria);

        [OperationContract]
        DocumentKeywordSearchReply ExecuteDocumentKeywordSearch(AsmRole asmRole, CcisDocumentKeywordSearchCriteria criteria);

        [OperationContract]
        FlexQueryReply ExecuteFlexQuery(string replyToUrl, string credential, string queryId, CcisFleaQueryCriteriaList criteria);

        [OperationContract]
        CaseAssessmentReply GetAssessments(AsmRole asmRole, CaseIdentifierType identifierType, string identifier);

        [OperationContract]
        CaseBondReply GetBonds(AsmRole asmRole, CaseIdentifierType identifierType, string identifier);

        [OperationContract]
        CaseBookingReply GetBookings(AsmRole asmRole, CaseIdentifierType identifierType, string identifier);

        [OperationContract]
        CaseMasterReply GetCase(AsmRole asmRole, CaseIdentifierType identifierType, string identifier);

        [OperationContract]
        CaseCauseOfActionReply GetCauseOfActions(AsmRole asmRole, CaseIdentifierType identifierType, string identifier);

        [OperationContract]
        CaseChargeReply GetCharge(AsmRole asmRole, CaseIdentifierType identifierType, string identifier);

        [OperationContract]
        CaseChargeCitationReply GetCitation(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, int chargeSequence);

        [OperationContract]
        CodeRecordReply GetCodeTable(CodeRecordType codeRecordType);

        [OperationContract]
        CaseCourtEventReply GetCourtEvents(AsmRole asmRole, CaseIdentifierType identifierType, string identifier);

        [OperationContract]
        CaseDivisionAssignmentReply GetDivisionAssignment(AsmRole asmRole, CaseIdentifierType identifierType, string identifier);

        [OperationContract]
        CaseFilingReply GetFiling(AsmRole asmRole, string filingId);

        [OperationContract]
        ElectronicDocumentReply GetFilingDocument(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, string filingId, string pageNumber, string documentId, string redact);

        [OperationContract]
        CaseFilingReply GetFilings(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, int filingsPerPage, int pageNumber);

        [OperationContract]
        CaseJudgeAssignmentReply GetJudgeAssignment(AsmRole asmRole, CaseIdentifierType identifierType, string identifier);

        [OperationContract]
        ElectronicDocumentReply GetNoteDocument(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, string noteId, string pageNumber, string documentId, string redact);

        [OperationContract]
        CaseNoteReply GetNotes(AsmRole asmRole, CaseIdentifierType identifierType, string identifier);

        [OperationContract]
        CaseParcelReply GetParcels(AsmRole asmRole, CaseIdentifierType identifierType, string identifier);

        [OperationContract]
        CasePartyReply GetParties(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, bool returnAddressInfo, bool returnEmailInfo, bool returnPhoneInfo, bool returnMugshots, PartyRepresentationOptionType representationOption);

        [OperationContract]
        CasePartyReply GetParty(AsmRole asmRole, string partyTrackingId, bool returnAddressInfo, bool returnEmailInfo, bool returnPhoneInfo, bool returnMugshots, PartyRepresentationOptionType representationOption);

        [OperationContract]
        MugshotImageReply GetPartyMugshotImage(AsmRole asmRole, string partyTrackingId, string mugshotId);

        [OperationContract]
        CasePaymentReply GetPayments(AsmRole asmRole, CaseIdentifierType identifierType, string identifier);

        [OperationContract]
        CaseReopenReply GetReopens(AsmRole asmRole, CaseIdentifierType identifierType, string identifier);

        [OperationContract]
        RepresentationReply GetRepresentation(RepresentationIdentifierType identifierType, string identifier);

        [OperationContract]
        CaseChargeSentenceReply GetSentence(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, int chargeSequence);

        [OperationContract]
        CaseWritOfArrestReply GetWritOfArrest(AsmRole asmRole, CaseIdentifierType identifierType, string identifier);

        [OperationContract]
        SubmitVorRequestReply SubmitVorRequest(AsmRole asmRole, CaseIdentifierType identifierType, string identifier, string filingId, string documentId, string emailAddress);
    }
}
