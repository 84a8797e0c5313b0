/*
 * Builds a filter that finds existing addresses for one party that agree with the given address
 * parts. The constructor trims and upper-cases each part once, and SatisfiedBy always requires the
 * PartyID to match. Each address part adds its condition only when it is non-blank, so passing
 * nothing but the party id matches every address of that party.
 */
using System;
using System.Linq.Expressions;
using FENRIZA.Domain.Core.Specification;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Parties
{
  /// <summary>
  /// Party Address matching specification
  /// </summary>
  public class PartyAddressMatchSpecification : Specification<cPartyAddress>
  {
    private readonly int _partyId;
    private readonly string _address1;
    private readonly string _address2;
    private readonly string _city;
    private readonly string _state;
    private readonly string _zip;
    private readonly string _country;

    public PartyAddressMatchSpecification(int partyId, string address1, string address2, string city, string state, string zip, string country)
    {
      _partyId = partyId;
      // The null-conditional keeps a null part null instead of throwing; " 12 main st " becomes
      // "12 MAIN ST".
      _address1 = address1?.Trim().ToUpper();
      _address2 = address2?.Trim().ToUpper();
      _city = city?.Trim().ToUpper();
      _state = state?.Trim().ToUpper();
      _zip = zip?.Trim().ToUpper();
      _country = country?.Trim().ToUpper();
    }

    public override Expression<Func<cPartyAddress, bool>> SatisfiedBy()
    {
      Specification<cPartyAddress> spec = new TrueSpecification<cPartyAddress>();

      spec &= new DirectSpecification<cPartyAddress>(x => x.PartyID == _partyId);

      // A blank or null part adds no condition, which is why the field comparisons below can use
      // the prepared value directly.
      if (!string.IsNullOrWhiteSpace(_address1))
      {
        spec &= new DirectSpecification<cPartyAddress>(x => x.Address1 != null && x.Address1.Trim().ToUpper() == _address1);
      }

      if (!string.IsNullOrWhiteSpace(_address2))
      {
        spec &= new DirectSpecification<cPartyAddress>(x => x.Address2 != null && x.Address2.Trim().ToUpper() == _address2);
      }

      if (!string.IsNullOrWhiteSpace(_city))
      {
        spec &= new DirectSpecification<cPartyAddress>(x => x.City != null && x.City.Trim().ToUpper() == _city);
      }

      if (!string.IsNullOrWhiteSpace(_state))
      {
        spec &= new DirectSpecification<cPartyAddress>(x => x.State != null && x.State.Trim().ToUpper() == _state);
      }

      if (!string.IsNullOrWhiteSpace(_zip))
      {
        spec &= new DirectSpecification<cPartyAddress>(x => x.Zip != null && x.Zip.Trim().ToUpper() == _zip);
      }

      if (!string.IsNullOrWhiteSpace(_country))
      {
        // Unlike the other fields, the stored Country is compared without trimming or
        // upper-casing; only the input side was normalised in the constructor.
        spec &= new DirectSpecification<cPartyAddress>(x => x.Country != null && x.Country == _country);
      }

      return spec.SatisfiedBy();
    }
  }
}
