/*
 * Checks the sorting helpers: GenericComparer orders by a key selector, placing null items first
 * when ascending and last when descending. DateResults.Sort takes a key and a direction flag, and
 * CompareUtility.AreEqual matches two sequences item by item in order.
 */
using System.Linq;
using Xunit;

namespace Benchmark.Core.Tests
{
    public class ComparerTests
    {
        [Fact]
        public void NullItemsSortFirstAscendingAndLastDescending()
        {
            var a = new DateResult { BaseItemID = 1 };
            var b = new DateResult { BaseItemID = 2 };
            // The list starts as b, null, a, so the ascending sort has to move items, and the
            // descending sort then reverses every position.
            var list = new[] { b, null, a }.ToList();

            list.Sort(new GenericComparer<DateResult>(x => x.BaseItemID, SortOrder.Ascending));
            Assert.Equal(new[] { null, a, b }, list);

            list.Sort(new GenericComparer<DateResult>(x => x.BaseItemID, SortOrder.Descending));
            Assert.Equal(new[] { b, a, null }, list);
        }

        [Fact]
        public void CollectionSortsByKeyDescending()
        {
            var results = new DateResults();
            results.AddRange(new[] { 2, 3, 1 }.Select(i => new DateResult { BaseItemID = i }));

            // The false flag selects descending order, as the expected 3, 2, 1 shows.
            results.Sort(x => x.BaseItemID, false);

            Assert.Equal(new[] { 3, 2, 1 }, results.Select(x => x.BaseItemID));
        }

        [Fact]
        public void CompareUtilityMatchesItemByItemInOrder()
        {
            // Two null sequences count as equal. The same items in another order do not, and
            // neither does a sequence against null.
            Assert.True(CompareUtility.AreEqual<string>(null, null, (x, y) => x == y));
            Assert.False(CompareUtility.AreEqual(new[] { "a", "b" }, new[] { "b", "a" }, (x, y) => x == y));
            Assert.False(CompareUtility.AreEqual(new[] { "a" }, null, (x, y) => x == y));
        }
    }
}
