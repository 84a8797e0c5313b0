/*
 * Checks the string and sequence extensions. Left and Right cut to a length and give the whole
 * string when the length reaches it. QuoteDelimit wraps text in quotes, doubles inner quotes and
 * turns null into an empty quoted string. Split deals items into parts round-robin.
 */
using System;
using System.Linq;
using Xunit;

namespace Benchmark.Core.Tests
{
    public class ExtensionMethodsTests
    {
        [Fact]
        public void LeftAndRightCutOrGiveTheWholeString()
        {
            Assert.Equal("ab", "abcd".Left(2));
            Assert.Equal("cd", "abcd".Right(2));
            Assert.Equal("abc", "abc".Left(5));
            Assert.Equal("abc", "abc".Right(3));
        }

        [Fact]
        public void NegativeLengthThrows()
        {
            // Assert.Throws requires exactly System.Exception, so a subclass such as
            // ArgumentOutOfRangeException would fail this test.
            Assert.Throws<Exception>(() => "abc".Left(-1));
        }

        [Fact]
        public void QuoteDelimitDoublesInnerQuotesAndTakesNull()
        {
            Assert.Equal("\"a\"\"b\"", "a\"b".QuoteDelimit());
            Assert.Equal("\"\"", ((string)null).QuoteDelimit());
        }

        [Fact]
        public void SplitDealsItemsRoundRobin()
        {
            // Five items in two parts: items 0, 2 and 4 go to the first part and items 1 and 3 to
            // the second.
            var parts = Enumerable.Range(0, 5).Split(2).Select(p => p.ToArray()).ToList();
            Assert.Equal(new[] { 0, 2, 4 }, parts[0]);
            Assert.Equal(new[] { 1, 3 }, parts[1]);
        }
    }
}
