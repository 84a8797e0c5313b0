/*
 * Holds settings for embedding a Silverlight plug-in: size, background, minimum runtime version,
 * error handler, XAP name and initialization parameters. The constructor fills in the defaults.
 * Reading Parameters appends the absolute URL resolved from the BenchmarkServiceUrl app setting
 * whenever an HTTP context exists.
 */
using System.Configuration;
using System.Drawing;
using System.Web;
using System.Web.Mvc;
using BenchmarkWeb.Helpers;

namespace BenchmarkWeb.Extensions {
    public class SilverlightObject {
        string _parameters = "";

        public SilverlightObject() {
            OnSilverlightError = "onSilverlightError";
            BackgroundColor = Color.White;
            MinimumRuntimeVersion = "5.1.10411.0";
            AutoUpgrade = true;
            IsWindowless = false;
        }

        public bool AutoUpgrade { get; set; }

        public Color BackgroundColor { get; set; }

        public bool IsWindowless { get; set; }

        public string MinimumRuntimeVersion { get; set; }

        public string OnSilverlightError { get; set; }

        public string Parameters {
            get {
                var context = HttpContext.Current;

                // Without a current HTTP context, the stored value is returned unchanged.
                if(context != null) {
                    string baseUrl = "";
                    HttpContextWrapper ctx = new HttpContextWrapper(context);
                    System.Web.Routing.RouteData rd = new System.Web.Routing.RouteData();
                    // The route data is empty, and the UrlHelper is built only to resolve the
                    // configured setting against the current request. If the BenchmarkServiceUrl
                    // setting is missing, the ToString call throws NullReferenceException.
                    baseUrl = Helpers.Helpers.ResolveToAbsoluteUrl(new UrlHelper(new System.Web.Routing.RequestContext(ctx, rd)), ConfigurationManager.AppSettings["BenchmarkServiceUrl"].ToString());

                    // A comma separates the appended pair from parameters already present, so
                    // "a=1" becomes "a=1,BenchmarkServiceUrl=" followed by the URL.
                    if(!string.IsNullOrEmpty(_parameters)) {
                        _parameters += ",";
                    }

                    _parameters += "BenchmarkServiceUrl=" + baseUrl;
                }

                return _parameters;
            }
            set {
                _parameters = value;
            }
        }

        public Size Size { get; set; }
        public bool FullWidth { get; set; }
        public bool FullHeight { get; set; }
        public string XapName { get; set; }
    }
}
