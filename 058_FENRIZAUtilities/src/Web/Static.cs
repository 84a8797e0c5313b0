using System;
using System.Web;
using System.ServiceModel;
using System.IO;
using System.Reflection;
using System.Web.Hosting;

namespace FENRIZA.Utilities.Web
{
    /// <summary>
    /// This class is used to work with things that are static routines in System.Web's
    /// HttpContext class.  Since they are aren't available in a non-web app, such as a
    /// WCF Service or a Wpef App, these routines are used to get access to these 
    /// routines in a "safe" way.
    /// </summary>
    public class Static
    {
       static Static()
       {
       }

       /// <summary>
        /// Returns for us a boolean value indicating whether or not we are running as a
        /// web application.
       /// </summary>
       public static bool IsWebApplication()
       {
           // Default output to false.
           bool output = false;

           // Attempt to get a value that will indicate whether or not we're a web application.
           // If no value is retrieved, the output will remain false causing the routine to
           // return false.
           try
           {
               // Check to see if the HttpContext or the OperationContext is available.  If neither is,
               // we aren't running a web app.
               if (HttpContext.Current != null || OperationContext.Current != null)
               {
                   output = true;
               }
           }
           catch
           {
           }

           return output;
       }

        /// <summary>
        /// Retrieves for us a string representation of the applciation's path.
        /// </summary>
       public static string GetApplicationPath()
       {
           // Default the output.
           string output = string.Empty;

           // Attempt to get the application path.
           try
           {
              // Attempt to pull the applciation path out of the Http Context...
              if (HttpContext.Current != null)
              {
                 output = HttpContext.Current.Request.PhysicalApplicationPath;
              }
              else if (OperationContext.Current != null)
              {
                 output = HostingEnvironment.ApplicationPhysicalPath;
              }
              else
              {
                  // Otherwise, we need to get the calling assembly and try getting the path to it...
                 output = Path.GetDirectoryName(Assembly.GetCallingAssembly().CodeBase.Replace("file:///", ""));
              }
           }
           catch
           {
           }

           return output;
       }

       /// <summary>
       /// Can be used to retrieve the absolute location of the web app's root
       /// directory.
       /// </summary>
       public static string GetApplicationRootPath()
       {
          // Default the output.
          string output = string.Empty;

          // Attempt to get the application path.
          try
          {
             // Attempt to pull the applciation path out of the Http Context...
             if (HttpContext.Current != null)
             {
                output = HttpContext.Current.Server.MapPath("/");
             }
             else if (OperationContext.Current != null)
             {
                output = HostingEnvironment.MapPath("/");
             }
             else
             {
                 // Otherwise, we need to get the calling assembly and try getting the path to it...
                output = Path.GetDirectoryName(Assembly.GetCallingAssembly().CodeBase.Replace("file:///", ""));
             }
          }
          catch
          {
          }

          return output;
       }

       /// <summary>
       /// Can be used to retrieve the absolute URL of the web app's root
       /// directory.
       /// </summary>
       public static string GetApplicationUrl()
       {
          // Default the output.
          string output = string.Empty;

          // Attempt to get the application URL.
          try
          {
             // Attempt to pull the applciation path out of the Http Context...
             if (HttpContext.Current != null)
             {
                output = HttpContext.Current.Request.Url.GetLeftPart(UriPartial.Authority) + HttpContext.Current.Request.ApplicationPath;
             }
             else if (OperationContext.Current != null)
             {
                output = OperationContext.Current.EndpointDispatcher.EndpointAddress.Uri.GetLeftPart(UriPartial.Authority) + HostingEnvironment.ApplicationVirtualPath;
             }
             else
             {
                // Otherwise, we need to get the calling assembly and try getting the path to it...
                output = Path.GetDirectoryName(Assembly.GetCallingAssembly().CodeBase.Replace("file:///", ""));
             }
          }
          catch
          {
          }

          return output;
       }
    }
}
