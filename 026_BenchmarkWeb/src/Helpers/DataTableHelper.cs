using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;
using System.Web.Mvc;

namespace BenchmarkWeb.Helpers
{
    /// <summary>The grid's columns in order: the name each row's value is written under, and whether it is sent.</summary>
    public class DataTableColumns : List<Tuple<string, bool>>
    {
    }

    /// <summary>
    /// One value maker per column (same order as DataTableColumns); the cache keeps the partial views that the
    /// makers render, for the whole answer.
    /// </summary>
    public class DataTableColumnsResult<T> : List<Func<T, Dictionary<string, Tuple<ViewEngineResult, ViewContext>>, object>>
    {
    }

    /// <summary>One sort and search key per column, in column order; columns past its end are neither.</summary>
    public class DataTableColumnsCompare<T> : List<Func<T, object>>
    {
    }

    /// <summary>What DataTableHelper.GetResult answers a DataTables server-side request from.</summary>
    public class DataTableHelperInput<T>
    {
        /// <summary>The posted DataTables request (draw, start, length, search[value], order[0][column], order[0][dir]).</summary>
        public NameValueCollection Form { get; set; }
        public IEnumerable<T> Items { get; set; }
        public DataTableColumns Columns { get; set; }
        public DataTableColumnsResult<T> ColumnsResult { get; set; }
        public DataTableColumnsCompare<T> ColumnsCompare { get; set; }
    }

    /// <summary>Answers a DataTables server-side request: filters, sorts and pages the items, and writes the rows.</summary>
    public static class DataTableHelper
    {
        public static JsonResult GetResult<T>(DataTableHelperInput<T> input)
        {
            if (input == null)
            {
                throw new ArgumentNullException(nameof(input));
            }

            var form = input.Form ?? new NameValueCollection();
            var items = (input.Items ?? Enumerable.Empty<T>()).ToList();
            var columns = input.Columns ?? new DataTableColumns();
            var makers = input.ColumnsResult ?? new DataTableColumnsResult<T>();
            var compares = input.ColumnsCompare ?? new DataTableColumnsCompare<T>();

            int.TryParse(form["draw"], out int draw);
            int.TryParse(form["start"], out int start);
            int length;
            if (!int.TryParse(form["length"], out length))
            {
                length = -1;
            }

            // Search: a row stays when any sent, searchable column holds the text (case ignored).
            IEnumerable<T> filtered = items;
            string search = form["search[value]"];
            if (!string.IsNullOrWhiteSpace(search))
            {
                var searchable = Enumerable.Range(0, Math.Min(compares.Count, columns.Count)).Where(i => columns[i].Item2).ToList();
                filtered = filtered.Where(item => searchable.Any(i =>
                {
                    string value = Convert.ToString(compares[i](item));
                    return value != null && value.IndexOf(search.Trim(), StringComparison.OrdinalIgnoreCase) >= 0;
                }));
            }

            // Sort: by the key of the ordered column, when it has one.
            if (int.TryParse(form["order[0][column]"], out int orderColumn) && orderColumn >= 0 && orderColumn < compares.Count)
            {
                var key = compares[orderColumn];
                bool descending = string.Equals(form["order[0][dir]"], "desc", StringComparison.OrdinalIgnoreCase);
                filtered = descending
                    ? filtered.OrderByDescending(x => key(x), ObjectComparer.Instance)
                    : filtered.OrderBy(x => key(x), ObjectComparer.Instance);
            }

            var filteredList = filtered.ToList();
            IEnumerable<T> page = filteredList.Skip(Math.Max(start, 0));
            if (length >= 0)
            {
                page = page.Take(length);
            }

            var cache = new Dictionary<string, Tuple<ViewEngineResult, ViewContext>>();
            var data = page.Select(item =>
            {
                var row = new Dictionary<string, object>();
                for (int i = 0; i < columns.Count && i < makers.Count; i++)
                {
                    if (columns[i].Item2)
                    {
                        row[columns[i].Item1] = makers[i](item, cache);
                    }
                }
                return row;
            }).ToList();

            return new Newtonsoft.JsonResult.JsonResult
            {
                Data = new
                {
                    draw,
                    recordsTotal = items.Count,
                    recordsFiltered = filteredList.Count,
                    data
                }
            };
        }

        /// <summary>Orders keys of any type: nulls first, like types by their own order, others by their text.</summary>
        private class ObjectComparer : IComparer<object>
        {
            public static readonly ObjectComparer Instance = new ObjectComparer();

            public int Compare(object x, object y)
            {
                if (x == null || y == null)
                {
                    return x == null ? (y == null ? 0 : -1) : 1;
                }
                if (x.GetType() == y.GetType() && x is IComparable comparable)
                {
                    return comparable.CompareTo(y);
                }
                return string.Compare(Convert.ToString(x), Convert.ToString(y), StringComparison.OrdinalIgnoreCase);
            }
        }
    }
}
