/*
 * Text to show after a forgotten-login request and whether it failed.
 */
using System.Web;
using Benchmark.Core;

namespace BenchmarkWeb.Models.Result
{
    public class ForgotLoginResult
    {
        public string Message { get; set; }
        public bool Error { get; set; }
    }
}
