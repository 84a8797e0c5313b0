using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;
using Benchmark.Data.CalsaVex.Model.DocumentTemplate;

namespace Benchmark.Data.CalsaVex
{
    /// <summary>
    /// Null-safe reads over the service's nested replies (x.IsNull(y => y.Type.CodeDescription)), the second
    /// item of a sequence, and the template party list as the Core party list.
    /// </summary>
    internal static class NullExtensions
    {
        /// <summary>
        /// The value the path reads, or the default when the object, any step of the path or the value is null.
        /// </summary>
        public static R IsNull<T, R>(this T obj, Func<T, R> path, R defaultValue = default(R))
        {
            if (obj == null) return defaultValue;
            try
            {
                R value = path(obj);
                return value == null ? defaultValue : value;
            }
            catch (NullReferenceException)
            {
                return defaultValue;
            }
            catch (ArgumentNullException)
            {
                // A null list on the path read with LINQ (x.Representation.FirstOrDefault()).
                return defaultValue;
            }
        }

        /// <summary>
        /// The value the path reads when the object is not null, else the type's default.
        /// </summary>
        public static R IfNotNull<T, R>(this T obj, Func<T, R> path) where T : class
        {
            return obj == null ? default(R) : path(obj);
        }

        public static T SecondOrDefault<T>(this IEnumerable<T> items)
        {
            return items == null ? default(T) : items.Skip(1).FirstOrDefault();
        }

        /// <summary>
        /// The template parties as the Core party collection (each DocCourtCaseParty is a CourtCaseParty).
        /// </summary>
        public static CourtCaseParties ReturnBase(this DocCourtCaseParties parties)
        {
            var result = new CourtCaseParties();
            if (parties != null)
                foreach (var p in parties)
                    result.Add(p);
            return result;
        }
    }
}
