using System;
using System.Collections.Generic;
using System.Reflection;

namespace FENRIZA.Shared.Comparison
{
    /// <summary>
    /// Sorts objects by the text of one named property (any case), ordinal and case-insensitive; Nothing and
    /// missing values sort first.
    /// </summary>
    public class DynamicStringPropertyComparer<T> : IComparer<T>
    {
        private readonly FastPropertyGetHandler _getter;

        public DynamicStringPropertyComparer(string propertyName)
        {
            PropertyInfo property = typeof(T).GetProperty(propertyName, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
            if (property == null)
                throw new ArgumentException("Type " + typeof(T).Name + " has no property " + propertyName + ".", "propertyName");
            _getter = DynamicCalls.GetPropertyGetter(property);
        }

        public int Compare(T x, T y)
        {
            string a = x == null ? null : Convert.ToString(_getter(x));
            string b = y == null ? null : Convert.ToString(_getter(y));
            return string.Compare(a, b, StringComparison.OrdinalIgnoreCase);
        }
    }
}
