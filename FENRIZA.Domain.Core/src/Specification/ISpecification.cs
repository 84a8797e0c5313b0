using System;
using System.Linq.Expressions;

namespace FENRIZA.Domain.Core.Specification
{
    /// <summary>
    /// A query criterion over entities of type TEntity, given as an expression a LINQ provider
    /// can translate.
    /// </summary>
    public interface ISpecification<TEntity> where TEntity : class
    {
        Expression<Func<TEntity, bool>> SatisfiedBy();
    }
}
