// Stand-in for the outside case-management service contract assembly (Clerk.CaseManagement.CCIS.Contracts):
// the enumerations that 015 Benchmark.Data.CalsaVex names, with the members it uses.
using System.Runtime.Serialization;

namespace Clerk.CaseManagement.CCIS.Contracts
{
    /// <summary>
    /// The caller's role. 015 sends the signed-in user's role type id cast to this enum, so every id a user
    /// can have needs a member for the message to serialize; the ids past SYSTEM_GENERATED carry their number.
    /// </summary>
    [DataContract]
    public enum AsmRole
    {
        [EnumMember] SYSTEM_GENERATED,
        [EnumMember] RoleType1 = 1,
        [EnumMember] RoleType2 = 2,
        [EnumMember] RoleType3 = 3,
        [EnumMember] RoleType4 = 4,
        [EnumMember] RoleType5 = 5,
        [EnumMember] RoleType6 = 6,
        [EnumMember] RoleType7 = 7,
        [EnumMember] RoleType8 = 8,
        [EnumMember] RoleType9 = 9,
        [EnumMember] RoleType10 = 10,
        [EnumMember] RoleType11 = 11,
        [EnumMember] RoleType12 = 12,
        [EnumMember] RoleType13 = 13,
        [EnumMember] RoleType14 = 14,
        [EnumMember] RoleType15 = 15,
        [EnumMember] RoleType16 = 16,
        [EnumMember] RoleType17 = 17,
        [EnumMember] RoleType18 = 18,
        [EnumMember] RoleType19 = 19,
        [EnumMember] RoleType20 = 20,
        [EnumMember] RoleType21 = 21,
        [EnumMember] RoleType22 = 22,
        [EnumMember] RoleType23 = 23,
        [EnumMember] RoleType24 = 24,
        [EnumMember] RoleType25 = 25,
        [EnumMember] RoleType26 = 26,
        [EnumMember] RoleType27 = 27,
        [EnumMember] RoleType28 = 28,
        [EnumMember] RoleType29 = 29,
        [EnumMember] RoleType30 = 30,
        [EnumMember] RoleType31 = 31,
        [EnumMember] RoleType32 = 32,
        [EnumMember] RoleType33 = 33,
        [EnumMember] RoleType34 = 34,
        [EnumMember] RoleType35 = 35,
        [EnumMember] RoleType36 = 36,
        [EnumMember] RoleType37 = 37,
        [EnumMember] RoleType38 = 38,
        [EnumMember] RoleType39 = 39,
        [EnumMember] RoleType40 = 40,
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
