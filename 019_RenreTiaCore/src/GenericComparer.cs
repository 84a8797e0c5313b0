using System;
using System.Collections.Generic;

namespace RenreTia.Core
{
    /// <summary>
    /// Generic comparer class that sorts any collection of type T on the property provided.
    /// </summary>
    /// <typeparam name="T">Type T to sort.</typeparam>
    public sealed class GenericComparer<T> : IComparer<T>
    {
        /// <summary>
        /// Enumeration of specified sort orders.
        /// </summary>
        public enum SortOrder
        {
            Ascending,
            Descending
        }

        private string sortColumn;
        private SortOrder sortingOrder;

        /// <summary>
        /// GenericComparer constructor.
        /// </summary>
        /// <param name="sortColumn">The property name to sort on</param>
        /// <param name="sortingOrder">The sort order</param>
        public GenericComparer(string sortColumn, SortOrder sortingOrder)
        {
            this.sortColumn = sortColumn;
            this.sortingOrder = sortingOrder;
        }

        /// <summary>
        /// Property name to sort on.
        /// </summary>
        public string SortColumn
        {
            get { return sortColumn; }
        }

        /// <summary>
        /// Sort order to sort in
        /// </summary>
        public SortOrder SortingOrder
        {
            get { return sortingOrder; }
        }

        public int Compare(T x, T y)
        {
            // The property is looked up on T on every comparison. An unknown name gives a null
            // propInfo and a NullReferenceException.
            System.Reflection.PropertyInfo propInfo = typeof(T).GetProperty(sortColumn);

            // The property type must implement IComparable, or the cast throws. Null values sort
            // before non-null values.
            IComparable object1 = (IComparable)propInfo.GetValue(x, null);
            IComparable object2 = (IComparable)propInfo.GetValue(y, null);

            if (sortingOrder == SortOrder.Ascending)
                return System.Collections.Comparer.Default.Compare(object1, object2);

            // Descending order is done by swapping the operands, not by negating the result, which
            // avoids overflow when CompareTo returns int.MinValue.
            return System.Collections.Comparer.Default.Compare(object2, object1);
        }
    }
}
