/*
 * Builds a filter for cStatute records whose statute number or user-defined code equals the given
 * text. The constructor rejects blank input and stores it trimmed and lower-cased; SatisfiedBy
 * ANDs one either-or comparison onto an always-true specification.
 */
using System;
using System.Linq.Expressions;
using FENRIZA.Domain.Core.Specification;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Statutes
{
  public class StatuteNumberSpecification : Specification<cStatute>
  {
    private string _statuteNumber = string.Empty;

    public StatuteNumberSpecification(string statuteNumber)
    {
      if (string.IsNullOrEmpty(statuteNumber) || string.IsNullOrWhiteSpace(statuteNumber))
      {
        throw new ArgumentNullException("statuteNumber");
      }

      // The stored value is already normalised, so " 12.34A " is kept as "12.34a".
      _statuteNumber = statuteNumber.Trim().ToLower();
    }

    public override Expression<Func<cStatute, bool>> SatisfiedBy()
    {
      Specification<cStatute> spec
          = new TrueSpecification<cStatute>();

      // A record passes when either its StatuteNumber or its UserDefinedCode, trimmed and
      // lower-cased, equals the stored text.
      spec &= new DirectSpecification<cStatute>(s => s.StatuteNumber.Trim().ToLower() == _statuteNumber | s.UserDefinedCode.Trim().ToLower() == _statuteNumber.Trim().ToLower());

      return spec.SatisfiedBy();
    }
  }
}
