/*
 * Predicate specifications that are built as expression trees and combined with the &, | and !
 * operators. Each combination wraps its operands in an And, Or or Not specification. When asked
 * for its expression, the combination merges its operands' expressions through ExpressionBuilder
 * into one lambda. IsSatisfiedBy compiles that lambda to test a single object in memory.
 */
using System;
using System.Linq.Expressions;

namespace FENRIZA.Domain.Core.Specification
{
    /// <summary>
    /// Base of every specification; specifications combine with &amp;, | and !.
    /// </summary>
    public abstract class Specification<TEntity> : ISpecification<TEntity> where TEntity : class
    {
        public abstract Expression<Func<TEntity, bool>> SatisfiedBy();

        /// <summary>True when the entity meets the specification (the expression compiled).</summary>
        public bool IsSatisfiedBy(TEntity entity)
        {
            // The expression is rebuilt and compiled on every call, so testing many objects this
            // way pays that cost each time.
            return SatisfiedBy().Compile()(entity);
        }

        /// <summary>
        /// The result keeps references to both operands, and their expressions are read only when
        /// SatisfiedBy is called.
        /// </summary>
        public static Specification<TEntity> operator &(Specification<TEntity> left, Specification<TEntity> right)
        {
            return new AndSpecification<TEntity>(left, right);
        }

        public static Specification<TEntity> operator |(Specification<TEntity> left, Specification<TEntity> right)
        {
            return new OrSpecification<TEntity>(left, right);
        }

        public static Specification<TEntity> operator !(Specification<TEntity> specification)
        {
            return new NotSpecification<TEntity>(specification);
        }

        // Needed so that && and || can be written over specifications.
        public static bool operator false(Specification<TEntity> specification)
        {
            // Because false returns false, a && b never short-circuits: C# evaluates operator
            // false on a, gets false, then calls a & b, giving an AndSpecification.
            return false;
        }

        public static bool operator true(Specification<TEntity> specification)
        {
            // Likewise a || b evaluates operator true on a, gets false, and always goes on to a |
            // b.
            return false;
        }
    }

    /// <summary>A specification given directly by its expression.</summary>
    public class DirectSpecification<TEntity> : Specification<TEntity> where TEntity : class
    {
        private readonly Expression<Func<TEntity, bool>> _matchingCriteria;

        public DirectSpecification(Expression<Func<TEntity, bool>> matchingCriteria)
        {
            if (matchingCriteria == null)
                throw new ArgumentNullException("matchingCriteria");
            _matchingCriteria = matchingCriteria;
        }

        public override Expression<Func<TEntity, bool>> SatisfiedBy()
        {
            return _matchingCriteria;
        }
    }

    /// <summary>The specification every entity meets; the start of a chain of &amp;=.</summary>
    public sealed class TrueSpecification<TEntity> : Specification<TEntity> where TEntity : class
    {
        public override Expression<Func<TEntity, bool>> SatisfiedBy()
        {
            // Starting from this and applying &= with c gives the lambda t => true && c(t), which
            // filters exactly like c.
            return t => true;
        }
    }

    /// <summary>Both specifications must be met.</summary>
    public sealed class AndSpecification<TEntity> : CompositeSpecification<TEntity> where TEntity : class
    {
        public AndSpecification(ISpecification<TEntity> left, ISpecification<TEntity> right) : base(left, right) { }

        public override Expression<Func<TEntity, bool>> SatisfiedBy()
        {
            // Each operand's expression is fetched on every call; the right one's parameter is
            // rebound to the left one's.
            return ExpressionBuilder.And(LeftSideSpecification.SatisfiedBy(), RightSideSpecification.SatisfiedBy());
        }
    }

    /// <summary>One of the specifications must be met.</summary>
    public sealed class OrSpecification<TEntity> : CompositeSpecification<TEntity> where TEntity : class
    {
        public OrSpecification(ISpecification<TEntity> left, ISpecification<TEntity> right) : base(left, right) { }

        public override Expression<Func<TEntity, bool>> SatisfiedBy()
        {
            return ExpressionBuilder.Or(LeftSideSpecification.SatisfiedBy(), RightSideSpecification.SatisfiedBy());
        }
    }

    /// <summary>The inner specification must not be met.</summary>
    public sealed class NotSpecification<TEntity> : Specification<TEntity> where TEntity : class
    {
        private readonly Expression<Func<TEntity, bool>> _original;

        public NotSpecification(ISpecification<TEntity> originalSpecification)
        {
            if (originalSpecification == null)
                throw new ArgumentNullException("originalSpecification");
            // Unlike the composites, the inner expression is taken once, here at construction, and
            // kept.
            _original = originalSpecification.SatisfiedBy();
        }

        public override Expression<Func<TEntity, bool>> SatisfiedBy()
        {
            // Only the body is negated; the original parameters are reused so that the body's
            // parameter references stay valid.
            return Expression.Lambda<Func<TEntity, bool>>(Expression.Not(_original.Body), _original.Parameters);
        }
    }

    /// <summary>Base of the specifications made of two others.</summary>
    public abstract class CompositeSpecification<TEntity> : Specification<TEntity> where TEntity : class
    {
        protected CompositeSpecification(ISpecification<TEntity> left, ISpecification<TEntity> right)
        {
            // Both operands are required; a null throws at construction rather than later inside
            // SatisfiedBy.
            if (left == null)
                throw new ArgumentNullException("left");
            if (right == null)
                throw new ArgumentNullException("right");
            LeftSideSpecification = left;
            RightSideSpecification = right;
        }

        public ISpecification<TEntity> LeftSideSpecification { get; private set; }

        public ISpecification<TEntity> RightSideSpecification { get; private set; }
    }
}
