/*
 * Builds view models for searching across several cases, with every lookup going through the two
 * adapters. CreateSearchMultipleCases turns a list of case ids into one entry per id.
 * CreateSearchMultipleCasesResults collapses search hits into distinct case and docket pairs,
 * loads each docket's documents, and uses the matching hit or a plain page model for each
 * document. It then loads a header row for each docket. Each step makes one adapter call per id,
 * so cost grows with the number of distinct dockets.
 */
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;
using BenchmarkWeb.Helpers.Adapter;
using BenchmarkWeb.Models;


namespace BenchmarkWeb.Helpers.Factories.Models
{
  public class ViewModelFactory : IViewModelFactory
  {
    private readonly IBenchmarkCoreAdapter _benchmarkCoreAdapter;
    private readonly IBenchmarkBusinessAdapter _benchmarkBusinessAdapter;

    public ViewModelFactory(IBenchmarkCoreAdapter benchmarkCoreAdapter, IBenchmarkBusinessAdapter benchmarkBusinessAdapter)
    {
      _benchmarkCoreAdapter = benchmarkCoreAdapter;
      _benchmarkBusinessAdapter = benchmarkBusinessAdapter;
    }

    public SearchMultipleCasesViewModel CreateSearchMultipleCases(List<int> caseList)
    {
      SearchMultipleCasesViewModel model = new SearchMultipleCasesViewModel();

      // Looks cases up in list order; duplicate ids produce duplicate entries.
      caseList.ForEach(caseId => 
      {
        CaseEntryModel entry = buildCaseEntry(caseId);
        model.CaseEntries.Add(entry);
      });

      // An empty list sets the flag, so the view shows its no-selection message.
      model.ShowNoSelectionsMessage = !model.CaseEntries.Any();

      return model;
    }

    public SearchMultipleCasesResultsViewModel CreateSearchMultipleCasesResults(NitrousDocuments nitrosDocuments)
    {
      // Order matters: distinct dockets with documents first, then page models that match hits to
      // documents, then header rows for the same dockets.
      List<CaseDocketDto> caseDocketDtos = getCaseDocketDocumentsFrom(nitrosDocuments);
      IEnumerable<WordHighlightingImageViewModel> nitrosDocumentsViewModels = mapNitrosDocumentsToViewModels(nitrosDocuments);
      List<SearchMultipleCasesCaseDocketEntryModel> searchMultipleCaseDocketEntries = mapDocketAndSearchToViewModels(caseDocketDtos, nitrosDocumentsViewModels);
      // Header rows follow the distinct dockets in first-hit order, one per case and docket pair.
      List<int> searchMultipleCaseIds = searchMultipleCaseDocketEntries.Select(cdm => cdm.CaseDocketId).ToList();
      List<CaseDocketEntryModel> caseDocketEntries = buildCaseDocketEntriesFrom(searchMultipleCaseIds);

      SearchMultipleCasesResultsViewModel searchMultipleCasesResultsViewModel = new SearchMultipleCasesResultsViewModel
      {
        Header = new SearchMultipleCasesHeaderModel { CaseDocketEntries = caseDocketEntries },
        CaseDockets = searchMultipleCaseDocketEntries
      };

      return searchMultipleCasesResultsViewModel;
    }

    /// <summary>
    /// Despite the parameter name, these are docket ids, each passed to LoadCaseDocket.
    /// </summary>
    private List<CaseDocketEntryModel> buildCaseDocketEntriesFrom(List<int> caseIds)
    {
      List<CaseDocketEntryModel> caseDocketEntries = new List<CaseDocketEntryModel>();

      caseIds.ForEach(cid => 
      {
        CourtCaseDocket docket = _benchmarkCoreAdapter.LoadCaseDocket(cid);
        caseDocketEntries.Add(mapModelFrom(docket));
      });

      return caseDocketEntries;
    }

    private CaseEntryModel buildCaseEntry(int caseId)
    {
      CourtCase courtCase = _benchmarkCoreAdapter.GetCourtCase(caseId);
      return new CaseEntryModel
      {
        CaseId = courtCase.CaseId,
        CaseNumber = courtCase.CaseNumber,
        CaseInfo = courtCase.CaseStyle
      };
    }

    private List<CaseDocketDto> getCaseDocketDocumentsFrom(NitrousDocuments nitrosDocuments)
    {
      // Distinct keeps the first of each case and docket pair, so hits (1,10), (1,10), (1,11) give
      // two DTOs. The second Select is lazy and runs when the final ToList forces it, making one
      // document lookup per pair.
      var caseDocketDtos = nitrosDocuments.Select(sr => new CaseDocketDto { CaseId = sr.CaseID, CaseDocketId = sr.CaseDocketID })
          .Distinct(new CaseDocketDtoDistinctComparer()).ToList()
          .Select(dto =>
          {
            dto.CaseDocuments = _benchmarkBusinessAdapter.GetCaseDocketDocuments(dto.CaseDocketId);
            return dto;
          }); 

      return caseDocketDtos.ToList();
    }

    private List<WordHighlightingImageViewModel> buildPageCollectionFrom(CaseDocketDto caseDocket, IEnumerable<WordHighlightingImageViewModel> searchHits)
    {
      // Yields one page per docket document, in document order. The first hit with the same case,
      // docket and document id is used, keeping its search word and phrase; otherwise a plain page
      // is built. PageSequence is not compared, so several hits on one document collapse to the
      // first.
      return caseDocket.CaseDocuments.Select(
        document =>
          searchHits.FirstOrDefault(
            sh =>
              sh.CaseId == caseDocket.CaseId &&
              sh.CaseDocketId == caseDocket.CaseDocketId &&
              sh.DocumentId == document.DocumentId) ??
          mapModelFrom(caseDocket, document)).ToList();
    }

    private IEnumerable<WordHighlightingImageViewModel> mapNitrosDocumentsToViewModels(NitrousDocuments nitrosDocuments)
    {
      // Lazy projection: it is enumerated again for every document in buildPageCollectionFrom,
      // building fresh objects on each pass.
      return nitrosDocuments.Select(sr => new WordHighlightingImageViewModel
      {
        CaseId = sr.CaseID,
        CaseDocketId = sr.CaseDocketID,
        DocumentId = sr.DocumentID,
        PageSequence = sr.PageSequence,
        SearchWordId = sr.SearchWordId,
        SearchPhrase = sr.SearchPhrase
      });
    }

    private List<SearchMultipleCasesCaseDocketEntryModel> mapDocketAndSearchToViewModels(List<CaseDocketDto> caseDockets, IEnumerable<WordHighlightingImageViewModel> searchHits)
    {
      return caseDockets.Select(
          caseDocket => new SearchMultipleCasesCaseDocketEntryModel
          {
            CaseId = caseDocket.CaseId,
            CaseDocketId = caseDocket.CaseDocketId,
            Pages = buildPageCollectionFrom(caseDocket, searchHits)
          }).ToList();
    }

    private WordHighlightingImageViewModel mapModelFrom(CaseDocketDto caseDocket, CaseDocketDocument document)
    {
      return new WordHighlightingImageViewModel
      {
        CaseId = caseDocket.CaseId,
        CaseDocketId = caseDocket.CaseDocketId,
        DocumentId = document.DocumentId,
        PageSequence = document.PageSequence
      };
    }

    /// <summary>
    /// ToShortDateString follows the current thread culture.
    /// </summary>
    private CaseDocketEntryModel mapModelFrom(CourtCaseDocket docket)
    {
      return new CaseDocketEntryModel
      {
        CaseDocketId = docket.CaseDocketId,
        DocketDate = docket.DocketDate.ToShortDateString(),
        DocketText = docket.DocketText,
        CaseNumber = docket.CaseNumber,
        Description = docket.GeneralDescription,
        Highlight = docket.Highlight,
        HighlightColor = docket.BackgroundColor
      };
    }

    private class CaseDocketDto
    {
      public int CaseId { get; set; }
      public int CaseDocketId { get; set; }
      public CaseDocketDocuments CaseDocuments { get; set; }
    }

    /// <summary>
    /// Equal when case and docket ids match. The XOR hash gives (1,2) and (2,1) the same hash, but
    /// Equals still keeps them apart.
    /// </summary>
    private class CaseDocketDtoDistinctComparer : IEqualityComparer<CaseDocketDto>
    {
      public bool Equals(CaseDocketDto x, CaseDocketDto y)
      {
        return x.CaseId == y.CaseId && x.CaseDocketId == y.CaseDocketId;
      }

      public int GetHashCode(CaseDocketDto obj)
      {
        return obj.CaseId.GetHashCode() ^ obj.CaseDocketId.GetHashCode();
      }
    }
  }
}
