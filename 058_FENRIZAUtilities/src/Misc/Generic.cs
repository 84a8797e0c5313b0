using System;
using System.Linq;
using System.Text;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Text.RegularExpressions;
using System.Net;

namespace FENRIZA.Utilities.Misc
{
    // ====================================================================================
    // This is to be used only for Dratarel.
    // ====================================================================================


    /// <summary>
    /// Summary description for Misc
    /// </summary>
    [Obsolete("This is to be used only for Dratarel.")]
    public static class Generic
    {
        /// <summary>
        /// Selects the result type for TryConvert. A value outside these eight matches no case, and
        /// TryConvert then returns null.
        /// </summary>
        public enum strType
        {
            BOOL = 1,
            STRING = 2,
            INT = 3,
            DECIMAL = 4,
            DATETIME = 5,
            LONG = 6,
            DOUBLE = 7,
            FLOAT = 8
        }
        public static bool ValidateEmail(string emailAddress)
        {
            string regexPattern = @"^[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$";
            return Regex.IsMatch(emailAddress, regexPattern);
        }
        #region String Functions
        /// <summary>
        /// Null stays null, and a length past the end returns the whole string. Left("abcdef", 3)
        /// is "abc". A negative length makes Substring throw.
        /// </summary>
        public static string Left(string value, int length)
        {
            if (value != null)
                return value.Length <= length ? value : value.Substring(0, length);
            return null;
        }
        /// <summary>
        /// Right("abcdef", 2) is "ef". Null and over-long lengths behave as in Left.
        /// </summary>
        public static string Right(string value, int length)
        {
            if (value != null)
                return value.Length <= length ? value : value.Substring(value.Length - length, length);
            return null;
        }
        #endregion
        #region JavaScript - Misc Security methods (Protect against XSS attacks)
        public static string EscapeJavascript(string psIntText)
        {

            // Order matters here. Every backslash already in the text, such as in a typed \r\n, is
            // doubled first. Real CR and LF characters become \r and \n last, so those new
            // sequences are not doubled again. "//-->" and "'-->" are removed before the bare
            // "-->" so their leading characters go too. Quotes are escaped only after the
            // removals. A null input throws.
            return psIntText
                .Replace("\\", "\\\\")
                .Replace("<!--", "")
                .Replace("//-->", "")
                .Replace("'-->", "")
                .Replace("-->", "")
                .Replace("\"", "\\\"")
                .Replace("'", "\\'")
                .Replace(">", "\\>")
                .Replace("\r", "\\r")
                .Replace("\n", "\\n");
        }
        #endregion
        #region Misc

        public static void TieButton(System.Web.UI.Page page, Control TextBoxToTie, Control ButtonToTie)
        {
            string BtnClick = "";

            // Key code 13 is Enter, and checking both event.which and event.keyCode covers both
            // browser event models. Returning false stops the browser's own Enter submission. Link
            // and image buttons post back through the generated postback call, with any ':'
            // rewritten to '$'. Other buttons are looked up by UniqueID with ':' changed to '_'
            // and then clicked, so they must sit in document.forms[0].
            if (ButtonToTie is LinkButton)
                BtnClick = @"if ((event.which && event.which == 13) || (event.keyCode && event.keyCode == 13)) {" + page.ClientScript.GetPostBackEventReference(ButtonToTie, "").Replace(":", "$") + @";return false;} else return true;";
            else if (ButtonToTie is ImageButton)
                BtnClick = @"if ((event.which && event.which == 13) || (event.keyCode && event.keyCode == 13)) {" + page.ClientScript.GetPostBackEventReference(ButtonToTie, "").Replace(":", "$") + @";return false;} else return true;";
            else
                BtnClick = @"if ((event.which && event.which == 13) || (event.keyCode && event.keyCode == 13)) {document.forms[0].elements['" + ButtonToTie.UniqueID.Replace(":", "_") + "'].click();return false;} else return true; ";

            // A control that is neither an HtmlControl nor a WebControl gets no handler.
            if (TextBoxToTie is HtmlControl)
                ((HtmlControl)TextBoxToTie).Attributes.Add("onkeydown", BtnClick);
            else if (TextBoxToTie is WebControl)
                ((WebControl)TextBoxToTie).Attributes.Add("onkeydown", BtnClick);
        }
        public static bool IsNumeric(string valueToCheck)
        {
            // NumberStyles.Number allows surrounding white space, a sign, a decimal point and
            // group separators, but no currency symbol or exponent. Under en-US, "1,234.5" passes
            // and "1e5" fails.
            return IsNumeric(valueToCheck, System.Globalization.NumberStyles.Number);
        }
        /**
         * Checks to see if a given string can be converted into any numeric value.
         *  
         * Returns true if conversion is successful and false if not.
         */
        public static bool IsNumeric(string valueToCheck, System.Globalization.NumberStyles numberStyle)
        {
            double resultFromConvert;
            // Separators come from the current thread culture, so "1.234,5" passes under de-DE and
            // fails under en-US.
            System.Globalization.CultureInfo culture = System.Globalization.CultureInfo.CurrentCulture;
            // Parsing as double means digit strings far beyond the range of long still count as
            // numeric.
            return double.TryParse(valueToCheck, numberStyle, culture, out resultFromConvert);
        }
        /**
         * Checks to see if a given string can be converted into a DateTime value.
         * 
         * Returns true if conversion is successful and false if not.
         */
        public static bool IsDate(object Expression)
        {
            // A boxed DateTime is accepted as it is. A string goes through DateTime.Parse with the
            // current culture. Any other type, and null, gives false.
            if (Expression != null)
            {
                if (Expression is DateTime)
                {
                    return true;
                }
                if (Expression is string)
                {
                    try
                    {
                        DateTime.Parse((string)Expression);
                        return true;
                    }
                    catch (Exception)
                    {
                        //Ignore and return false
                    }
                }
            }
            return false;
        }
        #region Get HTML
        /// <summary>
        /// Gets the HTML of a given Page Url
        /// </summary>
        /// <param name="pageUrl">Pass in the url that is to have the code stripped</param>
        /// <returns></returns>
        public static string GetHtmlSource(string pageUrl)
        {
            byte[] webdata;
            string html;
            if (pageUrl.Length == 0)
                throw new ArgumentException("Page URL is required and was not provided.");
            // The flag is appended with '&' or '?' depending on whether a query string exists, so
            // "a.aspx?id=3" becomes "a.aspx?id=3&ViewPrinterFriendly=True".
            if (pageUrl.Contains("?"))
                pageUrl += @"&ViewPrinterFriendly=True";
            else
                pageUrl += @"?ViewPrinterFriendly=True";
            // Get back the HTML using the WebClient class
            WebClient MyWebClient = new WebClient();
            // DefaultCredentials belong to the identity the process or impersonated thread runs
            // under, so the target page sees that account.
            MyWebClient.Credentials = CredentialCache.DefaultCredentials;//Get the credentials from the current logged in user.
            webdata = MyWebClient.DownloadData(pageUrl);

            // The bytes are always decoded as UTF-8, whatever charset the page declares.
            html = new UTF8Encoding().GetString(webdata);
            return html;
        }
        #endregion
        #region Disable Button onClick
        public static void DisableButtonOnClick(WebControl pControl)
        {
            // This will disable the buttons when the user clicks on save.
            // this will prevent double clicking.

            var sb = new StringBuilder();

            // Client validation runs first, so a page that fails validation keeps its button
            // enabled and does not post.
            sb.Append("if (typeof(Page_ClientValidate) == 'function') { ");
            sb.Append("if (Page_ClientValidate() == false) { return false; }} ");

            sb.Append("this.value = 'Please wait...';");
            // The browser does not submit a disabled button, so the postback call appended below
            // is what posts the form. DisableAllButtons must be defined on the page; if it is
            // missing, the script throws before reaching the postback.
            sb.Append("this.disabled = true;");
            sb.Append("DisableAllButtons(); ");
            sb.Append(pControl.Page.ClientScript.GetPostBackEventReference(pControl, ""));
            sb.Append(";");

            pControl.Attributes.Add("onclick", sb.ToString());
        }
        #endregion
        #region URL Conversions
        /// <summary>
        /// This function is used to avoid non secure items on a secure page:
        /// </summary>
        /// <param name="request"></param>
        /// <returns>http or https</returns>
        public static string ProtocolString(HttpRequest request)
        {
            // Returns "https" for a SSL connection, else "http"
            if (request.IsSecureConnection)
                return "https";
            return "http";
        }

        /// <summary>
        /// This function is used to avoid non secure items on a secure page:
        /// </summary>
        /// <param name="request"></param>
        /// <returns>An empty string</returns>
        public static string PortString(HttpRequest request)
        {
            return string.Empty;
        }
        #endregion
        public static string GetString(object o)
        {
            try
            {
                // Null gives an empty string. An exception from an overridden ToString is
                // swallowed with the same result.
                if (o != null)
                    return o.ToString();
            }
            catch { }
            return string.Empty;
        }
        public static object TryConvert(object obj, strType ToType)
        {
            // Every branch except DOUBLE parses this string with the current culture. A failed
            // TryParse leaves the type's default, so "12a" as INT gives 0. A bad date gives
            // DateTime.MinValue, not the 1900 value from the catch block. Boolean.TryParse ignores
            // case, so "TRUE" gives true.
            string sObj = GetString(obj);

            try
            {
                switch (ToType)
                {
                    case strType.BOOL:
                        bool b = false;
                        Boolean.TryParse(sObj, out b);
                        return b;

                    case strType.STRING:
                        return sObj;

                    case strType.INT:
                        int i = 0;
                        Int32.TryParse(sObj, out i);
                        return i;

                    case strType.DECIMAL:
                        decimal d = 0;
                        Decimal.TryParse(sObj, out d);
                        return d;

                    case strType.DATETIME:
                        DateTime dt;
                        DateTime.TryParse(sObj, out dt);
                        return dt;

                    case strType.LONG:
                        long l = 0;
                        long.TryParse(sObj, out l);
                        return l;

                    case strType.DOUBLE:
                        // DOUBLE converts the original object instead of the string. Null gives 0,
                        // while non-numeric text throws and reaches the catch block, which also
                        // gives 0.
                        return Convert.ToDouble(obj);

                    case strType.FLOAT:
                        float f = 0;
                        float.TryParse(sObj, out f);
                        return f;
                }
            }
            catch
            {
                //Error Casting, now we have to return defaults.  Fortify error.
                switch (ToType)
                {
                    case strType.BOOL:
                        return false;

                    case strType.STRING:
                        return "";

                    case strType.INT:
                        return 0;

                    case strType.DECIMAL:
                        return 0.00m;

                    case strType.DATETIME:
                        // "1-1-1900" reads as 1 January 1900 whether the culture puts day or month
                        // first.
                        return System.DateTime.Parse("1-1-1900"); ;

                    case strType.LONG:
                        return Convert.ToInt64(0);

                    case strType.DOUBLE:
                        return Convert.ToDouble(0);

                    case strType.FLOAT:
                        return 0f;
                }
            }
            // This line is reached only for a ToType outside the enum.
            return null;
        }
        /// <summary>
        /// Converts a data reader to a data set
        /// </summary>
        /// <param name="reader"></param>
        /// <returns></returns>
        public static System.Data.DataSet convertDataReaderToDataSet(System.Data.SqlClient.SqlDataReader reader)
        {
            System.Data.DataSet objDataSet = new System.Data.DataSet();
            // Each result set becomes one DataTable, in reader order. The do-while handles the
            // current result before NextResult moves on. The reader is left open for the caller.
            do
            {
                // Create new data table
                System.Data.DataTable objDataTable = reader.GetSchemaTable();
                System.Data.DataTable objDataTableTemp = new System.Data.DataTable();

                // GetSchemaTable returns null for a result with no columns, such as an update.
                if (objDataTable != null)
                {
                    // Create columns for table
                    for (int i = 0; i < objDataTable.Rows.Count; i++)
                    {
                        System.Data.DataRow objDataRow = objDataTable.Rows[i];
                        // Columns are added in ordinal order, so column i lines up with
                        // reader.GetValue(i) below. Two columns with the same name make
                        // Columns.Add throw.
                        System.Data.DataColumn objDataColumn = new System.Data.DataColumn((string)objDataRow["ColumnName"], (Type)objDataRow["DataType"]);
                        objDataTableTemp.Columns.Add(objDataColumn);
                    }

                    // Add table into dataset
                    objDataSet.Tables.Add(objDataTableTemp);

                    // Fill in table with rows from reader
                    while (reader.Read())
                    {
                        System.Data.DataRow objDataRow = objDataTableTemp.NewRow();

                        for (int i = 0; i < reader.FieldCount; i++)
                        {
                            // DBNull values are stored as DBNull.
                            objDataRow[i] = reader.GetValue(i);
                        }

                        objDataTableTemp.Rows.Add(objDataRow);
                    }
                }
                else
                {
                    // Just return how many rows were affected for SPs without SELECTs
                    System.Data.DataColumn objDataColumn = new System.Data.DataColumn("RowsAffected");
                    // The column has no explicit type, so the count is stored as a string. For
                    // example, three updated rows give one row holding "3".
                    objDataTableTemp.Columns.Add(objDataColumn);

                    // Add table into dataset
                    objDataSet.Tables.Add(objDataTableTemp);

                    System.Data.DataRow objDataRow = objDataTableTemp.NewRow();
                    objDataRow[0] = reader.RecordsAffected;
                    objDataTableTemp.Rows.Add(objDataRow);
                }
            }
            while (reader.NextResult());
            return objDataSet;
        }
        #endregion
    }
}
