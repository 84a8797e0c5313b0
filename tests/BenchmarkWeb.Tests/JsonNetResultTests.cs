/*
 * Executes JsonNetResult against a FakeContext and checks the response. The body must parse as
 * JSON, the content type must be JSON, and a GET request must be refused with nothing written.
 * FakeContext.For gives the result a context built around a bare controller.
 */
using System;
using System.Web.Mvc;
using BenchmarkWeb.Extensions;
using Newtonsoft.Json.Linq;
using Xunit;

namespace BenchmarkWeb.Tests
{
    public class JsonNetResultTests
    {
        [Fact]
        public void Writes_the_data_as_json_with_json_content_type()
        {
            var context = new FakeContext("POST");
            var result = new JsonNetResult { Data = new { CaseId = 7, Filed = new DateTime(2020, 1, 2) } };

            result.ExecuteResult(context.For(new EmptyController()));

            Assert.Equal("application/json", context.FakeResponse.ContentType);
            var json = JObject.Parse(context.FakeResponse.Body.ToString());
            Assert.Equal(7, (int)json["CaseId"]);
            // The date is compared as its raw JSON text with the quotes trimmed, so the written
            // format is checked, not a parsed value.
            Assert.Equal("2020-01-02T00:00:00", json["Filed"].ToString(Newtonsoft.Json.Formatting.None).Trim('"'));
        }

        [Fact]
        public void Refuses_a_get_request_unless_allowed()
        {
            var context = new FakeContext("GET");
            var result = new JsonNetResult { Data = new { x = 1 } };

            // An unallowed GET throws before anything is written, which the empty body confirms.
            Assert.Throws<InvalidOperationException>(() => result.ExecuteResult(context.For(new EmptyController())));
            Assert.Equal("", context.FakeResponse.Body.ToString());
        }

        /// <summary>
        /// A controller with no actions, needed only to build the ControllerContext.
        /// </summary>
        private class EmptyController : Controller { }
    }
}
