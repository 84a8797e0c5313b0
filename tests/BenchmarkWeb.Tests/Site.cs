using System.Collections.Generic;
using System.Configuration;
using System.Reflection;
using System.IO;
using System.Web;
using System.Web.Mvc;
using System.Web.Routing;
using System.Web.SessionState;
using Benchmark.Core;
using BenchmarkWeb.Application;
using SimpleInjector;
using ConnectionInfo = Benchmark.Core.ConnectionInfo;
using Settings = BenchmarkWeb.Application.Settings;

namespace BenchmarkWeb.Tests
{
    /// <summary>
    /// The site as its start leaves it (044's container with the site's registrations, as Global.asax makes them) and a
    /// request with its session, for running controllers and helpers that read HttpContext.Current.
    /// </summary>
    internal static class Site
    {
        private static readonly object Lock = new object();

        /// <summary>
        /// Mono's System.Web puts its web configuration system in place of the program's on the first HttpContext, and
        /// outside a web host that one cannot read the test's App.config: the program's is put back, as .NET keeps it.
        /// </summary>
        static Site()
        {
            // A page (MVC's ViewPage, which the site's HtmlHelper for its digests makes) reads the web configuration
            // of the site's root, which xsp4 names for the application domain: outside a host the test folder is it.
            if (System.AppDomain.CurrentDomain.GetData(".appPath") == null)
            {
                System.AppDomain.CurrentDomain.SetData(".appPath", System.AppDomain.CurrentDomain.BaseDirectory.TrimEnd('/') + "/");
                System.AppDomain.CurrentDomain.SetData(".appVPath", "/");
            }
            object own = ConfigSystem?.GetValue(null);
            new HttpContext(new HttpRequest("", "http://localhost/", ""), new HttpResponse(new StringWriter()));
            if (own != null)
            {
                ProgramConfiguration = own;
                ConfigSystem.SetValue(null, own);
            }
        }

        private static readonly FieldInfo ConfigSystem = typeof(ConfigurationManager).GetField("configSystem", BindingFlags.Static | BindingFlags.NonPublic);
        private static readonly object ProgramConfiguration;

        public static Container Container
        {
            get
            {
                lock (Lock)
                {
                    if (IoC.IoC.Container == null)
                    {
                        IoC.IoC.RegisterIOC(container =>
                        {
                            container.Register<IUser>(() => Current.User, Lifestyle.Transient);
                            container.Register<ISetting>(() => new Settings());
                            container.Register<ICache>(() => new CacheManager());
                            container.Register<ISession>(() => new SessionManager());
                            container.Register<ConnectionInfo>(() => Current.ConnectionInfo, Lifestyle.Transient);
                        }, new HashSet<Options> { Options.Benchmark_Data },
                        Glimpse.SimpleInjector.SimpleInjectorTab.ConfigureGlimpseAndVerifyContainer);
                    }
                    return IoC.IoC.Container;
                }
            }
        }

        /// <summary>A request for the url on this thread, with an empty session, to the started site.</summary>
        public static HttpContext Request(string url = "http://localhost/Home.aspx")
        {
            // Mono's crypto configuration (the site's encrypted links) puts the machine's configuration in place too.
            if (ProgramConfiguration != null && ConfigSystem.GetValue(null) != ProgramConfiguration)
                ConfigSystem.SetValue(null, ProgramConfiguration);
            Container.GetHashCode();
            var context = new HttpContext(new HttpRequest("", url, new System.Uri(url).Query.TrimStart('?')), new HttpResponse(new StringWriter()));
            SessionStateUtility.AddHttpSessionStateToContext(context, new HttpSessionStateContainer("test-session",
                new SessionStateItemCollection(), new HttpStaticObjectsCollection(), 20, true, HttpCookieMode.UseCookies,
                SessionStateMode.InProc, false));
            HttpContext.Current = context;
            return context;
        }

        /// <summary>
        /// A value in the site's cache (HttpRuntime.Cache), as a setting read once from the database leaves it. Mono's
        /// cache reads its web configuration on insert, which outside a web host works only without a current request.
        /// </summary>
        public static void Cached(string key, object value)
        {
            HttpContext request = HttpContext.Current;
            HttpContext.Current = null;
            try
            {
                HttpRuntime.Cache.Insert(key, value, null, System.DateTime.UtcNow.AddMinutes(5), System.TimeSpan.Zero);
            }
            finally
            {
                HttpContext.Current = request;
            }
        }

        /// <summary>The controller, running in the current request.</summary>
        public static T Run<T>(T controller) where T : Controller
        {
            controller.ControllerContext = new ControllerContext(new HttpContextWrapper(HttpContext.Current), new RouteData(), controller);
            return controller;
        }
    }
}
