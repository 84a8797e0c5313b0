/*
 * Builds a filter that selects every cPartyName row belonging to one party. The id is checked when
 * the specification is built, so SatisfiedBy only ANDs a single PartyID equality onto an
 * always-true specification.
 */
using System;
using System.Linq.Expressions;
using FENRIZA.Domain.Core.Specification;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Parties
{
  /// <summary>
  /// Specification for locating the PartyNames for a party based on a party ID
  /// </summary>
  public class NamesForPartySpecification : Specification<cPartyName>
  {
    private int _partyId;

    public NamesForPartySpecification(int id)
    {
      // Zero and negative ids are rejected here, so an invalid id fails at construction rather
      // than producing an empty query.
      if (id <= 0)
      {
        throw new ArgumentOutOfRangeException("id");
      }

      _partyId = id;
    }

    public override Expression<Func<cPartyName, bool>> SatisfiedBy()
    {
      Specification<cPartyName> spec
          = new TrueSpecification<cPartyName>();

      spec &= new DirectSpecification<cPartyName>(pn => pn.PartyID == _partyId);

      return spec.SatisfiedBy();
    }
  }
}
