/*
 * Spot checks of the number, date, string and HTML-table helpers, each assertion pinning one input
 * to its exact output.
 */
using System;
using FENRIZA.AppServices.Utility;
using Xunit;

namespace FENRIZA.AppServices.Tests
{
    public class UtilityTests
    {
        [Fact]
        public void Numbers_convert_between_roman_words_and_digits()
        {
            // The repeated form is rejected with -1 rather than being read as 4.
            Assert.Equal(-1, Numbers.RomanToNumber("IIII"));
            // ToUpper keeps the check independent of the letter case the helper returns.
            Assert.Equal("MCMXCIV", Numbers.NumberToRoman(1994).ToUpper());
            Assert.Equal("25000", Numbers.ConvertLiteralToNumber("TWENTY FIVE THOUSAND"));
            Assert.Equal("ONE THOUSAND TWO HUNDRED THIRTY FOUR", Numbers.ConvertNumberToString("1234"));
            Assert.Equal(1994, Numbers.RomanToNumber("MCMXCIV"));
            Assert.Equal("200000", Numbers.ConvertLiteralToNumber("TWO HUNDRED THOUSAND"));
            Assert.Equal("TWELVE THOUSAND THREE HUNDRED FIVE", Numbers.ConvertNumberToString("12305"));
            Assert.Equal("ONE HUNDRED FOURTH", Numbers.ConvertOrdinalToString("104TH"));
            Assert.True(Numbers.IsOrdinal("21ST"));
        }

        [Fact]
        public void Dates_and_strings_helpers()
        {
            DateTime end = new DateTime(2024, 1, 1);
            // The later date goes first and the result is positive. "M" counts minutes here, so an
            // hour and a half gives 90, and 730 days give 2 under "yyyy".
            Assert.Equal(3.0, Dates.DateDiff("d", end.AddDays(3), end));
            Assert.Equal(90.0, Dates.DateDiff("M", end.AddHours(1.5), end));
            Assert.Equal(2.0, Dates.DateDiff("yyyy", end.AddDays(730), end));
            Assert.Equal("2024-CR-0042", Strings.GetValue("<case> 2024-CR-0042 </case>", "<case>", "</case>"));
            // Text without the markers yields an empty string, not null.
            Assert.Equal("", Strings.GetValue("no markers", "<case>", "</case>"));
        }

        [Fact]
        public void Html_table_rows_become_elements_named_after_the_columns()
        {
            // The first row supplies the element names, and each later row's cells become name and
            // name_item pairs. Names and values both come out lower-cased.
            string xml = FENRIZA.AppServices.Http.Tools.XmlFromHtmlTable(
                "<table><tr><td>Case</td><td>Judge</td></tr><tr><td>2024-CR-1</td><td>Lee</td></tr><tr><td>2024-CR-2</td><td>Roe</td></tr></table>");

            Assert.Equal("<case><case_item>2024-cr-1</case_item></case><judge><judge_item>lee</judge_item></judge>"
                + "<case><case_item>2024-cr-2</case_item></case><judge><judge_item>roe</judge_item></judge>", xml);
        }
    }
}
