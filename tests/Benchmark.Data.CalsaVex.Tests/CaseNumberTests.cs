/*
 * Checks FormatCaseNumber, the extension that normalises a typed case number. A two-digit year
 * widens to four digits, and digits run together get a space after the year. Dashes and repeated
 * spaces are removed when asked, and trailing letters are split off. Non-ASCII characters are
 * dropped, blank or null input gives empty text, and the result is capped at 45 characters.
 */
using Benchmark.Data.CalsaVex;
using Xunit;

namespace Benchmark.Data.CalsaVex.Tests
{
    /// <summary>
    /// The provider's case-number rules: the form a typed case number takes before it is looked up in the
    /// case-management service.
    /// </summary>
    public class CaseNumberTests
    {
        [Fact]
        public void TwoDigitYearBeforeASpaceBecomesAFourDigitYear()
        {
            // 08 becomes 2008 while 98 becomes 1998, so the century chosen depends on the two
            // digits.
            Assert.Equal("2008 CF 000123", "08 CF 000123".FormatCaseNumber());
            Assert.Equal("1998 CF 000123", "98 CF 000123".FormatCaseNumber());
        }

        [Fact]
        public void RunTogetherDigitsGetTheYearAndASpace()
        {
            Assert.Equal("2008 0123", "080123".FormatCaseNumber());
        }

        [Fact]
        public void DashesAndExtraSpacesAreRemovedWhenAsked()
        {
            // The true argument removes the dashes and collapses the spaces they leave behind.
            Assert.Equal("2008 CF 123", "08-CF--123".FormatCaseNumber(true));
        }

        [Fact]
        public void SuffixLettersAreSetApartAndNonAsciiDropped()
        {
            Assert.Equal("2008 123456 CF", "2008 123456CF".FormatCaseNumber());
            // The accented character is dropped and the digits on both sides close up.
            Assert.Equal("2008 123", "2008 12é3".FormatCaseNumber());
        }

        [Fact]
        public void BlankOrMissingNumberGivesEmptyText()
        {
            Assert.Equal(string.Empty, ((string)null).FormatCaseNumber());
            Assert.Equal(string.Empty, "   ".FormatCaseNumber());
        }

        [Fact]
        public void LongNumbersAreCutTo45Characters()
        {
            // "2008 " plus 60 digits is 65 characters, cut to 45.
            Assert.Equal(45, ("2008 " + new string('1', 60)).FormatCaseNumber().Length);
        }
    }
}
