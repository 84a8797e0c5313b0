namespace BenchmarkWeb.Models.Search
{
    /// <summary>
    /// The columns of a case-search grid. SearchController.CreateSearchItems turns off the ones the user has no
    /// right to, in place, so each preset hands out a new set.
    /// </summary>
    public class CaseSearchColumns
    {
        public bool Summary { get; set; }
        public bool SearchCase { get; set; }
        public bool Report { get; set; }
        public bool DisplayName { get; set; }
        public bool Pin { get; set; }
        public bool Ssn { get; set; }
        public bool PartyType { get; set; }
        public bool CaseNumber { get; set; }
        public bool CaseStatus { get; set; }
        public bool eFile { get; set; }
        public bool AddToCart { get; set; }
        public bool PropertyAddress { get; set; }
        public bool OriginalNoteAmount { get; set; }
        public bool CurrentAuctionDate { get; set; }
        public bool DateOfElectionAndDemand { get; set; }
        public bool CitationNumber { get; set; }
        public bool BookingNumber { get; set; }
        /// <summary>Adds the add/remove cell, rendered by the partial at AddRemovePath.</summary>
        public bool AddRemove { get; set; }
        public string AddRemovePath { get; set; }

        /// <summary>Every column a case search can show (the rights decide which stay).</summary>
        public static CaseSearchColumns CaseSearchCols => new CaseSearchColumns
        {
            Summary = true, SearchCase = true, Report = true, DisplayName = true, Pin = true, Ssn = true,
            PartyType = true, CaseNumber = true, CaseStatus = true, eFile = true, AddToCart = true,
            PropertyAddress = true, OriginalNoteAmount = true, CurrentAuctionDate = true,
            DateOfElectionAndDemand = true, CitationNumber = true, BookingNumber = true
        };

        /// <summary>The user's own open cases.</summary>
        public static CaseSearchColumns OpenCasesCols => new CaseSearchColumns
        {
            Summary = true, DisplayName = true, PartyType = true, CaseNumber = true, CaseStatus = true, eFile = true
        };

        /// <summary>The watch list, with a cell to take a case off it.</summary>
        public static CaseSearchColumns WatchListCols => new CaseSearchColumns
        {
            Summary = true, DisplayName = true, PartyType = true, CaseNumber = true, CaseStatus = true,
            AddRemove = true, AddRemovePath = "~/Views/Search/WatchListColumn.ascx"
        };

        /// <summary>The case subscription list, with a cell to take a case off it.</summary>
        public static CaseSearchColumns CaseSubscriptionListCols => new CaseSearchColumns
        {
            Summary = true, DisplayName = true, PartyType = true, CaseNumber = true, CaseStatus = true,
            AddRemove = true, AddRemovePath = "~/Views/Search/CaseSubscriptionListColumn.ascx"
        };
    }
}
