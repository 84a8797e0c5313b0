using System;
using System.Collections.Generic;
using System.Reflection;

namespace FENRIZA.AppServices.Comparer
{
    /// <summary>
    /// One member of an order-by clause for DynamicComparer: its name, its direction, and once
    /// bound to a type, the getter or field that reads it.
    /// </summary>
    public sealed class SortProperty
    {
        public SortProperty(string name, bool descending)
        {
            if (string.IsNullOrEmpty(name))
                throw new ArgumentException("A sort property needs a name.", "name");
            this.Name = name;
            this.Descending = descending;
        }

        public string Name { get; private set; }
        public bool Descending { get; private set; }

        /// <summary>The public getter of the bound property, or null when a field is bound.</summary>
        public MethodInfo Get { get; private set; }
        /// <summary>The public field bound when there is no property of that name.</summary>
        public FieldInfo Field { get; private set; }
        /// <summary>The type of the bound property or field.</summary>
        public Type ValueType { get; private set; }
        /// <summary>True when ValueType is a Nullable&lt;U&gt;.</summary>
        public bool IsNullable { get; private set; }

        /// <summary>
        /// Parses "LastName desc, FirstName asc": entries split on commas, each a member name
        /// optionally followed by asc or desc (any case; asc when left out).
        /// </summary>
        public static SortProperty[] ParseOrderBy(string orderBy)
        {
            List<SortProperty> result = new List<SortProperty>();
            if (string.IsNullOrEmpty(orderBy))
                return result.ToArray();

            foreach (string entry in orderBy.Split(','))
            {
                string[] words = entry.Trim().Split(new char[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
                if (words.Length == 0)
                    continue;
                if (words.Length > 2)
                    throw new ArgumentException("Invalid order by entry: \"" + entry.Trim() + "\"", "orderBy");

                bool descending = false;
                if (words.Length == 2)
                {
                    if (string.Equals(words[1], "desc", StringComparison.OrdinalIgnoreCase))
                        descending = true;
                    else if (!string.Equals(words[1], "asc", StringComparison.OrdinalIgnoreCase))
                        throw new ArgumentException("Invalid sort direction \"" + words[1] + "\" in order by entry: \"" + entry.Trim() + "\"", "orderBy");
                }
                result.Add(new SortProperty(words[0], descending));
            }
            return result.ToArray();
        }

        /// <summary>
        /// Binds each sort property to the public instance property (by its getter) or else the
        /// public instance field of that name on type; names are matched ignoring case.
        /// </summary>
        public static void BindSortProperties(SortProperty[] sortProperties, Type type)
        {
            const BindingFlags flags = BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase;
            foreach (SortProperty sp in sortProperties)
            {
                PropertyInfo property = type.GetProperty(sp.Name, flags);
                if (property != null && property.GetGetMethod() != null && property.GetIndexParameters().Length == 0)
                {
                    sp.Get = property.GetGetMethod();
                    sp.Field = null;
                    sp.ValueType = property.PropertyType;
                }
                else
                {
                    FieldInfo field = type.GetField(sp.Name, flags);
                    if (field == null)
                        throw new ArgumentException("\"" + sp.Name + "\" is no readable public property or field of " + type.FullName, "sortProperties");
                    sp.Get = null;
                    sp.Field = field;
                    sp.ValueType = field.FieldType;
                }
                sp.IsNullable = sp.ValueType.IsGenericType && sp.ValueType.GetGenericTypeDefinition() == typeof(Nullable<>);
            }
        }
    }
}
