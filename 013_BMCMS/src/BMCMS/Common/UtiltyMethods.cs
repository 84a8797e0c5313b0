/*
 * Static helpers for code that runs both inside a web or WCF host and as a plain process: a
 * configuration flag reader, host detection, path and URL lookup with a fallback to the calling
 * assembly's folder, and two string utilities. The host-aware methods check HttpContext first,
 * then OperationContext, then fall back. They swallow any exception and return their default,
 * false or an empty string.
 */
using System;
using FENRIZA.AppServices;

namespace BMCMS.Common
{
    public class UtiltyMethods
    {
        /// <summary>
        /// Any exception from the settings lookup, a missing setting or unparsable text all yield
        /// false; "True" or "true" yields true, "yes" yields false.
        /// </summary>
        public static bool AutoAssessFee()
        {
            bool bFlag = false;
            string sAutoAssessFee = "";

            try
            {
                sAutoAssessFee = AppSetting.AsString("AutoAssessFee") ?? "";
            }
            catch
            {
                bFlag = false;
            }
            if (sAutoAssessFee != "")
            {
                // TryParse sets bFlag to false when parsing fails, so the earlier default is kept
                // either way.
                bool.TryParse(sAutoAssessFee, out bFlag);
            }

            return bFlag;
        }

        // Check if the application is a web application or console application
        public static bool IsWebApplication()
        {
            bool returnValue = false;
            try
            {
                // Check if HttpContext or OperationContext is available
                if ((System.Web.HttpContext.Current != null) ||
                    (System.ServiceModel.OperationContext.Current != null))
                {
                    returnValue = true;
                }
            }
            catch
            { }

            return returnValue;
        }

        /// <summary>
        /// Under WCF the hosting environment's physical path is used because no HTTP request is
        /// available; outside any host it is the folder of the assembly that called this method.
        /// </summary>
        public static string GetApplicationPath()
        {
            string sPath = string.Empty;
            try
            {
                if (System.Web.HttpContext.Current != null)
                {
                    sPath = System.Web.HttpContext.Current.Request.PhysicalApplicationPath;
                }
                else if (System.ServiceModel.OperationContext.Current != null)
                {
                    sPath = System.Web.Hosting.HostingEnvironment.ApplicationPhysicalPath;
                }
                else
                {
                    sPath = System.IO.Path.GetDirectoryName(new Uri(System.Reflection.Assembly.GetCallingAssembly().CodeBase).LocalPath /* CodeBase.Replace(@"file:///", "") kept no leading "/" off Windows */);
                }
            }
            catch
            {
            }

            return sPath;
        }

        /// <summary>
        /// Same fallback order as GetApplicationPath, but the hosted branches resolve the virtual
        /// root "~/" instead of reading the request's physical application path.
        /// </summary>
        public static string GetApplicationRootPath()
        {
            string sPath = string.Empty;
            try
            {
                if (System.Web.HttpContext.Current != null)
                {
                    sPath = System.Web.HttpContext.Current.Server.MapPath("~/");
                }
                else if (System.ServiceModel.OperationContext.Current != null)
                {
                    sPath = System.Web.Hosting.HostingEnvironment.MapPath("~/");
                }
                else
                {
                    sPath = System.IO.Path.GetDirectoryName(new Uri(System.Reflection.Assembly.GetCallingAssembly().CodeBase).LocalPath /* CodeBase.Replace(@"file:///", "") kept no leading "/" off Windows */);
                }
            }
            catch
            {
            }

            return sPath;
        }

        /// <summary>
        /// The result's form depends on the host: under HTTP the full request URL including any
        /// query, under WCF only the virtual path, and outside a host a file-system directory
        /// rather than a URL.
        /// </summary>
        public static string GetApplicationUrl()
        {
            string sUrl = string.Empty;
            try
            {
                if (System.Web.HttpContext.Current != null)
                {
                    sUrl = System.Web.HttpContext.Current.Request.Url.AbsoluteUri;
                }
                else if (System.ServiceModel.OperationContext.Current != null)
                {
                    sUrl = System.Web.Hosting.HostingEnvironment.ApplicationVirtualPath;
                }
                else
                {
                    sUrl = System.IO.Path.GetDirectoryName(new Uri(System.Reflection.Assembly.GetCallingAssembly().CodeBase).LocalPath /* CodeBase.Replace(@"file:///", "") kept no leading "/" off Windows */);
                }
            }
            catch
            {
            }

            return sUrl;
        }

        /// <summary>
        /// n is 1-based: for s = "a.b.c", t = '.', n = 2 the result is 3. It returns -1 when n is 0
        /// or below or when t occurs fewer than n times.
        /// </summary>
        public static int GetNthIndex(string s, char t, int n)
        {
            int count = 0;
            for (int i = 0; i < s.Length; i++)
            {
                if (s[i] == t)
                {
                    count++;
                    if (count == n)
                    {
                        return i;
                    }
                }
            }
            return -1;
        }
        
        /// <summary>
        /// Takes the last 18 characters of the trimmed input, keeps the first 12 of those and
        /// appends '%'. For a 20-character input that is characters 2 to 13. Inputs shorter than 18
        /// characters make Substring throw.
        /// </summary>
        public static string ParseUcn(string s)
        {
            string ss = s.Trim();
            return ss.Substring(ss.Length - 18).Substring(0, 12) + "%";
        }
    }
}
