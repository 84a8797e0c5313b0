/*
 * Data for the docket filter edit dialog: the available codes, the colour choices and the filter
 * being edited.
 */
using System.Collections.Generic;
using System.Web;
using Benchmark.Core;

namespace BenchmarkWeb.Models.Home.DocketFilters
{
    public class DocketFilterEditModal
    {
        public DocketCodes DocketCodes { get; set; }

        public List<string> Colors { get; set; }

        public DocketCodeFilter SelectedFilter { get; set; }
    }
}
