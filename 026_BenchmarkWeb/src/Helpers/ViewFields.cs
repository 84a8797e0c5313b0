/*
 * Render starts Write at depth 0, and Write picks one of three shapes for the value, handing lists
 * to WriteList. Nesting stops after one level: an object property of the top model gets its own
 * table at depth 1, where lists show as a count and objects as their text. Every piece of data is
 * encoded as it is appended, so the finished string is returned as ready HTML.
 */
using System;
using System.Collections;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Web;

namespace BenchmarkWeb.Helpers
{
    /// <summary>
    /// Writes a view's model as HTML, the plainest way: a value as text, an object as a table of its public
    /// properties, a list as a table with a row per item (simple properties only, nested lists as their count).
    /// </summary>
    public static class ViewFields
    {
        /// <summary>
        /// Caps each list at this many items, nulls included, so a large collection renders at most
        /// 500 rows or entries.
        /// </summary>
        private const int MaxRows = 500;

        public static IHtmlString Render(object model)
        {
            var sb = new StringBuilder();
            Write(sb, model, 0);
            return new HtmlString(sb.ToString());
        }

        private static void Write(StringBuilder sb, object model, int depth)
        {
            if (model == null)
            {
                return;
            }
            if (IsSimple(model.GetType()))
            {
                sb.Append("<p class=\"model-value\">").Append(Encode(model)).Append("</p>");
                return;
            }
            // A string was already caught as simple above. A dictionary is drawn as an object,
            // i.e. a table of its own properties such as Count, Keys and Values.
            if (model is IEnumerable list && !(model is IDictionary))
            {
                WriteList(sb, list);
                return;
            }
            sb.Append("<table class=\"table model-fields\">");
            foreach (var property in Properties(model.GetType()))
            {
                object value = Read(property, model);
                sb.Append("<tr><th>").Append(HttpUtility.HtmlEncode(property.Name)).Append("</th><td>");
                if (value == null || IsSimple(value.GetType()))
                {
                    sb.Append(Encode(value));
                }
                else if (value is IEnumerable inner && depth == 0)
                {
                    // Any list on the top model, ICollection or not, is expanded here; the count
                    // below is reached only at depth 1.
                    WriteList(sb, inner);
                }
                else if (value is ICollection collection)
                {
                    sb.Append(collection.Count).Append(" item(s)");
                }
                else if (depth == 0)
                {
                    // A nested object gets its own table. At depth 1, its own object properties
                    // fall through to their ToString text.
                    Write(sb, value, depth + 1);
                }
                else
                {
                    sb.Append(Encode(value));
                }
                sb.Append("</td></tr>");
            }
            sb.Append("</table>");
        }

        private static void WriteList(StringBuilder sb, IEnumerable list)
        {
            var items = list.Cast<object>().Take(MaxRows).ToList();
            if (items.Count == 0)
            {
                sb.Append("<p class=\"model-empty\">No items.</p>");
                return;
            }
            // Columns come from the first non-null item; if every item is null, a list of empty
            // entries is written.
            var first = items.FirstOrDefault(x => x != null);
            if (first == null || IsSimple(first.GetType()))
            {
                sb.Append("<ul class=\"model-list\">");
                foreach (var item in items)
                {
                    sb.Append("<li>").Append(Encode(item)).Append("</li>");
                }
                sb.Append("</ul>");
                return;
            }
            var columns = Properties(first.GetType()).Where(p => IsSimple(p.PropertyType)).ToList();
            sb.Append("<table class=\"table model-list\"><thead><tr>");
            foreach (var column in columns)
            {
                sb.Append("<th>").Append(HttpUtility.HtmlEncode(column.Name)).Append("</th>");
            }
            sb.Append("</tr></thead><tbody>");
            // Null items get no row, though they still count toward MaxRows.
            foreach (var item in items.Where(x => x != null))
            {
                sb.Append("<tr>");
                foreach (var column in columns)
                {
                    // An item of an unrelated type gets an empty cell for a column it lacks,
                    // instead of a reflection error.
                    sb.Append("<td>").Append(column.DeclaringType.IsInstanceOfType(item) ? Encode(Read(column, item)) : "").Append("</td>");
                }
                sb.Append("</tr>");
            }
            sb.Append("</tbody></table>");
        }

        private static PropertyInfo[] Properties(Type type)
        {
            // Indexers are skipped because GetValue with no index arguments would throw for them.
            return type.GetProperties(BindingFlags.Public | BindingFlags.Instance)
                .Where(p => p.CanRead && p.GetIndexParameters().Length == 0)
                .ToArray();
        }

        private static object Read(PropertyInfo property, object target)
        {
            try
            {
                // GetValue wraps a getter's exception in a TargetInvocationException, which is why
                // the inner type is shown, e.g. "(NullReferenceException)".
                return property.GetValue(target, null);
            }
            catch (Exception ex)
            {
                // A property whose getter fails (e.g. one that needs the database) shows why instead of its value.
                return "(" + (ex.InnerException ?? ex).GetType().Name + ")";
            }
        }

        private static bool IsSimple(Type type)
        {
            // Nullable types count by their underlying type, so int? is simple. Decimal is listed
            // because it is not a primitive.
            type = Nullable.GetUnderlyingType(type) ?? type;
            return type.IsPrimitive || type.IsEnum || type == typeof(string) || type == typeof(decimal)
                || type == typeof(DateTime) || type == typeof(DateTimeOffset) || type == typeof(TimeSpan) || type == typeof(Guid);
        }

        private static string Encode(object value)
        {
            if (value is DateTime date)
            {
                // DateTime.MinValue, the default of an unset date, shows as blank. Other dates
                // show as month/day/year and 12-hour time.
                return date == DateTime.MinValue ? "" : HttpUtility.HtmlEncode(date.ToString("MM/dd/yyyy h:mm tt"));
            }
            return HttpUtility.HtmlEncode(Convert.ToString(value));
        }
    }
}
