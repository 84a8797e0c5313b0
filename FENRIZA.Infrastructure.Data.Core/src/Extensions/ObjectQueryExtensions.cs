/*
 * Turns an include given as a string or as a lambda into a load of related objects on an
 * ObjectQuery. The lambda overload builds a dotted path with GetIncludePath, then calls the string
 * overload, which calls ObjectQuery.Include. GetIncludePath walks the lambda body from its outer
 * node inward to the parameter, and recurses into the selector of each Select it meets.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity.Core.Objects;
using System.Linq;
using System.Linq.Expressions;

namespace FENRIZA.Infrastructure.Data.Core.Extensions
{
    /// <summary>
    /// Include over object sets and queries: the related objects named by a path (or by a
    /// lambda such as c =&gt; c.CaseParties, or c =&gt; c.CaseDockets.Select(d =&gt; d.DocketCode))
    /// are loaded with the query. A query that is not an ObjectQuery is returned unchanged.
    /// </summary>
    public static class ObjectQueryExtensions
    {
        public static IQueryable<TEntity> Include<TEntity>(this IQueryable<TEntity> source, string path) where TEntity : class
        {
            if (source == null)
                throw new ArgumentNullException("source");
            // A blank or whitespace path throws ArgumentNullException, not only a null one.
            if (string.IsNullOrWhiteSpace(path))
                throw new ArgumentNullException("path");

            var objectQuery = source as ObjectQuery<TEntity>;
            // Any other IQueryable, such as an in-memory one, comes back untouched, though its
            // path was still checked.
            return objectQuery != null ? objectQuery.Include(path) : source;
        }

        public static IQueryable<TEntity> Include<TEntity, TProperty>(this IQueryable<TEntity> source, Expression<Func<TEntity, TProperty>> path) where TEntity : class
        {
            if (path == null)
                throw new ArgumentNullException("path");
            // The path is built before the string overload checks source, so a bad lambda throws
            // ArgumentException even when source is null.
            return source.Include(GetIncludePath(path.Body));
        }

        /// <summary>The dotted include path of a member-access (or Select) lambda body.</summary>
        public static string GetIncludePath(Expression body)
        {
            var parts = new List<string>();
            Expression current = body;
            // Names are found outermost first, so each goes to the front: for c =>
            // c.CaseDockets.Select(d => d.DocketCode), the selector gives DocketCode, then
            // c.CaseDockets adds CaseDockets before it, giving "CaseDockets.DocketCode".
            while (current != null)
            {
                // Casts, such as value-type members boxed to object, add no path segment.
                if (current.NodeType == ExpressionType.Convert || current.NodeType == ExpressionType.ConvertChecked)
                {
                    current = ((UnaryExpression)current).Operand;
                }
                else if (current is MemberExpression)
                {
                    var member = (MemberExpression)current;
                    parts.Insert(0, member.Member.Name);
                    current = member.Expression;
                }
                else if (current is MethodCallExpression)
                {
                    var call = (MethodCallExpression)current;
                    if (call.Method.Name != "Select" || call.Arguments.Count != 2)
                        throw new ArgumentException("Only member access and Select can name an include path.", "path");
                    // Queryable.Select wraps its lambda in Quote nodes and Enumerable.Select does
                    // not, so stripping quotes covers both.
                    var selector = StripQuotes(call.Arguments[1]) as LambdaExpression;
                    if (selector == null)
                        throw new ArgumentException("Select in an include path needs a lambda.", "path");
                    parts.Insert(0, GetIncludePath(selector.Body));
                    current = call.Arguments[0];
                }
                else if (current is ParameterExpression)
                {
                    break;
                }
                else
                {
                    throw new ArgumentException("The include path must be a member access lambda.", "path");
                }
            }

            // A lambda that returns its own parameter, such as c => c, ends here.
            if (parts.Count == 0)
                throw new ArgumentException("The include path names no member.", "path");
            return string.Join(".", parts);
        }

        private static Expression StripQuotes(Expression e)
        {
            while (e.NodeType == ExpressionType.Quote)
                e = ((UnaryExpression)e).Operand;
            return e;
        }
    }
}
