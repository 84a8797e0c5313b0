using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Web;
using System.Web.Script.Serialization;
using Newtonsoft.Json;

namespace BenchmarkWeb.Helpers
{
    /// <summary>
    /// JSON and CSV helpers of the site: "Json" is the framework's JavaScriptSerializer (the format the pages and
    /// Benchmark.Core's ToJson use), "NewJson" is Json.NET (what the session keeps dictionaries and tickets in).
    /// </summary>
    public static class Utility
    {
        private static JavaScriptSerializer Serializer() => new JavaScriptSerializer { MaxJsonLength = int.MaxValue };

        /// <summary>The value as JSON (JavaScriptSerializer).</summary>
        public static string ToJson(this object value) => Serializer().Serialize(value);

        /// <summary>A value of T read from JSON written by ToJson or a page.</summary>
        public static T FromJson<T>(string json) => string.IsNullOrWhiteSpace(json) ? default(T) : Serializer().Deserialize<T>(json);

        /// <summary>The same as FromJson, called on the text.</summary>
        public static T JSONDeserialize<T>(this string json) => FromJson<T>(json);

        /// <summary>The value as JSON (Json.NET).</summary>
        public static string ToNewJson(this object value) => JsonConvert.SerializeObject(value);

        /// <summary>A value of T read from JSON written by ToNewJson.</summary>
        public static T FromNewJson<T>(string json) => string.IsNullOrWhiteSpace(json) ? default(T) : JsonConvert.DeserializeObject<T>(json);

        /// <summary>A JavaScript time (milliseconds since 1970-01-01 UTC) as the server's local time.</summary>
        public static DateTime ParseJavascriptDate(this double milliseconds) =>
            new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddMilliseconds(milliseconds).ToLocalTime();

        /// <summary>
        /// Writes the items as a CSV attachment (fileName.csv): a header row of the map's keys, then per item the
        /// map's values in the same order; fields with a comma, quote or line break are quoted.
        /// </summary>
        public static void ListToCSVResponse<T>(HttpResponseBase response, Dictionary<string, Func<T, string>> map, IEnumerable<T> items, string fileName)
        {
            response.Clear();
            response.ContentType = "text/csv";
            response.AddHeader("Content-Disposition", "attachment; filename=" + fileName + ".csv");
            response.Write(ToCsv(map, items));
            response.End();
        }

        /// <summary>The CSV text that ListToCSVResponse writes.</summary>
        public static string ToCsv<T>(Dictionary<string, Func<T, string>> map, IEnumerable<T> items)
        {
            var sb = new StringBuilder();
            sb.AppendLine(string.Join(",", map.Keys.Select(CsvField)));
            foreach (T item in items ?? Enumerable.Empty<T>())
            {
                sb.AppendLine(string.Join(",", map.Values.Select(f => CsvField(f(item)))));
            }
            return sb.ToString();
        }

        private static string CsvField(string value)
        {
            value = value ?? "";
            return value.IndexOfAny(new[] { ',', '"', '\r', '\n' }) >= 0 ? "\"" + value.Replace("\"", "\"\"") + "\"" : value;
        }
    }
}
