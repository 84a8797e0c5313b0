using System;
using System.Collections;
using System.Text.RegularExpressions;

namespace FENRIZA.AppServices.Http
{
    /// <summary>
    /// Class consisting of common tools for http web calls.
    /// </summary>
    public sealed class Tools
    {
        private Tools() { }

        /// <summary>
        /// Utility function to clean up punctuations and isolates terms in a string.
        /// </summary>
        /// <param name="html"></param>
        /// <returns></returns>
        public static string RemoveHTML(string html)
        {
            // The lazy match takes each tag on its own, and (.|\n) lets a tag span lines. Each tag
            // becomes a space so words on either side stay apart: "a<br>b" gives "a b".
            Regex objRegExp = new Regex("<(.|\n)+?>");
            string sRet = objRegExp.Replace(html, " "); 
            // Only these three entities are decoded. Others such as "&amp;" are left as they are.
            sRet = sRet.Replace("&lt;", "<");
            sRet = sRet.Replace("&gt;", ">");
            sRet = sRet.Replace("&#160;", " ");
            sRet = sRet.Replace("\n", " ");
            sRet = sRet.Replace("\r", " ");
            sRet = sRet.Replace("\t", " ");
            // The replacement repeats until no double space remains, because one pass turns four
            // spaces into two.
            while (sRet.IndexOf("  ") > -1)
            { sRet = sRet.Replace("  ", " "); }
            return sRet;
        }

        /// <summary>
        /// Utility function to convert an HTML table to XML.
        /// This will not work well for nested tables.
        /// </summary>
        /// <param name="tableHtml"></param>
        /// <returns></returns>
        public static string XmlFromHtmlTable(string tableHtml)
        {
            string xml = string.Empty;

            //isolate the tr of the html table
            int beginRow = tableHtml.ToLower().IndexOf("<tr");
            // The cut runs from the first "<tr" to the end of the last "</tr>", where 5 is the
            // length of "</tr>".
            int endResult = tableHtml.ToLower().LastIndexOf("</tr>");

            if (endResult > -1 && endResult > beginRow)
            { endResult = endResult + 5; }

            string table = tableHtml.Substring(beginRow, endResult - beginRow);

            // The regex splitter won't detect the first tr.
            table = CleanHTMLTag("tr", table);

            // clean up td elements.
            table = CleanHTMLTag("td", table);
            // After this point all markup is lower case, which is why the literal "</tr>" and
            // "<tr>" matches below work on mixed-case input.
            table = CleanHTMLTag("font", table);

            while (table.IndexOf("  ") > -1)
            { table = table.Replace("  ", " "); }

            table = table.Replace("\r", "");
            table = table.Replace("\n", "");

            table = table.Replace("</tr>", "");

            // Split the rows into an array.
            string[] rows = System.Text.RegularExpressions.Regex.Split(table, "<tr>");

            // Isolate column names at index 0;
            ArrayList columnNames = new ArrayList();
            int count = 0;
            int columnCount = 0;
            // The first non-empty row supplies the column names. Each later cell becomes an
            // element named after a column.
            foreach (string row in rows)
            {
                // The regex splitter will have a blank value in the first element.
                if (row.Length > 0)
                {
                    count++;
                    columnCount = 0;

                    // Split the columns into an array.
                    foreach (string col in System.Text.RegularExpressions.Regex.Split(row, "<td>"))
                    {
                        // Cells that are blank after trimming are skipped and use no column name.
                        if (col.Trim().Length > 0)
                        {
                            // A "<br>" inside a cell becomes "|" so the cell splits into items.
                            // For example, "a<br>b" under column "name" gives
                            // <name><name_item>a</name_item><name_item>b</name_item></name>.
                            string cleanCol = RemoveHTML(col.Replace("<br>", "|"));

                            if (count == 1)
                            {
                                cleanCol.Replace("|", "");
                                columnNames.Add(RemoveInvalidChars(cleanCol));
                                // At this point, we have found the column names and counted how many.
                            }
                            else
                            {
                                string[] items = cleanCol.Split("|".ToCharArray());
                                xml = xml + "<" + columnNames[columnCount].ToString().Trim() + ">";
                                for (int i = 0; i < items.Length; i++)
                                {
                                    if (items[i].Trim().Length > 0)
                                    { xml = xml + "<" + columnNames[columnCount].ToString().Trim() + "_item>" + System.Security.SecurityElement.Escape(items[i].Trim()) + "</" + columnNames[columnCount].ToString().Trim() + "_item>"; }
                                }
                                xml = xml + "</" + columnNames[columnCount].ToString().Trim() + ">";
                                columnCount = columnCount + 1;
                            }
                        }
                    }
                }
            }

            return xml;
        }


        /// <summary>
        /// Utility function that removes invalid XML charactors as
        /// well as any blank spaces. The first character of an XML element cannot
        /// have a digit.
        /// </summary>
        /// <param name="s"></param>
        /// <returns></returns>
        private static string RemoveInvalidChars(string s)
        {
            // Digits, underscore and space are removed anywhere in the name, not only at the
            // start. For example, "unit price ($)" becomes "unitprice".
            char[] invalidChars = "!@#$%^&*()_+=-0987654321~`{}|[]\\:\";'<>?,./ ".ToCharArray();  

            string invalidCharsRemoved = string.Empty;
            string character = string.Empty;

            for (int i = 0; i < s.Length; i++)
            {
                character = s.Substring(i, 1);
                if (character.IndexOfAny(invalidChars) < 0)
                { invalidCharsRemoved += character; }
            }

            // A header with nothing left becomes "NoTag". Several such headers all share that
            // name.
            if (invalidCharsRemoved.Length == 0)
            { invalidCharsRemoved = "NoTag"; }

            return invalidCharsRemoved;
        }

        /// <summary>
        /// Removes all attributes of a tag embedded in html.
        /// </summary>
        /// <param name="tag">The tag to clean up.</param>
        /// <param name="html"></param>
        /// <returns></returns>
        public static string CleanHTMLTag(string tag, string html)
        {
            // The whole input is lowercased, not only the matched tag, so callers receive
            // lower-case text and must match lower-case markup afterwards.
            Regex regExp = new Regex("<" + tag + "(.|\n)*?>");
            string cleanResult = regExp.Replace(html.ToLower(), "<" + tag + ">");

            return cleanResult;
        }
    }
}
