/*
 * Orders two arbitrary values by trying comparisons from the most specific to the most general. It
 * checks nulls first, then numeric values, dates, booleans and same-type IComparable values, then
 * numbers or dates parsed from text, and finally falls back to culture-aware string comparison.
 */
using System;
using System.Collections;
using System.Globalization;

namespace FENRIZA.Shared.Utilities
{
    /// <summary>
    /// Module (for Visual Basic callers, FENRIZA.Shared.Utilities.GeneralCompare is reached through the
    /// namespace) that compares two values of any type.
    /// </summary>
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static class GeneralComparison
    {
        /// <summary>
        /// Nothing/DBNull sorts first. Numbers compare by value whatever their type, dates as dates, and
        /// everything else as text (case-insensitive when asked). Returns &lt;0, 0 or &gt;0.
        /// </summary>
        public static int GeneralCompare(object val1, object val2, bool caseInsensitive = false)
        {
            bool null1 = val1 == null || val1 is DBNull;
            bool null2 = val2 == null || val2 is DBNull;
            if (null1 && null2) return 0;
            if (null1) return -1;
            if (null2) return 1;

            // Numbers of different types meet as decimal, so int 5 and double 5.0 compare equal.
            if (IsNumber(val1) && IsNumber(val2))
                return Convert.ToDecimal(val1, CultureInfo.InvariantCulture).CompareTo(Convert.ToDecimal(val2, CultureInfo.InvariantCulture));
            if (val1 is DateTime && val2 is DateTime)
                return ((DateTime)val1).CompareTo((DateTime)val2);
            if (val1 is bool && val2 is bool)
                return ((bool)val1).CompareTo((bool)val2);

            // Strings are left out here so the caseInsensitive flag applies to them in the final
            // comparison.
            if (val1.GetType() == val2.GetType() && val1 is IComparable && !(val1 is string))
                return ((IComparable)val1).CompareTo(val2);

            // Mixed pairs such as int 10 and string "9" compare by value (10 > 9) when both parse,
            // whereas text order would put "10" first.
            if (IsNumber(val1) || IsNumber(val2))
            {
                decimal d1, d2;
                if (decimal.TryParse(Convert.ToString(val1, CultureInfo.InvariantCulture), NumberStyles.Any, CultureInfo.InvariantCulture, out d1)
                    && decimal.TryParse(Convert.ToString(val2, CultureInfo.InvariantCulture), NumberStyles.Any, CultureInfo.InvariantCulture, out d2))
                    return d1.CompareTo(d2);
            }
            if (val1 is DateTime || val2 is DateTime)
            {
                DateTime t1, t2;
                // Parsing uses the current culture, so the same string can read as a different
                // date on another machine.
                if (DateTime.TryParse(Convert.ToString(val1), out t1) && DateTime.TryParse(Convert.ToString(val2), out t2))
                    return t1.CompareTo(t2);
            }

            // Everything else falls to current-culture text order, which can differ between
            // machines.
            return string.Compare(Convert.ToString(val1), Convert.ToString(val2), caseInsensitive ? StringComparison.CurrentCultureIgnoreCase : StringComparison.CurrentCulture);
        }

        private static bool IsNumber(object value)
        {
            return value is byte || value is sbyte || value is short || value is ushort || value is int || value is uint
                || value is long || value is ulong || value is float || value is double || value is decimal;
        }
    }
}
