// Stand-in for the outside case-management service contract assembly (Clerk.CaseManagement.CCIS.Contracts):
// the data models, with the members 015 Benchmark.Data.CalsaVex uses.
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Clerk.CaseManagement.CCIS.Contracts;

namespace Clerk.CaseManagement.CCIS.Contracts.Model
{
    [DataContract]
    public class CcisBasePhase
    {
        [DataMember] public CcisCodeRecord ChargeLevel { get; set; }
        [DataMember] public string StatuteDescriptionText { get; set; }
        [DataMember] public CcisCodeRecord ChargeDegree { get; set; }
        [DataMember] public CcisCodeRecord CourtActionTaken { get; set; }
        [DataMember] public CcisCodeRecord ChargeStatus { get; set; }
        [DataMember] public string StatuteCodeIdentification { get; set; }
        [DataMember] public string ChargeCount { get; set; }
        [DataMember] public string CourtDecisionDate { get; set; }
        [DataMember] public CcisCodeRecord ChargeGeneralOffense { get; set; }
        [DataMember] public CcisCodeRecord TypeOfTrial { get; set; }
        [DataMember] public CcisCodeRecord ProsecutorFinalAction { get; set; }
        [DataMember] public string ProsecutorFinalActionDate { get; set; }
        [DataMember] public CcisCodeRecord ChargeOffenseActivity { get; set; }
    }

    [DataContract]
    public class CcisBooking
    {
        [DataMember] public string ReleaseDate { get; set; }
        [DataMember] public string BookingDate { get; set; }
        [DataMember] public CcisCodeRecord BookingLocation { get; set; }
        [DataMember] public string BookingNumber { get; set; }
    }

    [DataContract]
    public class CcisCaseAssessment
    {
        [DataMember] public string RelatedChargeSequence { get; set; }
        [DataMember] public string TotalAssessedAmount { get; set; }
        [DataMember] public string WaivedAmount { get; set; }
        [DataMember] public string BalanceAmount { get; set; }
        [DataMember] public string TotalCreditAmount { get; set; }
        [DataMember] public string DueDate { get; set; }
        [DataMember] public CcisCodeRecord FeeType { get; set; }
    }

    [DataContract]
    [KnownType(typeof(CcisCaseMaster))]
    [KnownType(typeof(Clerk.CaseManagement.CCIS.Contracts.Model.Reply.CcisCaseResultItem))]
    public class CcisCaseCourtEvent
    {
        [DataMember] public string PresidingOfficerName { get; set; }
        [DataMember] public string EventTrackingID { get; set; }
        [DataMember] public CcisContactAddress Location { get; set; }
        [DataMember] public CcisCodeRecord Status { get; set; }
        [DataMember] public string DateTime { get; set; }
        [DataMember] public CcisCodeRecord Type { get; set; }
        [DataMember] public string CaseEventTrackingID { get; set; }
        [DataMember] public string Comments { get; set; }
        [DataMember] public IBaseCcisCaseMaster CaseMaster { get; set; }
    }

    [DataContract]
    public class CcisCaseMaster : IBaseCcisCaseMaster
    {
        [DataMember] public string CaseStyle { get; set; }
        [DataMember] public List<string> CurrentJudgeNames { get; set; }
        [DataMember] public string LocalCaseNumber { get; set; }
        [DataMember] public List<string> CurrentDivisions { get; set; }
        [DataMember] public string OutStandingBalance { get; set; }
        [DataMember] public string CaseStatusDate { get; set; }
        [DataMember] public string CaseFilingDate { get; set; }
        [DataMember] public string CaseTrackingID { get; set; }
        [DataMember] public string UniformCaseNumber { get; set; }
        [DataMember] public CcisCodeRecord CaseStatus { get; set; }
        [DataMember] public CcisCodeRecord CaseSubClassification { get; set; }
        [DataMember] public CcisCodeRecord CaseClassification { get; set; }
    }

    [DataContract]
    public class CcisCaseReopen
    {
        [DataMember] public string ReopenCloseDate { get; set; }
        [DataMember] public string ReopenDate { get; set; }
    }

    [DataContract]
    public class CcisCharge
    {
        [DataMember] public CcisBasePhase InitialPhase { get; set; }
        [DataMember] public CcisBasePhase ProsecutorPhase { get; set; }
        [DataMember] public string ArrestCaseNumber { get; set; }
        [DataMember] public string InitiatingActionDate { get; set; }
        [DataMember] public string ChargeSequenceNumber { get; set; }
        [DataMember] public CcisBasePhase CourtPhase { get; set; }
        [DataMember] public string OffenseDate { get; set; }
        [DataMember] public string ObtsNumber { get; set; }
        [DataMember] public CcisCodeRecord IssuingAgency { get; set; }
        [DataMember] public CcisCodeRecord Plea { get; set; }
        [DataMember] public string PleaDate { get; set; }
        [DataMember] public CcisChargeDisposition ChargeDisposition { get; set; }
    }

    [DataContract]
    public class CcisChargeDisposition
    {
        [DataMember] public string DispositionJudge { get; set; }
        [DataMember] public CcisCodeRecord Disposition { get; set; }
    }

    [DataContract]
    public class CcisCitation
    {
        [DataMember] public string Injury { get; set; }
        [DataMember] public string VehicleYear { get; set; }
        [DataMember] public string PropertyDamageIndicator { get; set; }
        [DataMember] public string DistanceInFeet { get; set; }
        [DataMember] public string RecordedSpeed { get; set; }
        [DataMember] public string VehicleStyle { get; set; }
        [DataMember] public string FatalInjury { get; set; }
        [DataMember] public string SeriousInjury { get; set; }
        [DataMember] public string VehicleIdentification { get; set; }
        [DataMember] public string LegalSpeed { get; set; }
        [DataMember] public string VehicleMake { get; set; }
        [DataMember] public string HazardousMaterialIndicator { get; set; }
        [DataMember] public string DuiLicenseSurrendered { get; set; }
        [DataMember] public string BloodAlcoholContent { get; set; }
        [DataMember] public CcisCodeRecord VehicleState { get; set; }
        [DataMember] public string VehicleColor { get; set; }
        [DataMember] public string CitationNumber { get; set; }
        [DataMember] public string PropertyDamageAmount { get; set; }
        [DataMember] public string VehicleIdentificationExpirationDate { get; set; }
    }

    [DataContract]
    public class CcisCodeRecord
    {
        [DataMember] public string IsActive { get; set; }
        [DataMember] public string LocalCode { get; set; }
        [DataMember] public string CodeDescription { get; set; }
        [DataMember] public string CcisCode { get; set; }
        [DataMember] public string LocalCaseClassificationCode { get; set; }
    }

    [DataContract]
    public class CcisContactAddress
    {
        [DataMember] public string EffectiveStartDate { get; set; }
        [DataMember] public CcisCodeRecord OwningAgency { get; set; }
        [DataMember] public CcisCodeRecord State { get; set; }
        [DataMember] public CcisCodeRecord Country { get; set; }
        [DataMember] public string PostalCode { get; set; }
        [DataMember] public CcisCodeRecord Type { get; set; }
        [DataMember] public StreetLines Street { get; set; }
        [DataMember] public string City { get; set; }
    }

    [DataContract]
    public class CcisContactEmail
    {
        [DataMember] public string EffectiveStartDate { get; set; }
        [DataMember] public string EmailAddress { get; set; }
    }

    [DataContract]
    public class CcisContactInfo
    {
        [DataMember] public List<CcisContactAddress> AddressInfo { get; set; }
        [DataMember] public List<CcisContactTelephone> TelephoneInfo { get; set; }
        [DataMember] public List<CcisContactEmail> EmailInfo { get; set; }
    }

    [DataContract]
    public class CcisContactTelephone
    {
        [DataMember] public CcisCodeRecord OwningAgency { get; set; }
        [DataMember] public string EffectiveStartDate { get; set; }
        [DataMember] public CcisCodeRecord Type { get; set; }
        [DataMember] public string PhoneNumber { get; set; }
    }

    [DataContract]
    public class CcisCourtEvent
    {
        [DataMember] public string EventTrackingID { get; set; }
        [DataMember] public CcisContactAddress Location { get; set; }
        [DataMember] public string DateTime { get; set; }
        [DataMember] public CcisCodeRecord Type { get; set; }
        [DataMember] public int ScheduledCaseCount { get; set; }
        [DataMember] public string PresidingOfficerName { get; set; }
        [DataMember] public List<CcisCaseCourtEvent> CaseList { get; set; }
        [DataMember] public string PresidingOfficerPinId { get; set; }
        [DataMember] public int MaxScheduleCount { get; set; }
        [DataMember] public string PresidingOfficerSPN { get; set; }
        [DataMember] public CcisCodeRecord Status { get; set; }
    }

    [DataContract]
    public class CcisEntityOrganization
    {
        [DataMember] public string SPN { get; set; }
        [DataMember] public string Name { get; set; }
        [DataMember] public CcisContactInfo ContactInfo { get; set; }
    }

    [DataContract]
    public class CcisEntityPerson
    {
        [DataMember] public string Ssn { get; set; }
        [DataMember] public string Height { get; set; }
        [DataMember] public string FullName { get; set; }
        [DataMember] public string DateOfDeath { get; set; }
        [DataMember] public string DateOfBirth { get; set; }
        [DataMember] public string FbiId { get; set; }
        [DataMember] public string BarNumber { get; set; }
        [DataMember] public string MiddleName { get; set; }
        [DataMember] public string DLNumber { get; set; }
        [DataMember] public string Suffix { get; set; }
        [DataMember] public string LastName { get; set; }
        [DataMember] public string SPN { get; set; }
        [DataMember] public string FirstName { get; set; }
        [DataMember] public List<CcisEntityPerson> Aliases { get; set; }
        [DataMember] public string Weight { get; set; }
        [DataMember] public CcisCodeRecord EyeColor { get; set; }
        [DataMember] public List<CcisMugshot> Mugshots { get; set; }
        [DataMember] public CcisCodeRecord Gender { get; set; }
        [DataMember] public CcisContactInfo ContactInfo { get; set; }
        [DataMember] public CcisCodeRecord Race { get; set; }
        [DataMember] public CcisCodeRecord HairColor { get; set; }
    }

    [DataContract]
    public class CcisFiling
    {
        [DataMember] public DocumentIdList DocumentIds { get; set; }
        [DataMember] public string PageCount { get; set; }
        [DataMember] public string Comments { get; set; }
        [DataMember] public CcisCodeRecord FilingCode { get; set; }
        [DataMember] public string ViewSequenceNumber { get; set; }
        [DataMember] public string FilingId { get; set; }
        [DataMember] public string FileDate { get; set; }
        [DataMember] public string FileSequenceNumber { get; set; }
    }

    [DataContract]
    public class CcisMugshot
    {
        [DataMember] public string MugshotId { get; set; }
    }

    [DataContract]
    public class CcisNote
    {
        [DataMember] public string NoteId { get; set; }
        [DataMember] public CcisCodeRecord NoteCode { get; set; }
        [DataMember] public string Comments { get; set; }
        [DataMember] public string SystemEntryDate { get; set; }
        [DataMember] public CcisCodeRecord OwningAgency { get; set; }
    }

    [DataContract]
    public class CcisPayment
    {
        [DataMember] public string ReceiptNumber { get; set; }
        [DataMember] public string Amount { get; set; }
        [DataMember] public string Date { get; set; }
    }

    [DataContract]
    public class CcisRepresentation
    {
        [DataMember] public CcisCodeRecord Type { get; set; }
        [DataMember] public string TrackingId { get; set; }
        [DataMember] public CcisEntityPerson Person { get; set; }
        [DataMember] public CcisEntityOrganization Organization { get; set; }
        [DataMember] public string EffectiveStartDate { get; set; }
        [DataMember] public string EffectiveEndDate { get; set; }
    }

    [DataContract]
    public class CcisSentence
    {
        [DataMember] public string CommunityControlTermMaximum { get; set; }
        [DataMember] public string ConfinementTermMaximum { get; set; }
        [DataMember] public string ConfinementTermMinimum { get; set; }
        [DataMember] public string ProbationTermMaximum { get; set; }
        [DataMember] public string CreditForTimeServed { get; set; }
        [DataMember] public List<CcisCodeRecord> SentenceProvisions { get; set; }
        [DataMember] public List<CcisCodeRecord> SpecialSentenceProvisions { get; set; }
        [DataMember] public string DateImposed { get; set; }
        [DataMember] public string EffectiveDate { get; set; }
        [DataMember] public string RestitutionAmount { get; set; }
        [DataMember] public string CostOfSupervision { get; set; }
        [DataMember] public string CourtCostAmount { get; set; }
        [DataMember] public CcisCodeRecord DLAction { get; set; }
        [DataMember] public CcisCodeRecord ConfinementType { get; set; }
        [DataMember] public string CommunityServiceHours { get; set; }
        [DataMember] public CcisCodeRecord ProbationType { get; set; }
        [DataMember] public CcisCodeRecord CommunityControlType { get; set; }
        [DataMember] public string FineAmount { get; set; }
    }

    [DataContract]
    public class CcisWritOfArrest
    {
        [DataMember] public string IssuedDate { get; set; }
        [DataMember] public CcisCodeRecord Type { get; set; }
        [DataMember] public string IssuingJudge { get; set; }
        [DataMember] public string StatusDate { get; set; }
        [DataMember] public CcisCodeRecord Status { get; set; }
    }

    [CollectionDataContract]
    public class DocumentIdList : List<string>
    {

        public override string ToString()
        {
            return string.Join(",", this);
        }
    }

    public interface IBaseCcisCaseMaster
    {
        string CaseStatusDate { get; }
        string CaseFilingDate { get; }
        string CaseTrackingID { get; }
        string UniformCaseNumber { get; }
        CcisCodeRecord CaseStatus { get; }
        string CaseStyle { get; }
        CcisCodeRecord CaseSubClassification { get; }
        string LocalCaseNumber { get; }
        CcisCodeRecord CaseClassification { get; }
    }

    [CollectionDataContract]
    public class StreetLines : List<string>
    {
    }
}
