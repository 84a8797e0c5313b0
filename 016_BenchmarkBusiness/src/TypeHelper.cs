using System;

namespace Benchmark.Business
{
    /// <summary>
    /// Type helpers for the expression reading in BaseBusiness (ExpressionHelper).
    /// </summary>
    internal static class TypeHelper
    {
        /// <summary>
        /// The underlying type of a Nullable&lt;T&gt; (int for int?); any other type as it is.
        /// </summary>
        public static Type GetNonNullableType(Type type)
        {
            return Nullable.GetUnderlyingType(type) ?? type;
        }
    }
}
