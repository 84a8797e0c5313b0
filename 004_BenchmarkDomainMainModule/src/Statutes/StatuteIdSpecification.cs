/*
 * Builds a filter for the cStatute record with a given StatuteID. The constructor turns a nullable
 * id into a checked positive int, and SatisfiedBy ANDs one equality onto an always-true
 * specification.
 */
using System;
using System.Linq.Expressions;
using FENRIZA.Domain.Core.Specification;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Statutes
{
  public class StatuteIdSpecification : Specification<cStatute>
  {
    private int _statuteId;

    public StatuteIdSpecification(int? statuteId)
    {
      // A null id and a zero or negative id are both rejected with ArgumentNullException.
      if (!statuteId.HasValue || statuteId.Value <= 0)
      {
        throw new ArgumentNullException("statuteId");
      }

      _statuteId = statuteId.Value;
    }

    public override Expression<Func<cStatute, bool>> SatisfiedBy()
    {
      Specification<cStatute> spec
          = new TrueSpecification<cStatute>();

      spec &= new DirectSpecification<cStatute>(s => s.StatuteID == _statuteId);

      return spec.SatisfiedBy();
    }
  }
}
