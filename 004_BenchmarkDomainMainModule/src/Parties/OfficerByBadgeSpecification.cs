/*
 * Builds a filter for cParty records that are officers with a given badge number. The constructor
 * rejects a blank badge number. SatisfiedBy ANDs a badge match and a primary-party-type match onto
 * an always-true specification.
 */
using System;
using System.Linq.Expressions;
using FENRIZA.Domain.Core.Specification;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Parties
{
  public class OfficerByBadgeSpecification : Specification<cParty>
  {
    private string _badgeNumber = string.Empty;

    public OfficerByBadgeSpecification(string badgeNumber)
    {
      if (string.IsNullOrWhiteSpace(badgeNumber) || string.IsNullOrEmpty(badgeNumber))
      {
        throw new ArgumentOutOfRangeException("badgeNumber");
      }

      _badgeNumber = badgeNumber;
    }

    public override Expression<Func<cParty, bool>> SatisfiedBy()
    {
      Specification<cParty> spec
          = new TrueSpecification<cParty>();

      // Both sides are trimmed and upper-cased, so a stored " ab12 " matches the input "AB12"; a
      // null BadgeNumber never matches.
      spec &= new DirectSpecification<cParty>(p => p.BadgeNumber != null && p.BadgeNumber.Trim().ToUpper() == _badgeNumber.Trim().ToUpper());
      // Only parties whose PrimaryPartyType, trimmed and upper-cased, equals "OFF" pass.
      spec &= new DirectSpecification<cParty>(p => p.PrimaryPartyType != null && p.PrimaryPartyType.Trim().ToUpper() == "OFF".Trim().ToUpper());

      return spec.SatisfiedBy();
    }
  }
}
