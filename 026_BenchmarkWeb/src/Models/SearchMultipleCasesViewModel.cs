/*
 * View models for searching across several cases. SearchMultipleCasesViewModel lists the
 * selectable cases. SearchMultipleCasesResultsViewModel holds a header and, for each matching
 * docket entry, its highlighted pages. Each constructor creates its lists empty.
 */
using System.Collections.Generic;
using System.Web;

namespace BenchmarkWeb.Models
{
    /// <summary>
    /// One matching docket entry and the pages that show the searched words.
    /// </summary>
    public class SearchMultipleCasesCaseDocketEntryModel
    {
        public SearchMultipleCasesCaseDocketEntryModel()
        {
            this.Pages = new List<WordHighlightingImageViewModel>();
        }
        public int CaseId { get; set; }
        public int CaseDocketId { get; set; }
        public List<WordHighlightingImageViewModel> Pages { get; set; }
    }

    public class SearchMultipleCasesHeaderModel
    {
        public SearchMultipleCasesHeaderModel()
        {
            this.CaseDocketEntries = new List<CaseDocketEntryModel>(); 
        }
        public List<CaseDocketEntryModel> CaseDocketEntries { get; set; }
    }

    public class SearchMultipleCasesResultsViewModel
    {
        public SearchMultipleCasesResultsViewModel()
        {
            this.CaseDockets = new List<SearchMultipleCasesCaseDocketEntryModel>();
        }
        /// <summary>
        /// Header is not created by the constructor and stays null until assigned.
        /// </summary>
        public SearchMultipleCasesHeaderModel Header { get; set; }
        public List<SearchMultipleCasesCaseDocketEntryModel> CaseDockets { get; set; }
    }

    public class SearchMultipleCasesViewModel
    {
        public SearchMultipleCasesViewModel()
        {
            this.CaseEntries = new List<CaseEntryModel>();
        }

        /// <summary>
        /// Set by the caller when no cases were picked.
        /// </summary>
        public bool ShowNoSelectionsMessage { get; set; }

        public List<CaseEntryModel> CaseEntries { get; set; }
    }

}
