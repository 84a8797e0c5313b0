/*
 * Reads or writes a public property of any object by name through reflection, and sorts lists of T
 * by a key that a delegate extracts from each item. GenericComparer is handed to a sort routine,
 * which calls Compare for pairs of items. Compare first orders the items themselves by null, then
 * orders them by their extracted IComparable keys, with SortOrder choosing the direction.
 */
using System;
using System.Collections.Generic;

namespace Benchmark.Core
{
    public static class Shared
    {
        /// <summary>
        /// The value comes from GetProperty, so the name must match a public instance property. If
        /// no property matches, GetProperty returns null and the chained GetValue call throws
        /// NullReferenceException.
        /// </summary>
        public static object GetFieldValue(object obj, string fieldName)
        {
            return obj.GetType().GetProperty(fieldName).GetValue(obj, null);
        }

        public static void SetFieldValue(object obj, string fieldName, object value)
        {
            obj.GetType().GetProperty(fieldName).SetValue(obj, value, null);
        }
    }

    /// <summary>
    /// A generic sort object - used to sort a generic list by a comparable column.
    /// </summary>
    public sealed class GenericComparer<T> : IComparer<T>
    {
        private Func<T, IComparable> column;
        private SortOrder sortingOrder;

        public GenericComparer(Func<T, IComparable> column, SortOrder sortingOrder)
        {
            this.column = column;
            this.sortingOrder = sortingOrder;
        }

        public int Compare(T x, T y)
        {
            // Null items are ordered before any key is read, so column is never called with null.
            // In Ascending order a null item sorts first; in any other order it sorts last.
            if (x == null && y == null)
            {
                return 0;
            }
            else if (x == null)
            {
                return sortingOrder == SortOrder.Ascending ? -1 : 1;
            }
            else if (y == null)
            {
                return sortingOrder == SortOrder.Descending ? -1 : 1;
            }

            IComparable val1 = column(x);
            IComparable val2 = column(y);

            // In Ascending order, keys 3 and 5 give 3.CompareTo(5), which is negative, so 3 comes
            // first. In the other branch the operands are swapped, so 5.CompareTo(3) is positive
            // and 5 comes first.
            if (sortingOrder == SortOrder.Ascending)
            {
                if (val1 == null)
                {
                    return -1;
                }
                return val1.CompareTo(val2);
            }
            else
            {
                // In descending order a null key on the second item returns -1, which places the
                // first item ahead of it.
                if (val2 == null)
                {
                    return -1;
                }
                return val2.CompareTo(val1);
            }
        }
    }
}
