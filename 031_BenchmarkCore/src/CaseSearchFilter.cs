/*
 * Gathers every criterion a case search can take: free text, date ranges, code filters, party
 * details, access flags, paging and property fields, plus flags for which result columns to show.
 * It has no logic beyond construction, and consumers read the values they need. Nullable members
 * let an unset criterion stay distinct from zero or a default date.
 */
using System;
using System.Collections.Generic;

namespace Benchmark.Core
{
    public class CaseSearchFilter
    {
        /// <summary>
        /// The three code lists start as empty lists so callers can enumerate or count them without
        /// a null check. Assigning null to them later undoes this.
        /// </summary>
        public CaseSearchFilter()
        {
            CourtTypeCodes = new List<string>();
            CaseTypeCodes = new List<string> ();
            DivisionCodes = new List<string>();
        }

        public string searchParam { get; set; }
        public string search { get; set; }
        public string originalsearch { get; set; }
        public string spn { get; set; }
        /// <summary>
        /// Each range is a pair of nullable bounds, so either end can be left open.
        /// </summary>
        public DateTime? openedFrom { get; set; }
        public DateTime? openedTo { get; set; }
        public DateTime? closedFrom { get; set; }
        public DateTime? closedTo { get; set; }
        public string courtTypes { get; set; }
        public string caseTypes { get; set; }
        public string divisions { get; set; }
        public string statutes { get; set; }
        public int? partyBirthYear { get; set; }
        public DateTime? partyDOB { get; set; }
        public int partyId { get; set; }
        public bool showHideFromWeb { get; set; }
        public bool showPartyHideFromWeb { get; set; }
        public bool showWebJuvenile { get; set; }
        public bool isJudge { get; set; }
        public bool casePartyAccess { get; set; }
        public bool showAkaNames { get; set; }
        public bool showJudges { get; set; }
        public bool showAttorneys { get; set; }
        public bool showPlaintiffs { get; set; }
        public bool showDefendants { get; set; }
        public bool sealedCaseAccess { get; set; }
        public bool expungedCaseAccess { get; set; }
        public bool confidentialCaseAccess { get; set; }
        public int page { get; set; }
        public int pageSize { get; set; }
        public string partyTypes { get; set; }
        public SearchType Type { get; set; }

        /// <summary>
        /// These sequences sit beside the string fields courtTypes, caseTypes and divisions. This
        /// class does not derive one form from the other, so callers must fill whichever form the
        /// consumer reads.
        /// </summary>
        public IEnumerable<string> CourtTypeCodes { get; set; }
        public IEnumerable<string> CaseTypeCodes { get; set; }
        public IEnumerable<string> DivisionCodes { get; set; }

        public string caseStatus { get; set; }
        public string propertyAddress { get; set; }
        public string propertyCity { get; set; }
        public string propertyZip { get; set; }
        public int? propertySubDivision { get; set; }
        public DateTime? electionDemandFrom { get; set; }
        public DateTime? electionDemandTo { get; set; }
        public int? lawFirm { get; set; }
        public decimal? unpaidPrincipleBalanceFrom { get; set; }
        public decimal? unpaidPrincipleBalanceTo { get; set; }
        public string attorneyFileNumber { get; set; }
        public string original { get; set; }
        public int ReturnCount { get; set; }
        public bool ShowPropertyAddressColumn { get; set; }
        public bool ShowOriginalNoteAmountColumn { get; set; }
        public bool ShowCurrentAuctionDateColumn { get; set; }
        public bool ShowDateOfElectionAndDemandColumn { get; set; }
    }
}
