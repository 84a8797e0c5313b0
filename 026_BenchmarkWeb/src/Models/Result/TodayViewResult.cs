/*
 * Content and date text for one item of the Today view.
 */
using System.Web;
using Benchmark.Core;

namespace BenchmarkWeb.Models.Result
{
    public class TodayViewResult : BaseItem<TodayViewResult>
    { 
        public string content { get; set; }
        public string date { get; set; }

    }
}
