/*
 * Pairs a sort key selector with that key's text for one search result.
 */
using System;
using System.Web;
using Benchmark.Core;

namespace BenchmarkWeb.Models.Search
{
  public class CaseSearchCompare 
  {
    public CaseSearchCompare(Func<CaseSearchResult, IComparable> compare, CaseSearchResult item = null)
    {
      // A null selector falls back to sorting by CaseId, and Value is then left null.
      Compare = compare == null ? new Func<CaseSearchResult, IComparable>(x => x.CaseId) : compare;
      // With a selector, it is run on item even when item is null, so the selector must handle a
      // null argument.
      Value = compare == null ? null : Convert.ToString(compare(item));
    }

    // different search comparisons
    public Func<CaseSearchResult, IComparable> Compare {get;set;}
    public string Value { get;set;}
  }
}
