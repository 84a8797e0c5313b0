// Stand-in for the outside case-management service contract assembly (Clerk.CaseManagement.CCIS.Contracts):
// the search criteria, with the members 015 Benchmark.Data.CalsaVex uses.
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Clerk.CaseManagement.CCIS.Contracts.Model;
using Clerk.CaseManagement.CCIS.Contracts;

namespace Clerk.CaseManagement.CCIS.Contracts.Model.SearchCriteria
{
    [DataContract]
    public class CcisCaseSearchCriteria
    {
        [DataMember] public string CaseFilingEndDate { get; set; }
        [DataMember] public string MiddleName { get; set; }
        [DataMember] public CcisCodeRecord Gender { get; set; }
        [DataMember] public string DLNumber { get; set; }
        [DataMember] public PartyRepresentationOptionType PartyRepresentationOptionType { get; set; }
        [DataMember] public List<CcisCodeRecord> CaseSubClassifications { get; set; }
        [DataMember] public string ObtsNumber { get; set; }
        [DataMember] public string SPN { get; set; }
        [DataMember] public string FirstName { get; set; }
        [DataMember] public string BookingNumber { get; set; }
        [DataMember] public bool IncludeAttorneys { get; set; }
        [DataMember] public string StateAttorneyCaseNumber { get; set; }
        [DataMember] public bool IncludePhoneInfo { get; set; }
        [DataMember] public string DateOfBirthEndDate { get; set; }
        [DataMember] public bool IncludeAkaNames { get; set; }
        [DataMember] public List<CcisCodeRecord> CaseClassifications { get; set; }
        [DataMember] public string CaseCloseBeginDate { get; set; }
        [DataMember] public string CaseFilingBeginDate { get; set; }
        [DataMember] public string ArrestingAgencyCaseNumber { get; set; }
        [DataMember] public string Ssn { get; set; }
        [DataMember] public string CitationNumber { get; set; }
        [DataMember] public string VehicleTagNumber { get; set; }
        [DataMember] public DivisionList Divisions { get; set; }
        [DataMember] public string CaseCloseIndicator { get; set; }
        [DataMember] public string BarNumber { get; set; }
        [DataMember] public bool IncludeJudges { get; set; }
        [DataMember] public string LastName { get; set; }
        [DataMember] public string DateOfBirthBeginDate { get; set; }
        [DataMember] public bool IncludePartyList { get; set; }
        [DataMember] public string CaseCloseEndDate { get; set; }
        [DataMember] public bool IncludePersonDescriptors { get; set; }
        [DataMember] public string LocalCaseNumber { get; set; }
    }

    [DataContract]
    public class CcisCourtEventCriteria
    {
        [DataMember] public string IncludeCaseList { get; set; }
        [DataMember] public string BeginDate { get; set; }
        [DataMember] public string EventTrackingId { get; set; }
        [DataMember] public string EndDate { get; set; }
        [DataMember] public CcisCodeRecord CourtOfficer { get; set; }
        [DataMember] public string ExcludeDisposedEvents { get; set; }
        [DataMember] public EventAvailabilityStatusType AvailabilityStatus { get; set; }
    }

    [DataContract]
    public class CcisDocumentKeywordSearchCriteria
    {
    }

    [DataContract]
    public class CcisFleaQueryCriteriaList
    {
    }

    [CollectionDataContract]
    public class DivisionList : List<string>
    {
    }
}
