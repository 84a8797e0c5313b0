/*
 * Builds a filter for cCase records by case number. The constructor rejects blank input and keeps
 * the number. SatisfiedBy starts from an always-true specification and ANDs in two conditions, a
 * positive CaseID and a matching CaseNumber, then returns the combined expression.
 */
using System;
using System.Linq.Expressions;
using FENRIZA.Domain.Core.Specification;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.CourtCases
{
  /// <summary>
  /// Specificaion to find a valid case based on a case number
  /// </summary>
  public class CaseNumberSpecification : Specification<cCase>
  {
    private string _caseNumber;

    public CaseNumberSpecification(string caseNumber)
    {
      if (string.IsNullOrEmpty(caseNumber) || string.IsNullOrWhiteSpace(caseNumber))
      {
        throw new ArgumentNullException("caseNumber");
      }
      _caseNumber = caseNumber;
    }

    public override Expression<Func<cCase, bool>> SatisfiedBy()
    {
      Specification<cCase> spec
          = new TrueSpecification<cCase>();

      // find a valid CaseID
      spec &= new DirectSpecification<cCase>(t => t.CaseID > 0);
      // Records with a null CaseNumber are excluded, and the comparison ignores case under the
      // current culture, so "cr-2020-15" matches "CR-2020-15".
      spec &= new DirectSpecification<cCase>(c => c.CaseNumber != null && String.Equals(c.CaseNumber, _caseNumber, StringComparison.CurrentCultureIgnoreCase));

      return spec.SatisfiedBy();
    }
  }
}
