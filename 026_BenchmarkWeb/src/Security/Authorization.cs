/*
 * MVC authorization attributes and captcha checks. Every attribute derives from
 * ControllerAuthorizationBase, which keeps one delegate and returns its verdict for each request.
 * Most subclasses ask the current user's CanAccess about one named right. GlobalAuthorizeAttribute
 * instead inspects the request path through the GlobalHelper.Compare extension to decide whether
 * to issue a new WebUser.UniqueGUID. HCaptcha and ReCaptcha each send the configured secret, the
 * client token and the caller IP to their service's siteverify endpoint and read the JSON success
 * field.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Web;
using System.Web.Mvc;
using Benchmark.Core;
using BenchmarkWeb.Application;
using BenchmarkWeb.Models;
using Newtonsoft.Json;

namespace BenchmarkWeb.Security
{
    /// <summary>
    /// MVC builds attributes through their parameterless constructors, so each subclass fixes its
    /// access rule by passing a lambda to this base constructor.
    /// </summary>
    public abstract class ControllerAuthorizationBase : System.Web.Mvc.AuthorizeAttribute
    {
        /// <summary>
        /// Receives the request context and returns true to allow the request. It is fixed once per
        /// attribute instance.
        /// </summary>
        private readonly Func<HttpContextBase, Boolean> _rightAccess;

        public ControllerAuthorizationBase(Func<HttpContextBase, Boolean> rightAccess)
        {
            // A null rule is rejected at construction, so AuthorizeCore never has to test for it.
            if (rightAccess == null) { throw new ArgumentNullException("rightAccess"); }
            _rightAccess = rightAccess;
        }

        /// <summary>
        /// A false result makes MVC's AuthorizeAttribute return 401, which Application_EndRequest
        /// redirects to Home.aspx/AccessDenied.
        /// </summary>
        protected override bool AuthorizeCore(HttpContextBase httpContext)
        {
            if (httpContext == null)
            {
                // A null context raises ArgumentException naming httpContext.
                throw new ArgumentException("httpContext");
            }

            return _rightAccess(httpContext);
        }
    }

    /// <summary>
    /// Holds the Compare extension used by GlobalAuthorizeAttribute to build deferred path checks.
    /// </summary>
    public static class GlobalHelper
    {
        /// <summary>
        /// Compares the current absolute uri to the list of items given. This is an OR check
        /// and returns true if any match otherwise.
        /// x (ex.) x.Request.Url.AbsoluteUri
        /// </summary>
        /// <param name="Items">array of strings to check against the current absoluteuri</param>
        /// <param name="x">"this" absoluteuri of http context obj</param>
        /// <returns>True if at least 1 item matches</returns>
        public static Func<bool> Compare(this HttpContextBase x, params String[] items)
        {
            // One deferred check per item. Nothing is evaluated until the returned Func runs, and
            // each run reads the request URL at that moment. Each foreach iteration captures its
            // own item, so every check keeps its own string.
            List<Func<bool>> listCompare = new List<Func<bool>>();
            foreach (var item in items)
            {
                // Culture-aware, case-insensitive substring test on AbsolutePath, which excludes
                // the query string. For example, "/home.aspx/Search" matches "Home.aspx", ".aspx"
                // and "Home.aspx/Search".
                listCompare.Add(() => CultureInfo.CurrentCulture.CompareInfo.IndexOf(x.Request.Url.AbsolutePath, item, CompareOptions.IgnoreCase) > -1);
            }
            // Any stops at the first match. With no items it returns false.
            return () => listCompare.Any(z => z());
        }
    }


    //This is applied to route base authentications
    public class GlobalAuthorizeAttribute : ControllerAuthorizationBase
    {
        /// <summary>
        /// Grants access by path rather than by user right; the context argument x supplies the URL
        /// for every check.
        /// </summary>
        public GlobalAuthorizeAttribute() : base(x =>
            {
                // checkExistDirectLink tests AbsoluteUri instead of AbsolutePath because "uc="
                // sits in the query string, which Compare never sees.
                Func<bool>
                    searchOnHome = x.Compare("Home.aspx/Search"),
                    loginAttempt = x.Compare("CurrentUser.aspx/Login"),
                    currentPageDefault = x.Compare("Home.aspx"),
                    currentPageDefaultAspx = x.Compare(".aspx"),
                    currentPageCaseDetails = x.Compare("CourtCase.aspx/Details"),
                    accessDeniedPage = x.Compare("Home.aspx/AccessDenied"),
                    pageNotFound = x.Compare("Home.aspx/PageNotFound"),
                    exportPersonalCalendar = x.Compare("CourtDocket.aspx/ExportPersonalCalendar"),
                    caseListRedirect = x.Compare("CaseLists.aspx"),
                    checkExistDirectLink = () => CultureInfo.CurrentCulture.CompareInfo.IndexOf(x.Request.Url.AbsoluteUri, "uc=", CompareOptions.IgnoreCase) > -1;

                // A new GUID is issued for any path containing "Home.aspx" or lacking ".aspx"
                // (such as the root), for CaseLists.aspx when direct case-list access is enabled,
                // for login or ExportPersonalCalendar, and for CourtCase.aspx/Details with "uc="
                // in the URI. For example, "/CourtCase.aspx/Details/5?uc=x" qualifies, while
                // "/CourtCase.aspx/Details/5" does not.
                if (searchOnHome() ||
                    currentPageDefault() ||
                    (caseListRedirect() && (Application.Current.WebAllowDirectCaseListAccess)) ||
                    (
                    (!currentPageDefaultAspx() ||
                    (((currentPageCaseDetails() && checkExistDirectLink()) || (loginAttempt() || exportPersonalCalendar()))))
                    ))
                {
                    // Each qualifying request replaces the GUID with a fresh one.
                    WebUser.UniqueGUID = Guid.NewGuid().ToString();
                }

                // Passes if a GUID is present, set here or by an earlier request, or the path is
                // the access-denied or page-not-found page, so those pages can always render.
                return (WebUser.UniqueGUID != null || accessDeniedPage() || pageNotFound());

            })
        {
           
        }
    }

    // For preventing user from directly access certain pages
    public class JudgeTodayViewAuthorizeAttribute : ControllerAuthorizationBase   // judge today view page
    {
        /// <summary>
        /// Like the other right-based attributes below, it ignores the context and relies only on
        /// the current user's CanAccess for one right name.
        /// </summary>
        public JudgeTodayViewAuthorizeAttribute() : base(x =>
        {
            return Application.Current.User.CanAccess("WebTodayViewAccess");
        })
        {

        }
    }

    // For judicial Task list page
    public class JudicialTasksAuthorizeAttribute : ControllerAuthorizationBase
    {
        public JudicialTasksAuthorizeAttribute() : base(x =>
        {
            return Application.Current.User.CanAccess("WebJudicialTasksAccess");
        })
        {

        }
    }

    // For document generation page
    public class DocumentTemplatesAuthorizeAttribute : ControllerAuthorizationBase
    {
        public DocumentTemplatesAuthorizeAttribute() : base(x =>
        {
            return Application.Current.User.CanAccess("WebDocumentTemplateGenerationAccess");
        })
        {

        }
    }

    // For document search page
    public class DocumentSearchAuthorizeAttribute : ControllerAuthorizationBase
    {
        public DocumentSearchAuthorizeAttribute() : base(x =>
        {
            return Application.Current.User.CanAccess("WebDocumentSearchAccess");
        })
        {

        }
    }

    //For case list page
    public class CaseListAuthorizationAttribute : ControllerAuthorizationBase
    {
        public CaseListAuthorizationAttribute() : base(x =>
        {
            return Application.Current.User.CanAccess("CaseListAccess");
        })
        {

        }
    }

   //for search page
    public class SearchAuthorizeAttribute : ControllerAuthorizationBase
    {
        public SearchAuthorizeAttribute() : base(x =>
            {
              // Inverted right: access is allowed when the user lacks WebDisallowSearching, and
              // role id 1 is allowed even if it has that right.
              return  (Application.Current.User.CanAccess("WebDisallowSearching") == false) || (Application.Current.User.UserRoleId == 1);

                // If user HAS right (WebDisallowSearching) He/she can access, so return false
            })
        {

        }        
    }

    // Case File Request (List)
    public class CaseFileRequestsAuthorizeAttribute : ControllerAuthorizationBase
    {
        public CaseFileRequestsAuthorizeAttribute() : base(x =>
        {
            // Uses a user property directly instead of a CanAccess right lookup.
            return Application.Current.User.WebViewCaseFileRequests;
        })
        {

        }
    }

    // For audit page 
    public class AuditAuthorizeAttribute : ControllerAuthorizationBase
    {
        public AuditAuthorizeAttribute() : base(x =>
        {
            return Application.Current.User.CanAccess("WebViewAudit");
        })
        {

        }
    }

    //For roles page 
    public class WebRoleAuthorizeAttribute : ControllerAuthorizationBase
    {
        public WebRoleAuthorizeAttribute() : base(x =>
        {
            return Application.Current.User.CanAccess("WebRolesAdministrationAccess");
        })
        {

        }
    }

    //For watch list page
    public class WatchListAuthorizeAttribute : ControllerAuthorizationBase
    {
        public WatchListAuthorizeAttribute() : base(x =>
        {
            return Application.Current.User.CanAccess("WebWatchListAccess");
        })
        {

        }
    }

    //For Case subscriber List Access
    public class CaseSubscriptionListAuthorizeAttribute : ControllerAuthorizationBase
    {
        public CaseSubscriptionListAuthorizeAttribute() : base(x =>
        {
            return Application.Current.User.CanAccess("WebCaseSubscribedListAccess");
        })
        {

        }
    }

    //For Documents page
    public class DocumentsAuthorizeAttribute : ControllerAuthorizationBase
    {
        public DocumentsAuthorizeAttribute() : base(x =>
        {
            return Application.Current.User.CanAccess("WebDocumentRoutingAccess");
        })
        {

        }
    }

    //For Court type application page ("/CourtType/")

    public class ApplicationsAuthorizeAttribute : ControllerAuthorizationBase
    {
        public ApplicationsAuthorizeAttribute() : base(x =>
        {
            return Application.Current.User.CanAccess("WebCourtTypeApplications");
        })
        {

        }
    }

    /// <summary>
    /// One type serves as both the validator and the JSON response shape that Validate deserializes
    /// into.
    /// </summary>
    public class HCaptcha
    {
        public static Boolean Validate(String EncodedResponse, String ip)
        {
            var client = new System.Net.WebClient();

            var secretKey = Application.Current.HCaptchaSecretKey;
            // A synchronous GET with secret, token and IP in the query string. Network or HTTP
            // errors from DownloadString propagate to the caller.
            var GoogleReply = client.DownloadString(string.Format("https://hcaptcha.com/siteverify?secret={0}&response={1}&remoteip={2}", secretKey, EncodedResponse, ip));
            var captchaResponse = Newtonsoft.Json.JsonConvert.DeserializeObject<HCaptcha>(GoogleReply);
            // The JSON boolean lands in a string property, so the comparison ignores case. A
            // missing success field leaves null and yields false.
            return string.Equals(captchaResponse.Success, "True", StringComparison.CurrentCultureIgnoreCase);
        }
        [JsonProperty("success")]
        public string Success { get; set; }

        [JsonProperty("error-codes")]
        public List<string> ErrorCodes { get; set; }
    }

    /// <summary>
    /// Mirrors HCaptcha against the reCAPTCHA endpoint, with its own configured secret.
    /// </summary>
    public class ReCaptcha
    {
        public static Boolean Validate(String EncodedResponse, String ip)
        {
            var client = new System.Net.WebClient();

            var secretKey = Application.Current.ReCaptchaSecretKey;
            var GoogleReply = client.DownloadString(string.Format("https://www.google.com/recaptcha/api/siteverify?secret={0}&response={1}&remoteip={2}", secretKey, EncodedResponse, ip));
            var captchaResponse = Newtonsoft.Json.JsonConvert.DeserializeObject<ReCaptcha>(GoogleReply);
            return string.Equals(captchaResponse.Success, "True", StringComparison.CurrentCultureIgnoreCase);
        }
        [JsonProperty("success")]
        public string Success { get; set; }

        [JsonProperty("error-codes")]
        public List<string> ErrorCodes { get; set; }
    }
}
