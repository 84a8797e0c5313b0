/*
 * Builds a filter for cPartyName rows that match either a business name or a last-and-first name
 * pair. The constructor enforces that one of these forms is complete. SatisfiedBy picks the form
 * by whether a business name was given and ANDs the chosen comparisons onto an always-true
 * specification.
 */
using System;
using System.Linq.Expressions;
using FENRIZA.Domain.Core.Specification;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Parties
{
  /// <summary>
  /// Specification to determine if a party exists based on the last name, first name
  /// or the business name
  /// </summary>
  public class PartyMatchSpecification : Specification<cPartyName>
  {
    private string _lastName;
    private string _firstName;
    private string _businessName;

    public PartyMatchSpecification(string lastName, string firstName, string businessName)
    {
      // A non-blank business name is enough on its own; without one, both last and first names
      // must be non-blank. For example ("Smith", "", null) throws, while (null, null, "Acme") is
      // accepted.
      if (string.IsNullOrEmpty(businessName) || string.IsNullOrWhiteSpace(businessName))
      {
        if (string.IsNullOrEmpty(lastName) || string.IsNullOrWhiteSpace(lastName) || string.IsNullOrEmpty(firstName) || string.IsNullOrWhiteSpace(firstName))
        {
          throw new ArgumentNullException("businessName", "Name Parameters Invalid");
        }
      }

      _lastName = lastName;
      _firstName = firstName;
      _businessName = businessName;
    }

    public override Expression<Func<cPartyName, bool>> SatisfiedBy()
    {
      Specification<cPartyName> spec = new TrueSpecification<cPartyName>();

      // Match business name
      if (!string.IsNullOrEmpty(_businessName) && !string.IsNullOrWhiteSpace(_businessName))
      {
        // A business name is stored in LastOrBusinessName, so it is compared there, trimmed and
        // upper-cased.
        spec &= new DirectSpecification<cPartyName>(pn => pn.LastOrBusinessName != null && pn.LastOrBusinessName.Trim().ToUpper() == _businessName.Trim().ToUpper());
      }
      // Match last/first
      else
      {
        // Here _lastName and _firstName are known to be non-blank because the constructor checked
        // them when no business name was given.
        spec &= new DirectSpecification<cPartyName>(pn => pn.LastOrBusinessName != null && pn.LastOrBusinessName.Trim().ToUpper() == _lastName.Trim().ToUpper());
        spec &= new DirectSpecification<cPartyName>(pn => pn.FirstName != null && pn.FirstName.Trim().ToUpper() == _firstName.Trim().ToUpper());
      }

      return spec.SatisfiedBy();
    }
  }
}
