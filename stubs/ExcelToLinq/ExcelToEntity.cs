// Stand-in for ExcelToLinq (ExcelToEntity, ExcelType; not served): only what the Benchmark web site (026) calls. The
// workbook is read by ExcelDataReader; each row after the header row becomes one T, a cell going to the writable
// property named like its column header (case and spaces ignored).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Reflection;
using ExcelDataReader;

namespace ExcelToLinq
{
    public enum ExcelType
    {
        XLS,
        XLSX
    }

    public class ExcelToEntity
    {
        private readonly Stream stream;
        private readonly ExcelType? type;

        /// <summary>Reads a workbook whose format is found from its content.</summary>
        public ExcelToEntity(Stream stream)
        {
            this.stream = stream ?? throw new ArgumentNullException(nameof(stream));
        }

        public ExcelToEntity(Stream stream, ExcelType type) : this(stream)
        {
            this.type = type;
        }

        /// <summary>Reads the first sheet, with its header in the first row.</summary>
        public IEnumerable<T> Read<T>() where T : new() => Read<T>(1, 1);

        /// <summary>
        /// Reads sheet number <paramref name="sheet"/> (1-based) whose column headers stand in row
        /// <paramref name="headerRow"/> (1-based); rows below it become objects, wholly empty rows are skipped.
        /// </summary>
        public IEnumerable<T> Read<T>(int sheet, int headerRow) where T : new()
        {
            if (sheet < 1) throw new ArgumentOutOfRangeException(nameof(sheet));
            if (headerRow < 1) throw new ArgumentOutOfRangeException(nameof(headerRow));

            var result = new List<T>();
            var properties = typeof(T).GetProperties(BindingFlags.Public | BindingFlags.Instance)
                .Where(p => p.CanWrite)
                .GroupBy(p => Key(p.Name))
                .ToDictionary(g => g.Key, g => g.First());

            using (IExcelDataReader reader = CreateReader())
            {
                for (int s = 1; s < sheet; s++)
                    if (!reader.NextResult())
                        return result;

                int row = 0;
                PropertyInfo[] columns = null;
                while (reader.Read())
                {
                    row++;
                    if (row < headerRow)
                        continue;
                    if (row == headerRow)
                    {
                        columns = new PropertyInfo[reader.FieldCount];
                        for (int c = 0; c < reader.FieldCount; c++)
                        {
                            string header = Convert.ToString(reader.GetValue(c));
                            properties.TryGetValue(Key(header), out columns[c]);
                        }
                        continue;
                    }

                    bool empty = true;
                    var item = new T();
                    for (int c = 0; c < Math.Min(columns.Length, reader.FieldCount); c++)
                    {
                        object value = reader.GetValue(c);
                        if (value == null || value is DBNull || (value is string s && s.Length == 0))
                            continue;
                        empty = false;
                        if (columns[c] != null)
                            columns[c].SetValue(item, ConvertTo(value, columns[c].PropertyType));
                    }
                    if (!empty)
                        result.Add(item);
                }
            }
            return result;
        }

        private IExcelDataReader CreateReader()
        {
            if (type == ExcelType.XLSX) return ExcelReaderFactory.CreateOpenXmlReader(stream);
            if (type == ExcelType.XLS) return ExcelReaderFactory.CreateBinaryReader(stream);
            return ExcelReaderFactory.CreateReader(stream);
        }

        private static string Key(string name) =>
            new string((name ?? "").Where(ch => !char.IsWhiteSpace(ch)).ToArray()).ToUpperInvariant();

        private static object ConvertTo(object value, Type target)
        {
            Type type = Nullable.GetUnderlyingType(target) ?? target;
            if (type.IsInstanceOfType(value)) return value;
            if (type == typeof(string))
                return value is DateTime d ? d.ToString("d") : Convert.ToString(value);
            if (type == typeof(DateTime) && value is double oa) return DateTime.FromOADate(oa);
            TypeConverter converter = TypeDescriptor.GetConverter(type);
            if (value is string text && converter.CanConvertFrom(typeof(string)))
                return converter.ConvertFromInvariantString(text);
            return Convert.ChangeType(value, type);
        }
    }
}
