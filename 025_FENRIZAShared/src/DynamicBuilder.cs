using System;
using System.Collections.Generic;
using System.Data;
using System.Reflection;

namespace FENRIZA.Shared
{
    /// <summary>
    /// Maps the columns of a data reader onto a new T per row. Each column fills the public property of the
    /// same name (any case), else the field of that name or "_" + name. Columns with no match and DBNull
    /// values are skipped, so the member keeps the value T's constructor gave it.
    /// </summary>
    public class DynamicBuilder<T>
    {
        private readonly InstantiateObjectHandler _create;
        private readonly int[] _ordinals;
        private readonly Action<object, object>[] _setters;
        private readonly Type[] _targetTypes;
        private readonly MethodInfo _addHandlers;
        private readonly object _parent;

        private DynamicBuilder(IDataRecord reader, MethodInfo addhandlers, object parent)
        {
            Type type = typeof(T);
            _create = DynamicCalls.CreateInstantiateObjectHandler(type);
            _addHandlers = addhandlers;
            _parent = parent;

            List<int> ordinals = new List<int>();
            List<Action<object, object>> setters = new List<Action<object, object>>();
            List<Type> targetTypes = new List<Type>();
            for (int i = 0; i < reader.FieldCount; i++)
            {
                string name = reader.GetName(i);
                if (string.IsNullOrEmpty(name))
                    continue;

                // The exact name first: a type may hold two properties that differ only in case (CaseId, CaseID).
                PropertyInfo property = type.GetProperty(name, BindingFlags.Public | BindingFlags.Instance)
                    ?? type.GetProperty(name, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
                if (property != null && property.CanWrite && property.GetIndexParameters().Length == 0)
                {
                    FastPropertySetHandler setter = DynamicCalls.GetPropertySetter(property);
                    ordinals.Add(i);
                    setters.Add((target, value) => setter(target, value));
                    targetTypes.Add(property.PropertyType);
                    continue;
                }

                FieldInfo field = DynamicCalls.FindField(type, name) ?? DynamicCalls.FindField(type, "_" + name);
                if (field != null && !field.IsInitOnly && !field.IsLiteral)
                {
                    FastFieldSetHandler setter = DynamicCalls.CreateSetHandler(type, field);
                    ordinals.Add(i);
                    setters.Add((target, value) => setter(target, value));
                    targetTypes.Add(field.FieldType);
                }
            }
            _ordinals = ordinals.ToArray();
            _setters = setters.ToArray();
            _targetTypes = targetTypes.ToArray();
        }

        public static DynamicBuilder<T> CreateBuilder(IDataRecord reader, MethodInfo addhandlers = null, object parent = null)
        {
            return new DynamicBuilder<T>(reader, addhandlers, parent);
        }

        /// <summary>
        /// As CreateBuilder; every object built is then handed to addhandlers (called on parent, or static)
        /// so that the owner can hook its events.
        /// </summary>
        public static DynamicBuilder<T> CreateFENRIZABuilder(IDataRecord reader, MethodInfo addhandlers, object parent)
        {
            return new DynamicBuilder<T>(reader, addhandlers, parent);
        }

        public T Build(IDataRecord dataRecord)
        {
            object result = _create();
            for (int i = 0; i < _ordinals.Length; i++)
            {
                object value = dataRecord.GetValue(_ordinals[i]);
                if (value == null || value is DBNull)
                    continue;
                _setters[i](result, ConvertValue(value, _targetTypes[i]));
            }

            if (_addHandlers != null)
            {
                _addHandlers.Invoke(_addHandlers.IsStatic ? null : _parent, new object[] { result });
            }
            return (T)result;
        }

        private static object ConvertValue(object value, Type targetType)
        {
            Type type = Nullable.GetUnderlyingType(targetType) ?? targetType;
            if (type.IsInstanceOfType(value))
                return value;
            if (type.IsEnum)
            {
                if (value is string)
                    return Enum.Parse(type, (string)value, true);
                return Enum.ToObject(type, Convert.ChangeType(value, Enum.GetUnderlyingType(type)));
            }
            if (type == typeof(Guid))
                return value is byte[] ? new Guid((byte[])value) : new Guid(value.ToString());
            if (type == typeof(bool) && value is string)
            {
                string s = ((string)value).Trim();
                return s == "1" || s.Equals("true", StringComparison.OrdinalIgnoreCase) || s.Equals("y", StringComparison.OrdinalIgnoreCase) || s.Equals("yes", StringComparison.OrdinalIgnoreCase);
            }
            if (value is IConvertible)
                return Convert.ChangeType(value, type, System.Globalization.CultureInfo.InvariantCulture);
            return value;
        }
    }
}
