using System;
using System.Linq.Expressions;
using FENRIZA.Domain.Core.Specification;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Lookups
{
  public class LookupSpecification : Specification<cLookup>
  {
    /// <summary>
    /// Lokup check by Lookup group and lookup key
    /// Check if there is a lookup item in Lookup group and has key of : key 
    /// </summary>
    private string _lookupGroup;
    private string _code;

    /// <summary>
    /// Both the group and the code must be non-blank, or the constructor throws.
    /// </summary>
    public LookupSpecification(string lookupGroup, string code)
    {
      if (string.IsNullOrEmpty(lookupGroup) || string.IsNullOrWhiteSpace(lookupGroup))
      {
        throw new ArgumentNullException("lookupGroup");
      }
      if (string.IsNullOrEmpty(code) || string.IsNullOrWhiteSpace(code))
      {
        throw new ArgumentNullException("code");
      }

      _code = code;
      _lookupGroup = lookupGroup;
    }

    /// <summary>
    /// Check for the lookup group and lookup key  in the cLookup table
    /// Mainly to put business logic on validation for the lookup items
    /// </summary>
    public override Expression<Func<cLookup, bool>> SatisfiedBy()
    {
      Specification<cLookup> spec
          = new TrueSpecification<cLookup>();

      // Use lookup group and lookup key
      spec &= new DirectSpecification<cLookup>(s => s.LookupGroup != null && s.LookupGroup.Trim().ToUpper() == _lookupGroup.Trim().ToUpper());
      // The null check is on LookupKey while the comparison uses Code, so a row whose Code is null
      // can still reach Trim.
      spec &= new DirectSpecification<cLookup>(s => s.LookupKey != null && s.Code.Trim().ToUpper() == _code.Trim().ToUpper());

      return spec.SatisfiedBy();
    }
  }
}
