using System;
using System.Collections.Generic;
using System.Data;
using System.Reflection;
using System.Text.RegularExpressions;
using FENRIZA.SharedRemoting.Attributes;

namespace RenreTia.Tests
{
    /// <summary>Answers to the court library's SQL on the fake SQL Server, shared by the tests that reach it.</summary>
    static class CourtRows
    {
        // the columns a court row class loads (its DBColumn properties) and one row of plain values but for the given
        // ones; no row when values is null
        internal static DataTable RowOf(Type rowType, Dictionary<string, object> values)
        {
            var t = new DataTable();
            var row = new List<object>();
            foreach (PropertyInfo p in rowType.GetProperties())
            {
                if (Attribute.GetCustomAttribute(p, typeof(DBColumn), true) == null || t.Columns.Contains(p.Name)) continue;
                t.Columns.Add(p.Name, p.PropertyType);
                object v;
                if (values == null || !values.TryGetValue(p.Name, out v))
                    v = p.PropertyType == typeof(string) ? "" : p.PropertyType == typeof(DateTime) ? new DateTime(2024, 1, 1) : Activator.CreateInstance(p.PropertyType);
                row.Add(v);
            }
            if (values != null) t.Rows.Add(row.ToArray());
            return t;
        }

        // no rows for a SELECT of plain column names; null (refused) for any other SQL
        internal static DataTable NoRowsOf(string sql)
        {
            var m = Regex.Match(sql, @"^(SET NOCOUNT ON;)?\s*SELECT\s+(TOP \d+\s+)?(?<cols>[\w\[\], ]+?)\s+FROM\s", RegexOptions.IgnoreCase);
            if (!m.Success) return null;
            var empty = new DataTable();
            foreach (var col in m.Groups["cols"].Value.Split(','))
            {
                var name = col.Trim().Trim('[', ']');
                if (name.Length == 0 || name.Contains(" ") || empty.Columns.Contains(name)) return null;
                empty.Columns.Add(name, typeof(string));
            }
            return empty;
        }
    }
}
