/*
 * Checks that the case search column presets are built anew on each read, and that the bundle's
 * CSS url transform prefixes relative image urls while leaving data urls as written.
 */
using BenchmarkWeb.Application;
using BenchmarkWeb.Models.Search;
using Xunit;

namespace BenchmarkWeb.Tests
{
    public class SearchAndBundleTests
    {
        [Fact]
        public void A_column_preset_is_new_each_time_so_a_search_cannot_narrow_the_next()
        {
            var first = CaseSearchColumns.CaseSearchCols;
            // Changing the returned preset must not change the next one read, which still has Ssn
            // on.
            first.Ssn = false;

            Assert.True(CaseSearchColumns.CaseSearchCols.Ssn);
            Assert.Equal("~/Views/Search/WatchListColumn.ascx", CaseSearchColumns.WatchListCols.AddRemovePath);
        }

        [Fact]
        public void The_style_url_transform_prefixes_relative_urls_and_keeps_inline_images()
        {
            var transform = new Bundles.CssUrlTransform("/Content/bootstrap/");

            // The quoted relative url comes out unquoted with the prefix in front; the data url is
            // kept as is.
            string result = transform.Process("~/Content/bootstrap/x", "a{background:url('img/a.png')} b{background:url(data:image/png;base64,AA)}");

            Assert.Contains("url(/Content/bootstrap/img/a.png)", result);
            Assert.Contains("url(data:image/png;base64,AA)", result);
        }
    }
}
