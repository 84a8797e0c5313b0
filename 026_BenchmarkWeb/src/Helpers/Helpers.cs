using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using System.Web;
using System.Text;
using System.Web.Routing;
using System.Web.Mvc;
using System.Web.Mvc.Html;
using System.Web.UI;
using System.IO;
using System.Security.Cryptography;
using System.Drawing;
using System.Reflection;
using System.Dynamic;
using Benchmark.Core;
using Benchmark.Business;
using WebSupergoo.ABCpdf11;
using Newtonsoft.Json;
using System.Data;

namespace BenchmarkWeb.Helpers
{
  using Security = Benchmark.Core.CourtCaseNotes.Security;
  public static class Helpers
  {
    public const string SecretSalt = "REPLACE_WITH_SECRET_SALT";

    public static string ObjectJson<R>(this R input)
    {
      return JsonConvert.SerializeObject(input);
    }

    /// <summary>
    /// convert any anon object into a dynamic type of ExpandoObject
    /// </summary>
    /// <param name="anonymousObject"></param>
    /// <returns></returns>
    public static ExpandoObject ToExpando(this object anonymousObject)
    {
      var anonymousDictionary = new RouteValueDictionary(anonymousObject);
      IDictionary<string, object> expando = new ExpandoObject();
      foreach (var item in anonymousDictionary)
      {
        expando.Add(item);
      }

      return (ExpandoObject)expando;
    }

    /// <summary>
    /// returns a list of distinct entities based on the selected property of the entity
    /// </summary>
    /// <typeparam name="TSource"></typeparam>
    /// <typeparam name="TKey"></typeparam>
    /// <param name="source"></param>
    /// <param name="keySelector"></param>
    /// <returns></returns>
    public static IEnumerable<TSource> DistinctBy<TSource, TKey>(this IEnumerable<TSource> source, Func<TSource, TKey> keySelector)
    {
      var seenKeys = new HashSet<TKey>();
      foreach (TSource element in source)
      {
        if (seenKeys.Add(keySelector(element)))
        {
          yield return element;
        }
      }
    }

    #region Overloaded ActionImage with object htmlAttributes

    /// <summary>
    /// Returns a string that is an anchor tag containing an image tag.
    /// </summary>
    /// <param name="imageUrl">The image url.</param>
    /// <param name="linkText">The text for the image attribute "alt".</param>
    /// <param name="actionName">The action method name.</param>
    /// <returns>The image and hyperlink</returns>
    public static string ActionImage(this HtmlHelper htmlHelper, string imageUrl, string linkText, string actionName)
    {
      return ActionImage(htmlHelper, imageUrl, linkText, actionName, null, new RouteValueDictionary(), new RouteValueDictionary());
    }

    /// <summary>
    /// Returns a string that is an anchor tag containing an image tag.
    /// </summary>
    /// <param name="imageUrl">The image url.</param>
    /// <param name="linkText">The text for the image attribute "alt".</param>
    /// <param name="actionName">The action method name.</param>
    /// <param name="routeValues">The route values.</param>
    /// <returns>The image and hyperlink</returns>
    public static string ActionImage(this HtmlHelper htmlHelper, string imageUrl, string linkText, string actionName, object routeValues)
    {
      return ActionImage(htmlHelper, imageUrl, linkText, actionName, new RouteValueDictionary(routeValues), new RouteValueDictionary(), new RouteValueDictionary());
    }

    /// <summary>
    /// Returns a string that is an anchor tag containing an image tag.
    /// </summary>
    /// <param name="imageUrl">The image url.</param>
    /// <param name="linkText">The text for the image attribute "alt".</param>
    /// <param name="actionName">The action method name.</param>
    /// <param name="controllerName">The controller name.</param>
    /// <returns>The image and hyperlink</returns>
    public static string ActionImage(this HtmlHelper htmlHelper, string imageUrl, string linkText, string actionName, string controllerName)
    {
      return ActionImage(htmlHelper, imageUrl, linkText, actionName, controllerName, new RouteValueDictionary(), new RouteValueDictionary());
    }

    /// <summary>
    /// Returns a string that is an anchor tag containing an image tag.
    /// </summary>
    /// <param name="imageUrl">The image url.</param>
    /// <param name="linkText">The text for the image attribute "alt".</param>
    /// <param name="actionName">The action method name.</param>
    /// <param name="routeValues">The route values.</param>
    /// <returns>The image and hyperlink</returns>
    public static string ActionImage(this HtmlHelper htmlHelper, string imageUrl, string linkText, string actionName, RouteValueDictionary routeValues)
    {
      return ActionImage(htmlHelper, imageUrl, linkText, actionName, routeValues, new RouteValueDictionary(), new RouteValueDictionary());
    }

    /// <summary>
    /// Returns a string that is an anchor tag containing an image tag.
    /// </summary>
    /// <param name="imageUrl">The image url.</param>
    /// <param name="linkText">The text for the image attribute "alt".</param>
    /// <param name="actionName">The action method name.</param>
    /// <param name="routeValues">The route values.</param>
    /// <param name="htmlanchorAttributes">An object that contains the HTML attributes to set for the element of the anchor tag containing the image tag.</param>
    /// <returns>The image and hyperlink</returns>
    public static string ActionImage(this HtmlHelper htmlHelper, string imageUrl, string linkText, string actionName, object routeValues, object htmlanchorAttributes)
    {
      return ActionImage(htmlHelper, imageUrl, linkText, actionName, null, new RouteValueDictionary(routeValues), new RouteValueDictionary(htmlanchorAttributes), null);
    }

    /// <summary>
    /// Returns a string that is an anchor tag containing an image tag.
    /// </summary>
    /// <param name="imageUrl">The image url.</param>
    /// <param name="linkText">The text for the image attribute "alt".</param>
    /// <param name="actionName">The action method name.</param>
    /// <param name="routeValues">The route values.</param>
    /// <param name="htmlanchorAttributes">An object that contains the HTML attributes to set for the element of the anchor tag containing the image tag.</param>
    /// <param name="htmlImageAttributes">An object that contains the HTML attributes to set for the image element.</param>
    /// <returns>The image and hyperlink</returns>
    public static string ActionImage(this HtmlHelper htmlHelper, string imageUrl, string linkText, string actionName, RouteValueDictionary routeValues, IDictionary<string, object> htmlanchorAttributes, IDictionary<string, object> htmlImageAttributes)
    {
      return ActionImage(htmlHelper, imageUrl, linkText, actionName, (string)null, routeValues, htmlanchorAttributes, htmlImageAttributes);
    }

    /// <summary>
    /// Returns a string that is an anchor tag containing an image tag.
    /// </summary>
    /// <param name="imageUrl">The image url.</param>
    /// <param name="linkText">The text for the image attribute "alt".</param>
    /// <param name="actionName">The action method name.</param>
    /// <param name="controllerName">The controller name.</param>
    /// <param name="routeValues">The route values.</param>
    /// <param name="htmlanchorAttributes">An object that contains the HTML attributes to set for the element of the anchor tag containing the image tag.</param>
    /// <returns>The image and hyperlink</returns>
    public static string ActionImage(this HtmlHelper htmlHelper, string imageUrl, string linkText, string actionName, string controllerName, object routeValues, object htmlanchorAttributes)
    {
      return ActionImage(htmlHelper, imageUrl, linkText, actionName, controllerName, new RouteValueDictionary(routeValues), new RouteValueDictionary(htmlanchorAttributes), null);
    }

    /// <summary>
    /// Returns a string that is an anchor tag containing an image tag.
    /// </summary>
    /// <param name="imageUrl">The image url.</param>
    /// <param name="linkText">The text for the image attribute "alt".</param>
    /// <param name="actionName">The action method name.</param>
    /// <param name="controllerName">The controller name.</param>
    /// <param name="routeValues">The route values.</param>
    /// <param name="htmlanchorAttributes">An object that contains the HTML attributes to set for the element of the anchor tag containing the image tag.</param>
    /// <param name="htmlImageAttributes">An object that contains the HTML attributes to set for the image element.</param>
    /// <returns>The image and hyperlink</returns>
    public static string ActionImage(this HtmlHelper htmlHelper, string imageUrl, string linkText, string actionName, string controllerName, object routeValues, object htmlanchorAttributes, object htmlImageAttributes)
    {
      return ActionImage(htmlHelper, imageUrl, linkText, actionName, controllerName, new RouteValueDictionary(routeValues), new RouteValueDictionary(htmlanchorAttributes), new RouteValueDictionary(htmlImageAttributes));
    }

    /// <summary>
    /// Returns a string that is an anchor tag containing an image tag.
    /// </summary>
    /// <param name="imageUrl">The image url.</param>
    /// <param name="linkText">The text for the image attribute "alt".</param>
    /// <param name="actionName">The action method name.</param>
    /// <param name="controllerName">The controller name.</param>
    /// <param name="protocol">The protocol for the URL, such as "http" or "https".</param>
    /// <param name="hostName">The host name for the URL.</param>
    /// <param name="fragment">The anchor identifer for the URL.</param>
    /// <param name="routeValues">The route values.</param>
    /// <param name="htmlanchorAttributes">An object that contains the HTML attributes to set for the element of the anchor tag containing the image tag.</param>
    /// <param name="htmlImageAttributes">An object that contains the HTML attributes to set for the image element.</param>
    /// <returns>The image and hyperlink</returns>
    public static string ActionImage(this HtmlHelper htmlHelper, string imageUrl, string linkText, string actionName, string controllerName, string protocol, string hostName, string fragment, object routeValues, object htmlanchorAttributes, object htmlImageAttributes)
    {
      return ActionImage(htmlHelper, imageUrl, linkText, actionName, controllerName, protocol, hostName, fragment, new RouteValueDictionary(routeValues), new RouteValueDictionary(htmlanchorAttributes), new RouteValueDictionary(htmlImageAttributes));
    }
    #endregion

    #region Overloaded ActionImage with IDictionary<string, object> htmlAttributes
    /// <summary>
    /// Returns a string that is an anchor tag containing an image tag.
    /// </summary>
    /// <param name="imageUrl">The image url.</param>
    /// <param name="linkText">The text for the image attribute "alt".</param>
    /// <param name="actionName">The action method name.</param>
    /// <param name="controllerName">The controller name.</param>
    /// <param name="routeValues">The route values.</param>
    /// <param name="htmlanchorAttributes">An object that contains the HTML attributes to set for the element of the anchor tag containing the image tag.</param>
    /// <param name="htmlAttributes">An object that contains the HTML attributes to set for the image element.</param>
    /// <returns>The image and hyperlink</returns>
    public static string ActionImage(this HtmlHelper htmlHelper, string imageUrl, string linkText, string actionName, string controllerName, RouteValueDictionary routeValues, IDictionary<string, object> htmlanchorAttributes, IDictionary<string, object> htmlImageAttributes)
    {
      var urlHelper = new UrlHelper(htmlHelper.ViewContext.RequestContext);
      // generate the url for the action
      string url = urlHelper.Action(actionName, controllerName, routeValues);
      return GetImageLink(url, linkText, imageUrl, htmlanchorAttributes, htmlImageAttributes);
    }

    /// <summary>
    /// Returns a string that is an anchor tag containing an image tag.
    /// </summary>
    /// <param name="imageUrl">The image url.</param>
    /// <param name="linkText">The text for the image attribute "alt".</param>
    /// <param name="actionName">The action method name.</param>
    /// <param name="controllerName">The controller name.</param>
    /// <param name="protocol">The protocol for the URL, such as "http" or "https".</param>
    /// <param name="hostName">The host name for the URL.</param>
    /// <param name="fragment">The anchor identifer for the URL.</param>
    /// <param name="routeValues">The route values.</param>
    /// <param name="htmlanchorAttributes">An object that contains the HTML attributes to set for the element of the anchor tag containing the image tag.</param>
    /// <param name="htmlImageAttributes">An object that contains the HTML attributes to set for the image element.</param>
    /// <returns>The image and hyperlink</returns>
    public static string ActionImage(this HtmlHelper htmlHelper, string imageUrl, string linkText, string actionName, string controllerName, string protocol, string hostName, string fragment, RouteValueDictionary routeValues, IDictionary<string, object> htmlanchorAttributes, IDictionary<string, object> htmlImageAttributes)
    {
      var urlHelper = new UrlHelper(htmlHelper.ViewContext.RequestContext);
      // generate the url for the action
      string url = urlHelper.Action(actionName, controllerName, routeValues, protocol, hostName);
      return GetImageLink(url, linkText, imageUrl, htmlanchorAttributes, htmlImageAttributes);
    }
    #endregion

    /// <summary>
    /// byte array to bitmap image
    /// </summary>
    /// <param name="bytes"></param>
    /// <returns></returns>
    public static Bitmap ByteArrayToBitmap(byte[] bytes, out MemoryStream streamToClose)
    {
      streamToClose = new MemoryStream(bytes);
      return (Bitmap)Bitmap.FromStream(streamToClose);
    }

    /// <summary>
    /// Creates the silverlight parameters.
    /// </summary>
    /// <param name="parameters">The parameters.</param>
    /// <returns></returns>
    public static string CreateSilverlightParameters(params KeyValuePair<string, string>[] parameters)
    {
      var result = String.Empty;

      foreach (var param in parameters)
      {
        result += param.Key + "=" + param.Value.Replace(",", "[SEP]");
        if (parameters.Count() > 1)
        {
          if (param.Key != parameters.Last().Key)
          {
            result += ",";
          }
        }
      }
      return result;
    }

    /// <summary>
    /// Create tamper proof URLs.
    /// </summary>
    /// <param name="htmlHelper">Html Helper.</param>
    /// <param name="url">The unqualified URL.</param>
    /// <param name="tamperProofParams">Specifies the query string name value pairs in the form <c>name1=Value1&amp;name2=Value2&amp;...</c></param>
    /// <returns>The url with the tamper proof params appended as query string.</returns>
    public static string CreateTamperProofURL(this HtmlHelper htmlHelper, string url, string nonTamperProofParams, string tamperProofParams)
    {
      // If non tamper proof or tamper proof params exist append question mark i.e. url = url + "?"
      if (nonTamperProofParams.Length > 0 || tamperProofParams.Length > 0) { url += "?"; }

      // Append any non tamper proof params
      if (nonTamperProofParams.Length > 0) 
      { 
          url += nonTamperProofParams; 
          
          // Append ampersand if we have both non and tamper proof params; &name=value&...&name=value
          if (tamperProofParams.Length > 0) { url += "&"; }
      }

      // Append tamper proof params; Already in format: &name=value&...&name=value
      if (tamperProofParams.Length > 0) { url += tamperProofParams; }

      // Compute the digest; No point in computing the digest if the query string params are empty  
      if (tamperProofParams.Length > 0) { url += "&digest=" + Helpers.GetDigest(htmlHelper, tamperProofParams); }

      return url;
    }

    /// <summary>
    /// Gets the security items.
    /// </summary>
    /// <returns></returns>
    public static IEnumerable<Security> GetSecurityItems()
    {
      return from Security e in Enum.GetValues(typeof(Security)) where (Convert.ToInt32(e) != (int)Security.AllUsersMinusSelected) && Notes.UserHasRightsToSecurity(Application.Current.User, Convert.ToInt32(e), true) select e;
    }

    /// <summary>
    /// Gets the security drop down.
    /// </summary>
    /// <param name="selectedValue">The selected value.</param>
    /// <returns></returns>
    public static SelectList GetSecurityDropDown(int selectedValue = (int)Security.MeOnly)
    {
      return new SelectList((from Security s in Helpers.GetSecurityItems() select new { ID = Convert.ToInt32(s), Name = s.ToString() }).ToList(), "ID", "Name", selectedValue);
    }

    /// <summary>
    /// Gets a nullable DbType from the property FieldType
    /// </summary>
    /// <param name="qf"></param>
    /// <returns></returns>
    public static DbType? FieldDbType(this QueryField qf)
    {
      if (qf != null && !String.IsNullOrEmpty(qf.FieldType))
      {
        try
        {
          return (string.Compare(qf.FieldType, "signature", true) != 0) ? (DbType)DbType.Parse(typeof(DbType), qf.FieldType) : (DbType)DbType.Parse(typeof(DbType), "Int32");
        }
        catch { }
      }
      return null;
    }

    /// <summary>
    /// Gets the default value for a query var
    /// </summary>
    /// <param name="helper"></param>
    /// <param name="qf"></param>
    /// <returns></returns>
    public static string FieldDefaultValue(this HtmlHelper helper, QueryField qf)
    {
      if (qf == null || String.IsNullOrEmpty(qf.FieldDefault))
      {
        return String.Empty;
      }

      string Value = "";
      DbType? fType = FieldDbType(qf);
      if (fType.HasValue)
      {
        switch (fType.Value)
        {
          case DbType.DateTime:

            string[] ConfigValue = qf.FieldDefault.Split(' ');
            int dlr = 0;
            string dType = String.Empty;
            if (ConfigValue.Length > 1)
            {
              dlr = Convert.ToInt32(ConfigValue[1]);
              dType = ConfigValue[2];
            }

            DateTime DatePart = DateTime.Now;
            switch (ConfigValue[0].ToString().ToLower())
            {
              case "today":
                Value = DatePart.ToShortDateString();
                break;

              case "yesterday":
                Value = DatePart.AddDays(-1).ToShortDateString();
                break;

              case "yearbegin":
                Value = Convert.ToDateTime("1/1/" + DatePart.Year.ToString()).ToShortDateString();
                break;

              case "yearend":
                Value = Convert.ToDateTime("12/31/" + DatePart.Year.ToString()).ToShortDateString();
                break;

              case "monthbegin":
                Value = Convert.ToDateTime(DatePart.Month.ToString() + "/1/" + DatePart.Year.ToString()).ToShortDateString();
                break;

              case "monthend":
                Value = Convert.ToDateTime(DatePart.Month.ToString() + "/1/" + DatePart.Year.ToString()).AddMonths(1).AddDays(-1).ToShortDateString();
                break;

              case "priormonthbegin":
                Value = Convert.ToDateTime(DatePart.Month.ToString() + "/1/" + DatePart.Year.ToString()).AddMonths(-1).ToShortDateString();
                break;

              case "priormonthend":
                Value = Convert.ToDateTime(DatePart.Month.ToString() + "/1/" + DatePart.Year.ToString()).AddDays(-1).ToShortDateString();
                break;

              case "nextmonthbegin":
                Value = Convert.ToDateTime(DatePart.Month.ToString() + "/1/" + DatePart.Year.ToString()).AddMonths(1).ToShortDateString();
                break;

              case "nextmonthend":
                Value = Convert.ToDateTime(DatePart.Month.ToString() + "/1/" + DatePart.Year.ToString()).AddMonths(2).AddDays(-1).ToShortDateString();
                break;
            }

            if (Value != String.Empty && dType != String.Empty)
            {
              switch (dType.ToLower())
              {
                case "days":
                  Value = Convert.ToDateTime(Value).AddDays(dlr).ToShortDateString();
                  break;

                case "months":
                  Value = Convert.ToDateTime(Value).AddMonths(dlr).ToShortDateString();
                  break;

                case "years":
                  Value = Convert.ToDateTime(Value).AddYears(dlr).ToShortDateString();
                  break;
              }
            }

            break;

          case DbType.Int32:
          case DbType.String:
            if (!String.IsNullOrEmpty(qf.ComboListValue))
            {
              break;
            }
            Value = qf.FieldDefault;
            break;

          case DbType.Boolean:
            bool tU = false;
            bool.TryParse(qf.FieldDefault, out tU);
            Value = (tU) ? "CHECKED" : ""; break;

          default: Value = qf.FieldDefault; break;
        }
      }

      return Value;
    }

    /// <summary>Gets the url for the controller/action.</summary>
    /// <typeparam name="T">The Controller type to route to.</typeparam>
    /// <param name="helper">The HTML helper.</param>
    /// <param name="action">Specify the action using lambda expression with MethodCallExpression.</param>
    /// <returns />
    public static string GetControllerActionUrl<T>(this HtmlHelper helper, Expression<Action<T>> action)
        where T : Controller
    {
      var expression = action.Body as MethodCallExpression;

      string actionMethodName = string.Empty;
      if (expression != null)
      {
        actionMethodName = expression.Method.Name;
      }
      return GetControllerActionUrl<T>(helper, actionMethodName);
    }

    /// <summary>Gets the url for the controller/action.</summary>
    /// <typeparam name="T">The Controller type to route to.</typeparam>
    /// <param name="helper">The HTML helper.</param>
    /// <param name="action">Specify the action as string.</param>
    /// <returns />
        public static string GetControllerActionUrl<T>(this HtmlHelper helper, string actionMethodName)
    where T : Controller
        {
            var urlHelper = new UrlHelper(helper.ViewContext.RequestContext, helper.RouteCollection);

            var controllerName = typeof(T).Name.Remove(typeof(T).Name.IndexOf("Controller"));

            return urlHelper.Action(actionMethodName, controllerName).ToString();
        }

    /* Code to compute the digest with MD5 */
    private static string GetDigestOld(string tamperProofParams)
    {
      var input = SecretSalt + tamperProofParams + SecretSalt;
      return (System.Globalization.CultureInfo.CurrentCulture.CompareInfo.Compare(FENRIZA.AppServices.AppSetting.AsString("FIPSCompliant"), "true") == 0) ? GetSHA256Hash(input) : GetMD5Hash(input);
    }

    /// <summary>
    /// Get the digest for the given tamper proof parameters.
    /// Note that we need to use '+' to put back the space characters (replacing by %2B was required to avoid a query parser error).
    /// </summary>
    /// <param name="helper">The html helper.</param>
    /// <param name="tamperProofParams">The tamper proof parameters.</param>
    /// <returns>The digest.</returns>
    public static string GetDigest(this HtmlHelper htmlHelper, string tamperProofParams)
    {
      string sessionID = HttpContext.Current.Session != null ? HttpContext.Current.Session.SessionID : "";
      var input = SecretSalt + tamperProofParams + Application.WebUser.UniqueGUID + sessionID + Application.Current.CountyKey + SecretSalt;
      return GetSHA256Hash(input);
    }

    /// <summary>
    /// Get a digest only dependent on the params and salt
    /// </summary>
    /// <param name="input"></param>
    /// <returns></returns>
    /// <summary>
    /// The page digest of a value without an HtmlHelper (ImageController names the value "digest").
    /// </summary>
    public static string GetDigest(string digest)
    {
      return GetDigest(null, digest);
    }

    public static string GetStaticDigest(string input)
    { 
      return GetSHA256Hash(SecretSalt + input + SecretSalt);
    }

    private static string GetMD5Hash(string input)
    {
      return Convert.ToBase64String(new MD5CryptoServiceProvider().ComputeHash(new UTF8Encoding().GetBytes(input))).TrimEnd("=".ToCharArray());
    }

    private static string GetSHA256Hash(string input)
    {
      return Convert.ToBase64String(new SHA256CryptoServiceProvider().ComputeHash(new UTF8Encoding().GetBytes(input))).TrimEnd("=".ToCharArray());
    }

    /// <summary>
    /// Gets the the string value of DocketCode from a CourtCaseDocket record
    /// </summary>
    /// <param name="htmlHelper"></param>
    /// <param name="id"></param>
    /// <returns></returns>
    public static string GetDocketCodeTextFromID(this HtmlHelper htmlHelper, int id)
    {
      return Application.DataAccess.GetCourtCaseService().DocketCode(id).DocketText;
    }

    /// <summary>
    /// Gets the the document from the specified document, and returns it as an image
    /// </summary>
    /// <param name="did"></param>
    /// <param name="dr"></param>
    /// <param name="thumbnailImageAbortDelegate"></param>
    /// <param name="service"></param>
    /// <param name="image"></param>
    /// <returns></returns>
    [Obsolete("Retained so that existing Northwind code does not fail. Change to the other overload as soon as possible.")]
    public static Image GetDocumentImage(int did, int dr, Image.GetThumbnailImageAbort thumbnailImageAbortDelegate, CaseDocket service, Bitmap image = null, MemoryStream streamToClose = null)
    {
      Image result = null;

      try
      {
        using (var bitmap = image == null ? GetImage(did, service, out streamToClose) : image)
        {
          // If we have a document region..highlight it in the viewer
          if (dr > 0)
          {
            NitrousRegion r = Application.DataAccess.GetNitrousService().GetRegion(dr);

            Bitmap img = new Bitmap(bitmap);
            var graph = Graphics.FromImage(img);
            var shadowBrush = new SolidBrush(Color.FromArgb(50, 255, 255, 0));
            Rectangle zone = new Rectangle(r.ZoneRight - r.ZoneWidth, r.ZoneTop, r.ZoneWidth, r.ZoneHeight);
            graph.FillRectangle(shadowBrush, zone);
            graph.DrawRectangle(new Pen(Color.FromArgb(255, 204, 0), 1.5f), zone);

            result = img.GetThumbnailImage(680, 999, thumbnailImageAbortDelegate, IntPtr.Zero);
          }
          else
          {
            result = bitmap.GetThumbnailImage(680, 999, thumbnailImageAbortDelegate, IntPtr.Zero);            
          }
        }
      }
      finally
      {
        if (streamToClose != null)
        {
          streamToClose.Close();
          streamToClose.Dispose();
          streamToClose = null;
        }
      }
      return result;

    }

    /// <summary>
    /// Gets the the document from the specified document, and returns it as an image
    /// </summary>
    /// <param name="did"></param>
    /// <param name="thumbnailImageAbortDelegate"></param>
    /// <param name="service"></param>
    /// <param name="searchWordId"></param>
    /// <param name="searchPhrase"></param>
    /// <param name="image"></param>
    /// <param name="streamToClose"></param>
    /// <returns></returns>
    public static Image GetDocumentImage(int did, Image.GetThumbnailImageAbort thumbnailImageAbortDelegate, CaseDocket service, string searchWordId, string searchPhrase, Bitmap image = null, MemoryStream streamToClose = null)
    {
      using (var bitmap = image ?? GetImage(did, service, out streamToClose))
      {
        using (streamToClose)
        {
          var regions = string.Empty;
          if (!string.IsNullOrWhiteSpace(searchWordId))
            regions = Application.DataAccess.GetNitrousService().GetRegions(did, searchWordId);

          if (!string.IsNullOrEmpty(regions))
          {
            ICollection<Rectangle> rectangles = regions.JSONDeserialize<ICollection<Rectangle>>();
            var img = new Bitmap(bitmap);
            var graph = Graphics.FromImage(img);
            graph.BeginContainer();
            rectangles.ToList().ForEach(rectangle =>
                                        {
                                          graph.FillRectangle(new SolidBrush(Color.FromArgb(125, 255, 255, 5)), rectangle);
                                          graph.DrawRectangle(Pens.Black, rectangle);
                                        });
            return img.GetThumbnailImage(img.Width, img.Height, thumbnailImageAbortDelegate, IntPtr.Zero);
          }
          else
            return bitmap.GetThumbnailImage(bitmap.Width, bitmap.Height, thumbnailImageAbortDelegate, IntPtr.Zero);
        }
      }
    }

    /// <summary>Returns the Html helper without an existing view.</summary>
    /// <param name="controller">The controller.</param>
    /// <returns />
    public static HtmlHelper GetHtmlHelper(this Controller controller)
    {
      var viewContext = new ViewContext(controller.ControllerContext, new FakeView(), controller.ViewData, controller.TempData, TextWriter.Null);

      return new HtmlHelper(viewContext, new ViewPage());
    }

    static public Bitmap GetImage(int did, CaseDocket service, out MemoryStream streamToClose)
    {
      var doc = service.GetPage(did);
      if (doc.Extension.Contains("pdf"))
      {
        streamToClose = new MemoryStream(doc.Document);
        var pdf = new Doc();
        pdf.Read(doc.Document);
        return pdf.Rendering.GetBitmap();
      }
      return ByteArrayToBitmap(doc.Document, out streamToClose);
    }

    /// <summary>Gets the site url.</summary>
    /// <param name="urlHelper">The URL helper.</param>
    /// <returns />
    public static string GetSiteUrl(this UrlHelper urlHelper)
    {
      return HttpContext.Current.Request.Url.GetLeftPart(UriPartial.Authority) + HttpContext.Current.Request.ApplicationPath + (HttpContext.Current.Request.ApplicationPath.EndsWith("/") ? "" : "/");
    }

    /// <summary>
    /// Returns javascript or css reference that correctly resolves the relative path.
    /// </summary>
    /// <param name="path">The full path of the file, ie. ~/Scripts/script.js</param>
    /// <param name="type">The type of file, either 'style' or 'script'.</param>
    /// <returns>javascript or stylesheet reference</returns>
    public static string HeaderFile(this HtmlHelper helper, string path, string type)
    {
      var urlHelper = new UrlHelper(helper.ViewContext.RequestContext);

      string result = string.Empty;

      if (string.Equals(type, "script", StringComparison.CurrentCultureIgnoreCase))
      {
        result = new TagBuilder("script") { Attributes = { { "type", "text/javascript" }, { "defer", "defer" }, { "src", urlHelper.Content(path.StartsWith("~") ? path : "~/" + path) } } }.ToString(TagRenderMode.Normal);
      }

      if (string.Equals(type, "style", StringComparison.CurrentCultureIgnoreCase))
      {
        result = new TagBuilder("style") { Attributes = { { "type", "text/css" }, { "media", "screen" } }, InnerHtml = String.Format("@import \"{0}\";", urlHelper.Content(path.StartsWith("~") ? path : "~/" + path)) }.ToString(TagRenderMode.Normal);
      }

      return result;
    }

    /// <summary>
    /// Returns an HTML image element.
    /// </summary>
    /// <param name="id">the unique id of the element to be created</param>
    /// <param name="src">the source of the image</param>
    /// <param name="alternateText">the alternate text of the image</param>
    /// <returns>an HTML image element</returns>
    public static string Image(this HtmlHelper helper, string id, string src, string alternateText)
    {
      return Image(helper, id, src, alternateText, null);
    }

    /// <summary>
    /// Returns an HTML image element.
    /// </summary>
    /// <param name="htmlHelper">The HTML helper.</param>
    /// <param name="id">the unique id of the element to be created</param>
    /// <param name="src">the source of the image</param>
    /// <param name="alternateText">the alternate text of the image</param>
    /// <param name="htmlAttributes">the HTML tag attributes of the image</param>
    /// <returns>an HTML image element</returns>
    public static string Image(this HtmlHelper helper, string id, string src, string alternateText, object htmlAttributes)
    {
      var urlHelper = new UrlHelper(helper.ViewContext.RequestContext);
      TagBuilder builder = new TagBuilder("img");

      builder.GenerateId("img_" + id);
      builder.MergeAttribute("src", urlHelper.Content(src));
      builder.MergeAttribute("alt", alternateText);
      builder.MergeAttributes(new RouteValueDictionary(htmlAttributes));

      return builder.ToString(TagRenderMode.SelfClosing);
    }

    public static string Image<T>(this HtmlHelper helper, Expression<Action<T>> action, int width, int height, string alt)
    where T : Controller
    {
      var url = GetControllerActionUrl(helper, action);

      return string.Format(@"<img src=""{0}"" width=""{1}"" height=""{2}"" alt=""{3}"" />", url, width, height, alt);
    }

    /// <summary>
    /// Returns an HTML link with an image link for it's content.
    /// </summary>
    /// <param name="helper">The HTML helper.</param>
    /// <param name="id">The Unique ID of the element to be created.</param>
    /// <param name="targetUrl">The URL of the page the link goes to.</param>
    /// <param name="src">The URL of the image resource.</param>
    /// <param name="alternateText">The alternate text for the image.</param>
    /// <returns>An HTML image element.</returns>
    public static string ImageLink(this HtmlHelper helper, string id, string targetUrl, string src, string alternateText)
    {
      return ImageLink(helper, id, targetUrl, src, alternateText, null);
    }

    /// <summary>
    /// Returns an HTML link with an image link for it's content.
    /// </summary>
    /// <param name="helper">The HTML helper.</param>
    /// <param name="id">The Unique ID of the element to be created.</param>
    /// <param name="targetUrl">The URL of the page the link goes to.</param>
    /// <param name="src">The URL of the image resource.</param>
    /// <param name="alternateText">The alternate text for the image.</param>
    /// <param name="imgAttributes">The HTML attributes of the image.</param>
    /// <returns>An HTML image element.</returns>
    public static string ImageLink(this HtmlHelper helper, string id, string targetUrl, string src, string alternateText, object imgAttributes)
    {
      var urlHelper = new UrlHelper(helper.ViewContext.RequestContext);
      TagBuilder builder = new TagBuilder("a");

      builder.GenerateId("a_" + id);
      builder.MergeAttribute("href", urlHelper.Content(targetUrl));
      builder.MergeAttribute("title", alternateText);
      builder.InnerHtml = Image(helper, id, src, alternateText, imgAttributes);

      return builder.ToString(TagRenderMode.Normal);
    }

    /// <summary>
    /// Returns an HTML image submit button
    /// </summary>
    /// <param name="helper">The HTML helper.</param>
    /// <param name="id">The Unique ID of the element to be created.</param>
    /// <param name="src">The URL of the image resource.</param>
    /// <param name="attributes">The HTML attributes of the image.</param>
    /// <returns>An HTML image submit element.</returns>
    public static string ImageSubmit(this HtmlHelper helper, string src, string id, object attributes)
    {
      var urlHelper = new UrlHelper(helper.ViewContext.RequestContext);
      TagBuilder builder = new TagBuilder("input") { Attributes = { { "type", "image" }, { "id", id }, { "src", String.Format("{0}/{1}", urlHelper.RequestContext.HttpContext.Request.ApplicationPath.TrimEnd('/'), src) } } };
      builder.MergeAttributes(new RouteValueDictionary(attributes));

      return builder.ToString(TagRenderMode.SelfClosing);
    }

    /// <summary>
    /// Check if the received digest(s) equals the computed one.
    /// As we need to pass the unqualified URL and the parameters to recompute the digest we need 2 functions.    
    /// </summary>
    /// <param name="htmlHelper"></param>
    /// <param name="url"></param>
    /// <param name="tamperProofParams"></param>
    /// <param name="receivedDigest"></param>
    /// <returns></returns>
    public static bool IsQueryStringParamsTamperedOld(this HtmlHelper htmlHelper, string tamperProofParams, string receivedDigest)
    {
      if (string.IsNullOrEmpty(receivedDigest))
      {
        return true;
      }

      var computedDigest = GetDigestOld(tamperProofParams);
      return (computedDigest != receivedDigest.Replace(" ", "+"));
    }

    /// <summary>
    /// Check if the received digest(s) equals the computed one.
    /// As we need to pass the unqualified URL and the parameters to recompute the digest we need 2 functions.    
    /// </summary>
    /// <param name="htmlHelper"></param>
    /// <param name="url"></param>
    /// <param name="tamperProofParams"></param>
    /// <param name="receivedDigest"></param>
    /// <returns></returns>
    public static bool IsQueryStringParamsTampered(this HtmlHelper htmlHelper, string tamperProofParams, string receivedDigest)
    {
      if (string.IsNullOrEmpty(receivedDigest))
      {
        return true;
      }

      var computedDigest = GetDigest(null, tamperProofParams);
      return (computedDigest != receivedDigest.Replace(" ", "+"));
    }

    /// <summary>
    /// Returns the javascript filename.
    /// </summary>
    /// <param name="helper">The HTML helper.</param>
    /// <param name="filename">Filename of the javascript filename</param>
    /// <param name="defer">specifies whether the script should be defered</param>
    /// <returns>javascript reference</returns>
    public static string Javascript(this HtmlHelper helper, string filename, bool defer)
    {
      var urlHelper = new UrlHelper(helper.ViewContext.RequestContext);

      TagBuilder builder = new TagBuilder("script") { Attributes = { { "type", "text/javascript" } } };

      var asmVersion = Assembly.GetExecutingAssembly()?.GetName()?.Version?.ToString();
      
      asmVersion = String.IsNullOrWhiteSpace(asmVersion) ? System.Guid.NewGuid().ToString() : asmVersion;

      builder.Attributes.Add(
        "src", String.Format("{0}/Scripts/{1}", urlHelper.RequestContext.HttpContext.Request.ApplicationPath, filename + "?version=" + asmVersion).Replace("//", "/"));

      return builder.ToString(TagRenderMode.Normal);
    }

    /// <summary>
    /// Returns the javascript filename.
    /// </summary>
    /// <param name="helper">The HTML helper.</param>
    /// <param name="filename">Filename of the javascript filename</param>
    /// <returns>javascript reference</returns>
    public static string Javascript(this HtmlHelper helper, string filename)
    {
      return Javascript(helper, filename, true);
    }

    /// <summary>
    /// creates a javascript tag with the site's folder name as a javascript var, ie site, which then can be used in the complete site assuming it lives after the app root
    /// useful for post backs, etc.
    /// </summary>
    /// <param name="helper"></param>
    /// <returns></returns>
    public static string jsBaseUrl(this HtmlHelper helper)
    {
      var urlHelper = new UrlHelper(helper.ViewContext.RequestContext);

      TagBuilder builder = new TagBuilder("script") { Attributes = { { "type", "text/javascript" } }, InnerHtml = String.Format("var site = encodeURI(\"{0}/\");", urlHelper.RequestContext.HttpContext.Request.ApplicationPath).Replace("//", "/") };

      return builder.ToString(TagRenderMode.Normal);
    }

    /// <summary>
    /// Make the query string parameters tamper proof.
    /// </summary>
    /// <param name="htmlHelper">The HTML helper.</param>
    /// <param name="url">The unqualified URL.</param>
    /// <param name="tamperProofParams">Additional tamper proof parameters in the from of <c>name1=Value1[&amp;name2=Value2]</c>.</param>
    /// <returns>url</returns>
    public static string MakeQueryStringParamsTamperProof(this HtmlHelper htmlHelper, string tamperProofParams)
    {
      if (!string.IsNullOrEmpty(tamperProofParams))
      {
        tamperProofParams = tamperProofParams + "&digest=" + GetDigest(htmlHelper, tamperProofParams);
      }

      return tamperProofParams;
    }

    public static string Menu(this HtmlHelper helper, Queries queries, string menuName, int caseID)
    {
      if (queries.Count <= 0)
      {
        return string.Empty;
      }

      var builder = new StringBuilder();

      var menu = new TagBuilder("ul");

      // Set the ID attribute as we need to set event.
      menu.GenerateId("ul_menu_" + menuName);
      menu.AddCssClass("dropdown-menu");

      builder.AppendLine(menu.ToString(TagRenderMode.StartTag));

      HashSet<string> QueryGroups = new HashSet<string>();
      string QryGroup = "";
      bool submenu = false;
      foreach (var query in queries)
      {
        if ((!String.IsNullOrEmpty(query.QueryGroup)))
        {
          if ((!String.IsNullOrEmpty(QryGroup)) && (!QueryGroups.Contains(query.QueryGroup)))
          {
            submenu = false;
            builder.AppendLine("</ul>");
            builder.AppendLine("</li>");
          }

            if (!QueryGroups.Contains(query.QueryGroup))
            {
              submenu = true;
              QueryGroups.Add(query.QueryGroup);
              QryGroup = query.QueryGroup;
              builder.AppendLine("<li class=\"dropdown-submenu\">");
              builder.AppendLine("<a href='#'>" + helper.Encode(query.QueryGroup) + "</a>");
              builder.AppendLine("<ul class=\"dropdown-menu\">");
            }
        }
        builder.AppendLine("<li>");
        builder.AppendLine("<a href='#' onclick=\"javascript:ShowPrintFieldsPopup(" + query.QueryId + ", " + caseID + ",'" + helper.Encode(HttpUtility.JavaScriptStringEncode(query.Description)) + "');\">" + helper.Encode(query.Description) + "</a>");
        builder.AppendLine("</li>");
      }

      if (submenu == true)
      {
        builder.AppendLine("</ul>");
        builder.AppendLine("</li>");
      }

      builder.AppendLine(menu.ToString(TagRenderMode.EndTag));

      return builder.ToString();
    }


    /// <summary>
    /// Render a partial view to a string.
    /// </summary>
    /// <typeparam name="T">The generic</typeparam>
    /// <param name="helper">The HTML helper</param>
    /// <param name="view">The view control name.</param>
    /// <param name="viewData">The view data.</param>
    /// <returns>The rendered view as a string; Could be an empty string if the partial view is not found.</returns>
    public static string RenderPartialToString<T>(this HtmlHelper helper, string controlName, T viewData)
    {
      var result = new StringBuilder();

      ViewDataDictionary dict = null;
      ViewPage page = null;
      Control control = null;

      dict = new ViewDataDictionary(viewData);

      page = new ViewPage { ViewData = dict };

      control = page.LoadControl(controlName);

      page.Controls.Add(control);

      using (StringWriter tw = new StringWriter(result))
      {
        using (HtmlTextWriter hw = new HtmlTextWriter(tw))
        {
          page.RenderControl(hw);
        }
      }
      return result.ToString();
    }

    /// <summary>
    /// Render a partial view to a string.
    /// </summary>
    /// <typeparam name="T">The generic</typeparam>
    /// <param name="context">The Current Controller</param>
    /// <param name="viewName">The view control name.</param>
    /// <param name="viewData">The view data.</param>
    /// <returns>The rendered view as a string; Could be an empty string if the partial view is not found.</returns>
    public static string RenderPartialToString<T>(this Controller context, string viewName, T viewData, Dictionary<string,Tuple<ViewEngineResult,ViewContext>> controlCache)
    {
      if (string.IsNullOrEmpty(viewName))
      {
        viewName = context.RouteData.GetRequiredString("action");
      }

      if (controlCache.ContainsKey(viewName))
      {
        using (StringWriter sw = new StringWriter())
        {
          ViewEngineResult viewResult = controlCache[viewName].Item1;
          ViewContext viewContext = controlCache[viewName].Item2;
          viewContext.ViewData.Model = viewData;
          viewContext.Writer = sw;
          viewResult.View.Render(viewContext, sw);
          return sw.GetStringBuilder().ToString();
        }
      }
      else
      {
        ViewDataDictionary ViewData = new ViewDataDictionary();
        TempDataDictionary TempData = new TempDataDictionary();

        ViewData.Model = viewData;

        using (StringWriter sw = new StringWriter())
        {
          ViewEngineResult viewResult = ViewEngines.Engines.FindPartialView(context.ControllerContext, viewName);
          ViewContext viewContext = new ViewContext(context.ControllerContext, viewResult.View, ViewData, TempData, sw);
          controlCache.Add(viewName, new Tuple<ViewEngineResult, ViewContext>(viewResult, viewContext));
          viewResult.View.Render(viewContext, sw);
          return sw.GetStringBuilder().ToString();
        }
      }
    }

    public static string RenderPartialToString(string viewName, object model, ControllerContext ControllerContext)
    {
      if (string.IsNullOrEmpty(viewName))
      {
        viewName = ControllerContext.RouteData.GetRequiredString("action");
      }

      ViewDataDictionary ViewData = new ViewDataDictionary();
      TempDataDictionary TempData = new TempDataDictionary();

      ViewData.Model = model;

      using (StringWriter sw = new StringWriter())
      {
        ViewEngineResult viewResult = ViewEngines.Engines.FindPartialView(ControllerContext, viewName);
        ViewContext viewContext = new ViewContext(ControllerContext, viewResult.View, ViewData, TempData, sw);
        viewResult.View.Render(viewContext, sw);
        return sw.GetStringBuilder().ToString();
      }
    }

    /// <summary>
    /// Render a partial view to a string.
    /// </summary>
    /// <typeparam name="T">The model type</typeparam>
    /// <param name="helper">The HTML helper</param>
    /// <param name="view">The view control name.</param>
    /// <param name="viewData">The view data.</param>
    /// <returns>The rendered view as a string; Could be an empty string if the partial view is not found.</returns>
    public static string RenderPartialToString<T>(this HtmlHelper helper, string controlName, BaseItemCollection<T> viewData)
    {
      var result = new StringBuilder();

      ViewDataDictionary dict = null;
      ViewPage page = null;
      Control control = null;

      foreach (var i in viewData)
      {
        dict = new ViewDataDictionary(i);

        page = new ViewPage { ViewData = dict };
        page.ViewContext = helper.ViewContext;
        page.InitHelpers();
        control = page.LoadControl(controlName);

        page.Controls.Add(control);

        using (StringWriter tw = new StringWriter(result))
        {
          using (HtmlTextWriter hw = new HtmlTextWriter(tw))
          {
            page.RenderControl(hw);
          }
        }
      }
      return result.ToString();
    }

    /// <summary>Renders the template.</summary>
    /// <param name="helper">The helper.</param>
    /// <param name="items">The items.</param>
    /// <param name="virtualPath">The virtual path.</param>
    /// <returns />
    public static string RenderTemplate(this HtmlHelper helper, System.Collections.IEnumerable items, string virtualPath)
    {
      if (items != null)
      {
        foreach (var item in items)
        {
          helper.RenderPartial(virtualPath, item);
        }
      }

      return string.Empty;
    }

    /// <summary>
    /// Resolves the url to absolute. With trailing slashes, thank you!
    /// </summary>
    /// <param name="urlHelper">The url helper.</param>
    /// <param name="relativeUrl">The relative URL.</param>
    /// <returns></returns>
    public static string ResolveToAbsoluteUrl(this UrlHelper urlHelper, string relativeUrl)
    {
      string applFullPath = GetSiteUrl(urlHelper);

      if (string.IsNullOrEmpty(relativeUrl))
      {
        return String.Empty;
      }
      if (relativeUrl.Trim().Equals(""))
      {
        return String.Empty;
      }
      if (relativeUrl.Trim().Equals("~"))
      {
        return applFullPath;
      }

      string relativeUrlContent = urlHelper.Content(relativeUrl);

      if (relativeUrlContent.StartsWith("/") && relativeUrlContent.Length > 1)
      {
        relativeUrlContent = relativeUrlContent.Substring(1);
      }
      StringBuilder str = new StringBuilder();
      int index = -1;
      bool boolIndex = false;
      while (!boolIndex && (index = index + 1) <= relativeUrlContent.Length - 1)
      {
        str.Append(relativeUrlContent.Substring(index, 1));
        boolIndex = applFullPath.EndsWith(str.ToString());
        if (boolIndex)
        {
          index = applFullPath.LastIndexOf(str.ToString());
          break;
        }
      }

      return index <= 0 ? applFullPath + relativeUrlContent : applFullPath.Substring(0, index) + relativeUrlContent;
    }

    /// <summary>
    /// Create an HTML Tag that's references a Stylesheet
    /// </summary>
    /// <param name="helper">The HTML helper.</param>
    /// <param name="href">The URL of the page the link goes to.</param>
    /// <returns>An HTML Linked Stylesheet element.</returns>
    public static string StyleSheet(this HtmlHelper helper, string filename)
    {
      var urlHelper = new UrlHelper(helper.ViewContext.RequestContext);

      TagBuilder builder = new TagBuilder("link") { Attributes = { { "type", "text/css" }, { "rel", "stylesheet" } } };

      var asmVersion = Assembly.GetExecutingAssembly()?.GetName()?.Version?.ToString();

      asmVersion = String.IsNullOrWhiteSpace(asmVersion) ? System.Guid.NewGuid().ToString() : asmVersion; 

      builder.Attributes.Add(
        "href", String.Format("{0}/Content/{1}", urlHelper.RequestContext.HttpContext.Request.ApplicationPath, filename + "?version=" + asmVersion).Replace("//", "/"));

      return builder.ToString(TagRenderMode.SelfClosing);
    }

    private static StringBuilder GenerateTable(StringBuilder result, List<string> cols, List<KeyValuePair<string, string>> colsTypes,
      IEnumerable<DataRow> rows, CaseListResult obj, HtmlHelper helper, string id, List<string> dtCols, List<string> moneyCol)
    {
      TagBuilder table = new TagBuilder("table");
      table.GenerateId("caselistresultTable");
      table.MergeAttribute("name", id);
      table.MergeAttribute("cellpadding", "0");
      table.MergeAttribute("cellspacing", "0");
      table.MergeAttribute("style", "width: 100%; margin-bottom: -1px;");
      table.AddCssClass("dataTable");
      result.AppendLine(table.ToString(TagRenderMode.StartTag));

      result.AppendLine("<thead><tr>");

      TagBuilder th = new TagBuilder("th");

      result.AppendLine(th.ToString(TagRenderMode.Normal));


      bool cd = cols.IndexOf("caseid") >= 0;
      bool dd = cols.IndexOf("casedocketid") >= 0;
      bool show_red = dd && cols.IndexOf("showredacted") >= 0;
      bool select_opts = ((cd && (Application.Current.User.CanAccess("WebCaseListReportsAccess") && Application.WebUser.CaseListReports.Count > 0
        || Application.Current.User.CanAccess("WebCaseListActionAccess") && obj.QueryListActions.Count > 0
        || Application.Current.User.CanAccess("WebCaseListMassScheduleAccess"))) || Application.Current.User.WebViewCaseFileRequests || dd);

      if (select_opts)
      {
        th = new TagBuilder("th");
        th.AddCssClass("nosort");
        th.MergeAttribute("nowrap", "nowrap");
        th.MergeAttribute("style", "width: 40px");
        th.InnerHtml = "<div style=\"text-align: center; margin-left: 8px;\"><label><div style='font-size: 8px; width: 44px'>Select All</div><input type=\"checkbox\" class=\"selectAllCheckBox\" /></label></div>";

        result.AppendLine(th.ToString(TagRenderMode.Normal));
      }

      foreach (var c in colsTypes)
      {
        th = new TagBuilder("th");
        th.MergeAttribute("style", "text-align: left");
        th.SetInnerText("Export");

        switch (c.Key)
        {
          case "sectionname":
          case "casedocketid":
          case "caseid":
          case "showredacted":
            break;
          default:
            th.MergeAttribute("style", "text-align: left");
            switch (c.Value)
            {
              case "Money":
              case "Currency":
                th.AddCssClass("sortable-numeric");
                moneyCol.Add(c.Key);
                break;

              case "Int32":
              case "Int":
              case "Short":
              case "Long":
              case "Integer":
              case "Int64":
                th.AddCssClass("sortable-numeric");
                break;

              case "Date":
              case "DateTime":
                th.AddCssClass("sortable-date");
                dtCols.Add(c.Key);
                break;

              case "Decimal":
                th.AddCssClass("sortable-numeric");
                break;

              default:
                th.AddCssClass("sortable");
                break;
            }

            if (string.Equals("DocumentCount", c.Key, StringComparison.CurrentCultureIgnoreCase)
              || string.Equals("Document_Count", c.Key, StringComparison.CurrentCultureIgnoreCase))
            {
              th.AddCssClass("nosort");
              th.SetInnerText("Image");
              th.Attributes["style"] += "; width: 35px";
              if (show_red)
              {
                TagBuilder th2 = new TagBuilder("th");
                th2.MergeAttribute("style", "text-align: left");
                th2.AddCssClass("nosort");
                th2.SetInnerText("Redacted");
                th2.Attributes["style"] += "; width: 35px";
                result.AppendLine(th2.ToString(TagRenderMode.Normal));
              }
            }
            else if (c.Key.Contains("_"))
            {
              th.SetInnerText(c.Key.Replace("_", " ").Trim());
            }
            else
              th.SetInnerText(c.Key);
            result.AppendLine(th.ToString(TagRenderMode.Normal));
            break;
        }
      }

      result.AppendLine("</tr></thead>");

      result.AppendLine("<tbody>");
      int row = 0;

      int i = 1;
      int c_rows = rows.Count();
      int pwidth = c_rows.ToString().Length;

      FENRIZADataRow R = null;
      foreach (var r in rows)
      {
        result.AppendLine("<tr>");


        result.AppendLine("<td> " + (i++).ToString().PadLeft(pwidth, '0') + "</td>");

        R = new FENRIZADataRow();
        foreach (DataColumn dc in r.Table.Columns)
        {
          R.Columns.Add(dc.ColumnName);
          R.Values.Add((r[dc.ColumnName] != null) ? r[dc.ColumnName].ToString() : string.Empty);
        }

        if (select_opts)
        {
          result.AppendLine("<td style=\"height:20px;text-align: center;\">");
          result.AppendLine(helper.CheckBox("selectCheckBox_" + (row++), false, new { @class = "selectCheckBox", @caseid = cd ? r["CaseId"] : string.Empty, @docketid = dd ? r["casedocketid"] : string.Empty, @rowdata = Newtonsoft.Json.JsonConvert.SerializeObject(R, Newtonsoft.Json.Formatting.Indented) }).ToHtmlString());
          result.AppendLine("</td>");
        }

        R.Columns.Clear();
        R.Values.Clear();

        foreach (var d in cols)
        {
          switch (d)
          {
            case "casenumber":
            case "case_number":
            case "case number":
            case "casestyle":
            case "case_style":
            case "case style":
            case "case #":
              if (cols.IndexOf("caseid") >= 0)
                result.AppendLine("<td style=\"height:20px;padding-left:4px;\">" + helper.ActionLink((String.IsNullOrEmpty(r[d].ToString()) ? "No Value" : r[d].ToString()),
                  "Details", "CourtCase", new
                  {
                    id = r["caseid"],
                    digest = helper.GetDigest(r["caseid"].ToString())
                  },
                  new
                  {
                    target = "_blank",
                    @class = "caseNumberItem",
                    @casenum = r[d].ToString(),
                    @caseid = r["caseid"].ToString(),
                    @digest = helper.GetDigest(r["caseid"].ToString())
                  }).ToHtmlString() +
                    "</td>");
              else
                result.AppendLine("<td style=\"height:20px;padding-left:4px;\">" + HttpUtility.HtmlEncode(r[d].ToString()) + "</td>");
              break;

            case "sectionname":
            case "casedocketid":
            case "caseid":
            case "showredacted":
              break;

            case "documentcount":
            case "document_count":
            case "document":
              if (show_red)
              {
                result.AppendLine("<td style=\"height:20px;\" align=\"center\">" +
                                  helper.ImageLink(r["casedocketid"].ToString(), "javascript:void(0);",
                                                   "~/Content/Images/document_16.png", "", new {
                                                     @class = "casedocketimage",
                                                     @casedocketid = r["casedocketid"].ToString(),
                                                     @digest = helper.GetDigest(r["casedocketid"].ToString()),
                                                     @redaction = "true"
                                                   }) + "</td>");
              }

              if (cols.IndexOf("casedocketid") >= 0 && Convert.ToInt32(r[d]) > 0)
                result.AppendLine("<td style=\"height:20px;\" align=\"center\">" +
                                  helper.ImageLink(r["casedocketid"].ToString(), "javascript:void(0);",
                                                   "~/Content/Images/document_16.png", "",
                                                   new
                                                   {
                                                     @class = "casedocketimage",
                                                     @casedocketid = r["casedocketid"].ToString(),
                                                     @docket = r["casedocketid"].ToString(),
                                                     @digest = helper.GetDigest(r["casedocketid"].ToString()),
                                                     @dg = helper.GetDigest(r["casedocketid"].ToString())
                                                   }) + "</td>");
              else
                result.AppendLine(
                  "<td style=\"height:20px;padding-left:4px;\" align=\"center\">&#160;</td>");
              break;

            default:
              int moneyType = moneyCol.IndexOf(d);
              int dtType = dtCols.IndexOf(d);
              if ((moneyType >= 0) || (dtType >= 0))
              {
                if (moneyType >= 0)
                {
                  try
                  {
                    result.AppendLine("<td style=\"height:20px;padding-left:4px;\">" + string.Format("{0:C}", Convert.ToDecimal(r[d])) + "</td>");
                  }
                  catch (Exception)
                  {

                    result.AppendLine("<td style=\"height:20px;padding-left:4px;\">" + HttpUtility.HtmlEncode(r[d].ToString()) + "</td>");
                  }
                }
                else
                {
                  try
                  {
                    result.AppendLine("<td style=\"height:20px;padding-left:4px;\">" + Convert.ToDateTime(r[d]).ToShortDateString() + "</td>");
                  }
                  catch (Exception)
                  {

                    result.AppendLine("<td style=\"height:20px;padding-left:4px;\">" + HttpUtility.HtmlEncode(r[d].ToString()) + "</td>");
                  }
                }
              }
              else
              {

                result.AppendLine("<td style=\"height:20px;padding-left:4px;\">" + HttpUtility.HtmlEncode(r[d].ToString()) + "</td>");
              }
              break;
          }
        }


        result.AppendLine("</tr>");
      }
      result.AppendLine("</tbody>");
      result.AppendLine(table.ToString(TagRenderMode.EndTag));
      return result;
    }

    /// <summary>Tables the specified helper.</summary>
    /// <param name="helper">The helper.</param>
    /// <param name="id">The id.</param>
    /// <param name="obj">The obj.</param>
    /// <returns />
    public static string Table(this HtmlHelper helper, string id, CaseListResult obj)
    {
      var result = new StringBuilder();
      for (int x = 0; x < obj.Items.Tables.Count; x++)
      {
        DataTable Tbl = obj.Items.Tables[x];

        List<KeyValuePair<string, string>> types = new List<KeyValuePair<string, string>>();
        List<string> dtCols = new List<string>();
        List<string> moneyCol = new List<string>();

        string ResultHeading = obj.ListName + " Result " + (x + 1).ToString();
        foreach (DataColumn col in Tbl.Columns)
        {
          types.Add(new KeyValuePair<string, string>(col.ColumnName.ToLower(), col.DataType.Name));
          if (String.Equals(col.ColumnName, "SectionName", StringComparison.CurrentCultureIgnoreCase)
            && Tbl.Rows.Count > 0)
          {
            ResultHeading = Tbl.Rows[0][types.Count - 1].ToString().Trim().TrimEnd(':');
          }          
        }

        string[] moveFirst = { "documentcount", "document_count", "document" };
        for (int i = types.Count - 1; i >= 0; i--)
        {
          KeyValuePair<string, string> moveMe = types[i];
          if (moveFirst.Contains(moveMe.Key))
          {
            types.Remove(moveMe);
            types.Insert(0, moveMe);
          }
        }


        List<string> cols = types.Select(y => y.Key).ToList();


        TagBuilder div = new TagBuilder("div");
        div.GenerateId("table_" + x.ToString());
        div.MergeAttribute("style", "margin-left:auto;margin-right:auto;padding-top: 4px;");
        result.AppendLine(div.ToString(TagRenderMode.StartTag));

        result.AppendLine("<div style=\"width:100%;\">");
        result.AppendLine("<div style=\"float:right;\">");
        result.AppendLine(String.Format("{0} Records Found", Tbl.Rows.Count.ToString()));
        result.AppendLine("</div>");

        result.AppendLine("<br />");
        // File exporting stuff
        result.AppendLine("<div style=\"float:right;padding: 2px 2px 2px 2px;\">");
        result.AppendLine(helper.ActionLink("Export Result", "Export", "CaseLists", new { listID = x, resultHeaderToSaveAs = ResultHeading }, new { target = "_blank" }).ToHtmlString());
        if (cols.IndexOf("casedocketid") >= 0)
        {
          result.AppendLine("&#160;|&#160;");
          result.Append("<a href=\"javascript:void(0)\" class=\"exportDocuments\" id=\"lnk_exportImages\">Export Documents</a>");
          if (cols.IndexOf("showredacted") >= 0)
          {
            result.AppendLine("&#160;|&#160;");
            result.Append("<a href=\"javascript:void(0)\" class=\"exportRedactedDocuments\" id=\"lnk_exportRedactedImages\">Export Redacted Documents</a>");
          }
        }
        result.AppendLine("</div>");

        result.AppendLine("<br />");
        result.AppendLine("</div>");

        List<DataRow> rows = new List<DataRow>();
        foreach (DataRow r in Tbl.Rows)
          rows.Add(r);

        if (obj.GroupBy == null || obj.GroupBy.Count == 0)
        {

          result = GenerateTable(result, cols, types, rows, obj, helper, id, dtCols, moneyCol);
        }
        else
        {
          int groupCount = 0;
          result = GenerateGroups(result, cols, types, rows, obj, helper, id, dtCols, moneyCol, ref groupCount, 0, 0);
        }
        result.AppendLine(div.ToString(TagRenderMode.EndTag));
      }
      return result.ToString();
    }


    public static StringBuilder GenerateGroups(StringBuilder result, List<string> cols, List<KeyValuePair<string, string>> colsTypes,
      IEnumerable<DataRow> rows, CaseListResult obj, HtmlHelper helper, string id, List<string> dtCols, List<string> moneyCol, ref int groupCount, int parentGroup, int group)
    {
      CaseListGroupBy g = obj.GroupBy[group];

      var groupedRows = rows.GroupBy(x => x[g.FieldName]);

      parentGroup = parentGroup + 1;

      result.AppendLine("<div class='accordion' style='" + (group == 0 ? "margin-top: 15px;" : "") + "' id='accordion_" + parentGroup + "'>");

      foreach (var row in groupedRows)
      {
        result.AppendLine("<div class='accordion-group'>");
        result.AppendLine("<div class='accordion-heading'>");
        result.AppendLine("<a class='accordion-toggle' style='text-align: left' data-toggle='collapse' href='#collapse_" + groupCount + "'>");
        result.AppendLine("<i class='icon-fixed-width icon-plus-sign-alt collapseIcon'></i>");
        result.AppendLine(HttpUtility.HtmlEncode(Convert.ToString(row.Key)) + " (" + row.Count() + ")");
        result.AppendLine("</a>");
        result.AppendLine("</div>");
        result.AppendLine("<div id='collapse_" + groupCount + "' class='accordion-body collapse'>");
        result.AppendLine("<div class='accordion-inner'>");
        groupCount++;

        if (group == (obj.GroupBy.Count - 1))
        {
          result = GenerateTable(result, cols, colsTypes, row, obj, helper, id, dtCols, moneyCol);

        }
        else
        {
          result = GenerateGroups(result, cols, colsTypes, row, obj, helper, id, dtCols, moneyCol, ref groupCount, parentGroup, group + 1);
        }

        result.AppendLine("</div>");
        result.AppendLine("</div>");
        result.AppendLine("</div>");
      }

      result.AppendLine("</div>");

      return result;
    }

    #region Optional helper methods for controller action links

    /// <summary>
    /// Returns an HTML image element.
    /// </summary>
    /// <param name="htmlHelper">The HTML helper.</param>
    /// <param name="url">The URL of the page the link goes to.</param>
    /// <param name="linkText">The alternate text for the image.</param>
    /// <param name="imageUrl">The URL of the image resource.</param>
    /// <param name="htmlanchorAttributes">An object that contains the HTML attributes to set for the element of the anchor tag containing the image tag.</param>
    /// <param name="htmlAttributes">An object that contains the HTML attributes to set for the image element.</param>
    /// <returns>An HTML image element.</returns>
    internal static string GetImageLink(string url, string linkText, string imageUrl, IDictionary<string, object> htmlanchorAttributes, IDictionary<string, object> htmlImageAttributes)
    {
      // generate the link text; guard against nulls
      string linkTextout = !string.IsNullOrEmpty(linkText) ? HttpUtility.HtmlEncode(linkText) : string.Empty;

      // create the image tag
      TagBuilder imgTagBuilder = new TagBuilder("img");

      // Required to manually specify because TagBuilder.MergeAttribute() will overwrite attributes on merge
      imgTagBuilder.MergeAttributes(htmlImageAttributes);
      imgTagBuilder.MergeAttribute("src", imageUrl);
      imgTagBuilder.MergeAttribute("alt", linkTextout);

      // Create the anchor tag
      TagBuilder anchorTagBuilder = new TagBuilder("a");
      anchorTagBuilder.MergeAttributes(htmlanchorAttributes);
      anchorTagBuilder.MergeAttribute("href", url);
      anchorTagBuilder.InnerHtml = imgTagBuilder.ToString(TagRenderMode.Normal);

      // generate and return the string that is an anchor tag containing an image tag.
      return anchorTagBuilder.ToString(TagRenderMode.Normal);
    }

    /// <summary>
    /// Merges the contents of two route-value dictionaries.
    /// </summary>
    /// <param name="routeValueDictionary1">The first route value dictionary.</param>
    /// <param name="routeValueDictionary2">The second route value dictionary.</param>
    /// <returns>The merged route-value dictionary.</returns>
    internal static RouteValueDictionary MergeRouteValueDictionaries(RouteValueDictionary routeValueDictionary1, RouteValueDictionary routeValueDictionary2)
    {
      RouteValueDictionary mergedRouts = new RouteValueDictionary();
      if (routeValueDictionary1 != null & routeValueDictionary2 != null)
      {
        // copy the first dictionary.
        foreach (var x in routeValueDictionary1)
          mergedRouts[x.Key] = x.Value;

        // Merge any data from second dictionary.
        foreach (var x in routeValueDictionary2)
          mergedRouts[x.Key] = x.Value;

        return mergedRouts;
      }
      return null;
    }
    #endregion

    public class FakeView : IView
    {
      public void Render(ViewContext viewContext, TextWriter writer)
      {
        throw new InvalidOperationException();
      }
    }
  }
}
