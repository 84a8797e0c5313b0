using System;
using System.Web;
using System.Web.Mvc;
using System.Web.Optimization;
using System.Web.Routing;
using Benchmark.Business;
using BenchmarkWeb.Application;
using BenchmarkWeb.Helpers;
using Benchmark.Core;
using IoC;
using SimpleInjector;
using System.Collections.Generic;
using Glimpse.SimpleInjector;
using DevExpress.Web.Mvc;
using ConnectionInfo = Benchmark.Core.ConnectionInfo;
using CourtCase = Benchmark.Business.CourtCase;
using Settings = BenchmarkWeb.Application.Settings;

namespace BenchmarkWeb
{
    public class MvcApplication : HttpApplication
    {
        private static void RegisterRoutes(RouteCollection routes)
        {
            routes.IgnoreRoute("{resource}.axd/{*pathInfo}");

            routes.MapRoute(
                "Default",                                      // Route name
                "{controller}.aspx/{action}/{id}",              // URL with parameters
                new
                {
                    controller = "Home",                        // Parameter defaults
                    action = "Index",
                    id = ""
                }
            );

            routes.MapRoute(
                "Root",                                         // Route name
                "",                                             // URL with parameters
                new
                {
                    controller = "Home",
                    action = "Index",
                    id = ""
                }
            );

            routes.MapRoute(
            "404-PageNotFound",                                 // Route name
            "{*url}",                                           // URL with parameters
                new
                {
                    controller = "Home",
                    action = "PageNotFound"
                }
            );
        }

        protected void Application_EndRequest(object sender, EventArgs e)
        {
            if (System.Web.HttpContext.Current.Response.Status.Substring(0, 3).Equals("401"))
            {
                Response.Redirect("~/Home.aspx/AccessDenied");
            }
        }

        protected void Application_PreRequestHandlerExecute(object sender, EventArgs e)
        {
            DevExpressHelper.GlobalThemeBaseColor = "#0088cc";
        }

        /// <summary>
        /// Writes the error to the database
        /// </summary>
        /// <param name="ex"> Error to be written</param>
        public static void LogError(Exception ex)
        {

            if (ex is HttpAntiForgeryException)
            {
                return;
            }

            LogEntry entry = new LogEntry();
            try
            {
                entry.ApplicationPath = Current.User.ApplicationPath;
                entry.DisplayName = Current.User.DisplayName;
                entry.PartyId = Current.User.PartyId;
                entry.RawUrl = Current.User.RawUrl;
                entry.SessionId = Current.User.SessionId;
                entry.Url = Current.User.Url;
                entry.UrlReferrer = Current.User.UrlReferrer;
                entry.UserAgent = Current.User.UserAgent;
                entry.UserHostAddress = Current.User.UserHostAddress;
                entry.UserHostName = Current.User.UserHostName;
            }
            catch (Exception)
            {
                // User details are unavailable; log the error without them.
            }
            finally
            {
                entry.Action = "UNHANDLED ERROR";
                entry.ErrorInfo = ex.ToString();
            }

            CourtCase courtCase = BenchmarkWeb.Application.DataAccess.GetCourtCaseService();
            courtCase.WriteLogEntry(entry, false);
        }

        [HandleError(ExceptionType = typeof(Exception), View = "Error")]
        protected void Application_Error(Object sender, EventArgs e)
        {
            Exception ex = Server.GetLastError();
            LogError(ex);

            Server.ClearError();
            Response.Redirect("~/Home.aspx/Error");
        }

        protected void Application_Start()
        {
            // Adds MapRoute(s) to tell the application which controllers and actions each request(s) should be routed to.
            RegisterRoutes(RouteTable.Routes);

            // Bundling and minification of javascript and css resources/files.
            Bundles.RegisterBundles(BundleTable.Bundles);

            // Clears out the default ViewEngines exposed by the MVC framework.
            ViewEngines.Engines.Clear();

            // Registers the MVC Razor View Engine
            ViewEngines.Engines.Add(new RazorViewEngine());

            // Registers the WebFormViewEngine
            ViewEngines.Engines.Add(new WebFormViewEngine());

            // Registers the Controller factory to use when creating new controller instances.
            ControllerBuilder.Current.SetControllerFactory(new SessionControllerFactory());

            // Initialize SimpleInjector IoC
            SetupIoC();
            Config.AddMissingRightsAndSettings();
        }

        /// <summary>
        /// Configure the IoC dependencies for the application.
        /// </summary>
        private void SetupIoC()
        {
            // Creates the options set from the config file
            HashSet<Options> optionSet = new HashSet<Options>();

            // Pull out the IoC DataOptions option which determines which data (or data formatting) that should be made available.
            string dataOptions = System.Configuration.ConfigurationManager.AppSettings["DataOptions"];

            if (!string.IsNullOrWhiteSpace(dataOptions))
            {
                string[] options = dataOptions.Split(',');
                foreach (string option in options)
                {
                    Options op = new Options();
                    if (!string.IsNullOrWhiteSpace(option) && Enum.TryParse(option.Trim(), out op))
                    {
                        optionSet.Add(op);
                    }
                }
            }
            else
            {
                optionSet.Add(Options.None);
            }

            // Setup the data providers to use in the IoC container from the settings in a particular config file.
            IoC.IoC.RegisterIOC(container =>
            {
                // Instructs the container to register the IUser interface to always return the current user for any class requesting a reference
                container.Register<IUser>(() => Current.User, Lifestyle.Transient);
                container.Register<ISetting>(() => new Settings());
                container.Register<ICache>(() => new CacheManager());
                container.Register<ISession>(() => new SessionManager());
                container.Register<ConnectionInfo>(() => Current.ConnectionInfo, Lifestyle.Transient);
            },
            optionSet,
            // Enable the Glimpse framework
            container =>
            {
                SimpleInjectorTab.ConfigureGlimpseAndVerifyContainer(container);
            });
        }
    }
}
