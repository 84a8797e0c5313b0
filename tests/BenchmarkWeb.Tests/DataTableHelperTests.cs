/*
 * Checks DataTableHelper.GetResult, which takes posted grid parameters together with rows, column
 * flags, value getters and sort keys, and answers a JSON result. Input builds that input over four
 * fixed rows. Answer serializes the result and parses it back, so each test reads draw,
 * recordsTotal, recordsFiltered and data as a browser would.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BenchmarkWeb.Extensions;
using BenchmarkWeb.Helpers;
using Newtonsoft.Json.Linq;
using Xunit;

namespace BenchmarkWeb.Tests
{
    public class DataTableHelperTests
    {
        private class Docket
        {
            public int Item { get; set; }
            public string Text { get; set; }
        }

        /// <summary>
        /// Takes the form as flattened pairs, with each key at an even index and its value after
        /// it; an odd count throws at form[i + 1]. The third column is flagged false and has a
        /// getter but no sort key.
        /// </summary>
        private static DataTableHelperInput<Docket> Input(params string[] form)
        {
            var input = new DataTableHelperInput<Docket>
            {
                Form = new System.Collections.Specialized.NameValueCollection(),
                Items = new List<Docket>
                {
                    new Docket { Item = 1, Text = "Complaint filed" },
                    new Docket { Item = 2, Text = "Summons issued" },
                    new Docket { Item = 3, Text = "Answer filed" },
                    new Docket { Item = 4, Text = "Order" }
                },
                Columns = new DataTableColumns
                {
                    new Tuple<string, bool>("Item", true),
                    new Tuple<string, bool>("Text", true),
                    new Tuple<string, bool>("Secret", false)
                },
                ColumnsResult = new DataTableColumnsResult<Docket>
                {
                    (d, cache) => d.Item,
                    (d, cache) => d.Text,
                    (d, cache) => "hidden"
                },
                ColumnsCompare = new DataTableColumnsCompare<Docket>
                {
                    d => d.Item,
                    d => d.Text
                }
            };
            for (int i = 0; i < form.Length; i += 2)
                input.Form[form[i]] = form[i + 1];
            return input;
        }

        /// <summary>
        /// Fails the test unless the helper answers a JsonNetResult.
        /// </summary>
        private static JObject Answer(DataTableHelperInput<Docket> input)
        {
            var result = Assert.IsAssignableFrom<JsonNetResult>(DataTableHelper.GetResult(input));
            return JObject.Parse(result.Serialize());
        }

        /// <summary>
        /// Trace: the search FILED matches rows 1 and 3 regardless of letter case. Ordering by
        /// column 0 descending gives 3 then 1, and start 0 with length 1 keeps only row 3.
        /// recordsTotal counts all four rows before filtering, and the column flagged false is left
        /// out of the row.
        /// </summary>
        [Fact]
        public void Filters_sorts_and_pages_the_rows_and_sends_only_the_shown_columns()
        {
            var json = Answer(Input("draw", "5", "start", "0", "length", "1",
                "search[value]", "FILED", "order[0][column]", "0", "order[0][dir]", "desc"));

            Assert.Equal(5, (int)json["draw"]);
            Assert.Equal(4, (int)json["recordsTotal"]);
            Assert.Equal(2, (int)json["recordsFiltered"]);
            var row = (JObject)json["data"].Single();
            Assert.Equal(3, (int)row["Item"]);
            Assert.Equal("Answer filed", (string)row["Text"]);
            Assert.Null(row["Secret"]);
        }

        /// <summary>
        /// Only draw is posted, so nothing is filtered, sorted or cut, and the rows keep their list
        /// order.
        /// </summary>
        [Fact]
        public void Without_paging_or_order_every_row_comes_in_its_order()
        {
            var json = Answer(Input("draw", "1"));

            Assert.Equal(new[] { 1, 2, 3, 4 }, json["data"].Select(r => (int)r["Item"]).ToArray());
        }
    }
}
