/*
 * Declares two numeric code sets, one for filer roles and one for party special uses, and the
 * contract the case-management business layer implements for ECF 4.0 messaging requests. The enum
 * values are explicit, so stored or transmitted numbers stay tied to the same names.
 */
using System.Transactions;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
using Benchmark.Business;
using System.Web;
using Benchmark.Core;
using FENRIZA.AppServices;

namespace BMCMS
{
    /// <summary>
    /// Values start at 1 with no zero member, so an unassigned field of this type holds 0, which
    /// matches no named role.
    /// </summary>
    public enum DRAVENORFilerRoleType
    {
        FLBarAtty = 1,
        ProHaceViceAtty = 2,
        ProsecutingAtty = 3,
        InternalCounsel = 4,
        ProSe = 5,
        ProSeAgent = 6,
        Clerk = 7,
        Judge = 8,
        Arbitrator = 9,
        System = 10,
        Other = 11,
        LawFirm = 12,
        ProcessServer = 13,
        CourtReporter = 14,
        Mediator = 15,
        MentalHealthPro = 16,
        AsstUSAtty = 17,
        LawEnforcement = 18,
        StateAgency = 19
    }

    /// <summary>
    /// Case list, case fetch and case creation return typed ECF response messages, while recording
    /// a filing returns a plain string.
    /// </summary>
    public interface IBusinessActions
    {

        GetCaseListResponse GetCaseList(GetCaseListRequest getCaseListRequest);
        GetCaseResponse GetCase(GetCaseRequest getCaseRequest);
        CreateCaseResponse CreateCase(CreateCaseRequest createCaseRequest);
        string RecordFiling(RecordFilingRequest recordFilingRequest);
    }

    /// <summary>
    /// NotSet = 0 is the default of an unassigned value; codes 17 to 23 carry the eFile prefix.
    /// </summary>
    public enum PartySpecialUseCode
    {
        NotSet = 0,
        Defendant = 1,
        Plaintiff = 2,
        Judge = 3,
        Attorney = 4,
        Agency = 5,
        Officer = 6,
        BondDepositor = 7,
        BondInsurance = 8,
        Victim = 9,
        Witness = 10,
        ParentGuardian = 11,
        Other = 12,
        Clerk = 13,
        CountyClerk = 14,
        System = 15,
        ProbationOfficer = 16,
        eFileProSeAgent = 17,
        eFileArbitrator = 18,
        eFileLawFirm = 19,
        eFileProcessServer = 20,
        eFileCourtReporter = 21,
        eFileMediator = 22,
        eFileMentalHealthPro = 23
    }
}
