/*
 * Builds a filter for cParty records by party code. The constructor rejects a blank code with an
 * out-of-range exception. SatisfiedBy ANDs a single code comparison onto an always-true
 * specification and returns the expression.
 */
using System;
using System.Linq.Expressions;
using FENRIZA.Domain.Core.Specification;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Parties
{
  /// <summary>
  /// Specification for locating a party by PartyCode
  /// </summary>
  public class PartyCodeSpecification : Specification<cParty>
  {
    private string _partyCode = string.Empty;

    public PartyCodeSpecification(string partyCode)
    {
      if (string.IsNullOrWhiteSpace(partyCode) || string.IsNullOrEmpty(partyCode))
      {
        throw new ArgumentOutOfRangeException("partyCode");
      }

      _partyCode = partyCode;
    }

    public override Expression<Func<cParty, bool>> SatisfiedBy()
    {
      Specification<cParty> spec
          = new TrueSpecification<cParty>();

      // Both codes are trimmed and upper-cased, so " abc " matches "ABC"; a null PartyCode never
      // matches.
      spec &= new DirectSpecification<cParty>(p => p.PartyCode != null && p.PartyCode.Trim().ToUpper() == _partyCode.Trim().ToUpper());

      return spec.SatisfiedBy();
    }
  }
}
