/*
 * Gives MVC an HttpContextBase whose request reports a chosen HTTP method with an empty form, and
 * whose response keeps its status, content type and written text in memory. For wraps the context
 * with a controller and empty route data, so an action can run and its effects can be inspected.
 */
using System.Collections.Specialized;
using System.IO;
using System.Text;
using System.Web;
using System.Web.Mvc;
using System.Web.Routing;

namespace BenchmarkWeb.Tests
{
    /// <summary>A request/response pair in memory, for running a controller or an action result without a server.</summary>
    internal class FakeResponse : HttpResponseBase
    {
        public readonly StringWriter Body = new StringWriter();
        /// <summary>
        /// Starts at 200, so a test can see whether an action changed it.
        /// </summary>
        public override int StatusCode { get; set; } = 200;
        public override bool TrySkipIisCustomErrors { get; set; }
        public override string ContentType { get; set; }
        public override Encoding ContentEncoding { get; set; }
        public override void Write(string s) => Body.Write(s);
    }

    internal class FakeRequest : HttpRequestBase
    {
        private readonly string method;
        public FakeRequest(string method) { this.method = method; }
        public override string HttpMethod => method;
        public override NameValueCollection Form { get; } = new NameValueCollection();
    }

    internal class FakeContext : HttpContextBase
    {
        private readonly FakeRequest request;
        private readonly FakeResponse response = new FakeResponse();
        public FakeContext(string method = "GET") { request = new FakeRequest(method); }
        public override HttpRequestBase Request => request;
        public override HttpResponseBase Response => response;
        /// <summary>
        /// Typed access to the same response object, for reading Body and StatusCode after a call.
        /// </summary>
        public FakeResponse FakeResponse => response;

        public ControllerContext For(ControllerBase controller) => new ControllerContext(this, new RouteData(), controller);
    }
}
