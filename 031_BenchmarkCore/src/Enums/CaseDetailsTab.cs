namespace Benchmark.Core.Enums
{
    /// <summary>
    /// The tab of the case details page a case is loaded for; CourtCase.LoadCase loads only the
    /// parts that tab shows. The older Benchmark.Business.Enums.CaseDetailsTab members keep their
    /// values (Summary 2 to FileRequestHistory 10); 026 turns tab names into members with
    /// Enum.Parse, so the names are the contract.
    /// </summary>
    public enum CaseDetailsTab
    {
        Overview = 0,
        Details = 1,
        Summary = 2,
        History = 3,
        Dockets = 4,
        Notes = 5,
        PaymentPlans = 6,
        Citations = 7,
        Bonds = 8,
        Charges = 9,
        FileRequestHistory = 10,
        Parties = 11,
        Reopens = 12,
        Evidence = 13,
        Redemptions = 14,
        Cures = 15,
        Foreclosure = 16,
        RequestFile = 17,
        Probation = 18,
        Documents = 19,
        Header = 20,
        Case = 21,
        CaseSummary = 22,
        CaseCaseDockets = 23,
        CaseEmails = 24,
        CaseOfficerHistory = 25,
        CasePaymentPlans = 26,
        CaseBonds = 27,
        CaseCharges = 28,
        CaseCitation = 29,
        CaseRedemption = 30,
        CaseCure = 31,
        CaseForeclosure = 32,
        CaseProbation = 33
    }
}
