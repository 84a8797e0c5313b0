using System.Web.Mvc;

namespace Newtonsoft.JsonResult
{
    /// <summary>
    /// The JsonResult that the dockets, documents and e-filing controllers answer with: written by Json.NET
    /// (BenchmarkWeb.Extensions.JsonNetResult).
    /// </summary>
    public class JsonResult : BenchmarkWeb.Extensions.JsonNetResult
    {
    }
}
