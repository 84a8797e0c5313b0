/*
 * Extension methods that join two predicate lambdas into one lambda with And or Or. Compose maps
 * the second lambda's parameters onto the first's by position. ParameterRebinder then rewrites the
 * second body, so both halves refer to the same parameter objects.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;

namespace FENRIZA.Domain.Core.Specification
{
    /// <summary>
    /// Joins two lambda expressions into one over a single parameter, so that the result stays
    /// translatable by LINQ providers (no Invoke).
    /// </summary>
    public static class ExpressionBuilder
    {
        /// <summary>
        /// Parameters pair up by index. For example, first x =&gt; x.A &gt; 1 and second y =&gt;
        /// y.B &lt; 5 give the map y to x; the second body becomes x.B &lt; 5, and And yields x
        /// =&gt; x.A &gt; 1 &amp;&amp; x.B &lt; 5.
        /// </summary>
        public static Expression<T> Compose<T>(this Expression<T> first, Expression<T> second, Func<Expression, Expression, Expression> merge)
        {
            var map = first.Parameters
                .Select((f, i) => new { f, s = second.Parameters[i] })
                .ToDictionary(p => p.s, p => p.f);
            var secondBody = ParameterRebinder.ReplaceParameters(map, second.Body);
            return Expression.Lambda<T>(merge(first.Body, secondBody), first.Parameters);
        }

        public static Expression<Func<T, bool>> And<T>(this Expression<Func<T, bool>> first, Expression<Func<T, bool>> second)
        {
            // AndAlso short-circuits, so the right half is skipped when the left half is false.
            return first.Compose(second, Expression.AndAlso);
        }

        public static Expression<Func<T, bool>> Or<T>(this Expression<Func<T, bool>> first, Expression<Func<T, bool>> second)
        {
            return first.Compose(second, Expression.OrElse);
        }
    }

    /// <summary>Puts one set of lambda parameters in place of another.</summary>
    public sealed class ParameterRebinder : ExpressionVisitor
    {
        private readonly Dictionary<ParameterExpression, ParameterExpression> _map;

        public ParameterRebinder(Dictionary<ParameterExpression, ParameterExpression> map)
        {
            _map = map ?? new Dictionary<ParameterExpression, ParameterExpression>();
        }

        public static Expression ReplaceParameters(Dictionary<ParameterExpression, ParameterExpression> map, Expression exp)
        {
            return new ParameterRebinder(map).Visit(exp);
        }

        protected override Expression VisitParameter(ParameterExpression p)
        {
            ParameterExpression replacement;
            // Parameters missing from the map, such as those of nested lambdas, pass through
            // unchanged.
            if (_map.TryGetValue(p, out replacement))
                p = replacement;
            return base.VisitParameter(p);
        }
    }
}
