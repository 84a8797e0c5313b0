// Stand-in for the outside case-management service contract assembly (Clerk.CaseManagement.CCIS.Contracts):
// the replies of the service operations, with the members 015 Benchmark.Data.CalsaVex uses.
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Clerk.CaseManagement.CCIS.Contracts.Model;
using Clerk.CaseManagement.CCIS.Contracts;

namespace Clerk.CaseManagement.CCIS.Contracts.Model.Reply
{
    [DataContract]
    public class CaseAssessmentReply
    {
        [DataMember] public List<CcisCaseAssessment> Result { get; set; }
    }

    [DataContract]
    public class CaseBondReply
    {
        [DataMember] public List<string> Result { get; set; }
    }

    [DataContract]
    public class CaseBookingReply
    {
        [DataMember] public List<CcisBooking> Result { get; set; }
    }

    [DataContract]
    public class CaseCauseOfActionReply
    {
        [DataMember] public List<string> Result { get; set; }
    }

    [DataContract]
    public class CaseChargeCitationReply
    {
        [DataMember] public CcisCitation Result { get; set; }
    }

    [DataContract]
    public class CaseChargeReply
    {
        [DataMember] public List<CcisCharge> Result { get; set; }
    }

    [DataContract]
    public class CaseChargeSentenceReply
    {
        [DataMember] public CcisSentence Result { get; set; }
    }

    [DataContract]
    public class CaseCourtEventReply
    {
        [DataMember] public List<CcisCaseCourtEvent> Result { get; set; }
    }

    [DataContract]
    public class CaseDivisionAssignmentReply
    {
        [DataMember] public List<string> Result { get; set; }
    }

    [DataContract]
    public class CaseFilingReply
    {
        [DataMember] public List<CcisFiling> Result { get; set; }
    }

    [DataContract]
    public class CaseJudgeAssignmentReply
    {
        [DataMember] public List<string> Result { get; set; }
    }

    [DataContract]
    public class CaseMasterReply
    {
        [DataMember] public CcisCaseMaster Result { get; set; }
    }

    [DataContract]
    public class CaseNoteReply
    {
        [DataMember] public List<CcisNote> Result { get; set; }
    }

    [DataContract]
    public class CaseParcelReply
    {
        [DataMember] public List<string> Result { get; set; }
    }

    [DataContract]
    public class CasePartyReply
    {
        [DataMember] public List<CcisParty> Result { get; set; }
    }

    [DataContract]
    public class CasePaymentReply
    {
        [DataMember] public List<CcisPayment> Result { get; set; }
    }

    [DataContract]
    public class CaseReopenReply
    {
        [DataMember] public List<CcisCaseReopen> Result { get; set; }
    }

    [DataContract]
    public class CaseSearchReply
    {
        [DataMember] public List<CcisCaseResultItem> Result { get; set; }
    }

    [DataContract]
    public class CaseWritOfArrestReply
    {
        [DataMember] public List<CcisWritOfArrest> Result { get; set; }
    }

    [DataContract]
    public class CcisCaseResultItem : IBaseCcisCaseMaster
    {
        [DataMember] public CcisCodeRecord CaseClassification { get; set; }
        [DataMember] public string OBTSNumber { get; set; }
        [DataMember] public string CaseFilingDate { get; set; }
        [DataMember] public string CaseTrackingID { get; set; }
        [DataMember] public string UniformCaseNumber { get; set; }
        [DataMember] public CcisCodeRecord CaseStatus { get; set; }
        [DataMember] public List<CcisParty> PartyList { get; set; }
        [DataMember] public string CaseStyle { get; set; }
        [DataMember] public string LocalCaseNumber { get; set; }
        [DataMember] public string BookingNumber { get; set; }
        [DataMember] public string JudgeName { get; set; }
        [DataMember] public string CaseStatusDate { get; set; }
        [DataMember] public CcisCodeRecord CaseSubClassification { get; set; }
    }

    [DataContract]
    public class CcisParty
    {
        [DataMember] public CcisEntityOrganization Organization { get; set; }
        [DataMember] public List<CcisRepresentation> Representation { get; set; }
        [DataMember] public CcisEntityPerson Person { get; set; }
        [DataMember] public CcisCodeRecord Type { get; set; }
        [DataMember] public string PartyTrackingId { get; set; }
        [DataMember] public List<CcisCodeRecord> PartyFlags { get; set; }
    }

    [DataContract]
    public class CodeRecordReply
    {
        [DataMember] public List<CcisCodeRecord> Result { get; set; }
    }

    [DataContract]
    public class CourtEventSearchReply
    {
        [DataMember] public List<CcisCourtEvent> Result { get; set; }
    }

    [DataContract]
    public class DocumentKeywordSearchReply
    {
        [DataMember] public List<string> Result { get; set; }
    }

    [DataContract]
    public class ElectronicDocumentReply
    {
        [DataMember] public byte[] DocumentData { get; set; }
        [DataMember] public FileFormat FileFormat { get; set; }
        [DataMember] public string Message { get; set; }
        [DataMember] public int PageNumber { get; set; }
        [DataMember] public ResultStatus Status { get; set; }
    }

    [DataContract]
    public class FlexQueryReply
    {
        [DataMember] public List<string> Result { get; set; }
    }

    [DataContract]
    public class MugshotImageReply
    {
        [DataMember] public FileFormat FileFormat { get; set; }
        [DataMember] public byte[] ImageData { get; set; }
    }

    [DataContract]
    public class RepresentationReply
    {
        [DataMember] public CcisEntityPerson Person { get; set; }
        [DataMember] public CcisEntityOrganization Organization { get; set; }
    }

    [DataContract]
    public class SubmitVorRequestReply
    {
        [DataMember] public string Result { get; set; }
    }
}
