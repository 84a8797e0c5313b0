// Stand-in for the outside case-management service contract assembly (Clerk.CaseManagement.CCIS.Contracts):
// the enumerations that 015 Benchmark.Data.CalsaVex names, with the members it uses.
using System.Runtime.Serialization;

namespace Clerk.CaseManagement.CCIS.Contracts
{
    [DataContract]
    public enum AsmRole
    {
        [EnumMember] SYSTEM_GENERATED,
    }

    [DataContract]
    public enum CaseIdentifierType
    {
        [EnumMember] Auto,
        [EnumMember] BCLCaseTrackingId,
        [EnumMember] CaseID,
        [EnumMember] FullCaseNumber,
        [EnumMember] MasterCase,
    }

    [DataContract]
    public enum CodeRecordType
    {
        [EnumMember] AddressType,
        [EnumMember] CaseClassification,
        [EnumMember] CaseSubClassification,
        [EnumMember] CaseSubType,
        [EnumMember] CaseType,
        [EnumMember] DepartmentType,
        [EnumMember] DocketType,
        [EnumMember] EventType,
        [EnumMember] Gender,
        [EnumMember] Judge,
        [EnumMember] TelephoneType,
    }

    [DataContract]
    public enum PartyRepresentationOptionType
    {
        [EnumMember] IncludeIfAvailable,
        [EnumMember] IncludeAllRepresentationtypes,
        [EnumMember] AllAttorneys,
    }

    [DataContract]
    public enum RepresentationIdentifierType
    {
        [EnumMember] AttorneyId,
    }

    [DataContract]
    public enum FileFormat
    {
        [EnumMember] Unknown,
        [EnumMember] Pdf,
    }

    [DataContract]
    public enum ResultStatus
    {
        [EnumMember] Success,
    }

    [DataContract]
    public enum EventAvailabilityStatusType
    {
        [EnumMember] All,
    }
}
