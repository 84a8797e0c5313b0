/*
 * Logs exceptions and messages through settings held in static properties, so every caller in the
 * process shares them and a change affects all later calls. Every LogException overload, and
 * LogMessage, passes its arguments to the three-argument LogException. That method builds the
 * message, adds request details when an HttpContext is present, and inserts a row into tblErrorLog
 * when a connection string is set. It catches every failure, so logging never throws to the
 * caller. EmailErrorMessage sends a plain-text mail through the configured SMTP settings, and
 * ShouldSend compares a severity against a threshold.
 */
using System;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Web;
//using Oasis.LegalXml.CourtFiling.v40.CourtFilingService;

namespace FENRIZA.Utilities.Log
{
    [Obsolete("This is to be used only for Dratarel.")]
    public class ErrorLogging
    {
        /// <summary>
        /// The lowest severity that ShouldSend accepts when this value is passed as its threshold.
        /// It defaults to Warning.
        /// </summary>
        static TraceEventType _MinEmailLevel = TraceEventType.Warning;
        public static TraceEventType MinEmailLevel
        {
            set { _MinEmailLevel = value; }
            get { return _MinEmailLevel; }
        }
        static string _SmtpServerAddress = "127.0.0.1";
        /// <summary>
        /// Set the IP For the SmtpServer you wish to use.
        /// </summary>
        public static string SmtpServerAddress
        {
            set { _SmtpServerAddress = value; }
            get { return _SmtpServerAddress; }
        }
        static int _SmtpPort = 25;
        /// <summary>
        /// Set the port For the SmtpServer you wish to use.
        /// </summary>
        public static int SmtpPort
        {
            set { _SmtpPort = value; }
            get { return _SmtpPort; }
        }
        static string _ToEmail = "errors@company.example";
        /// <summary>
        /// Set the email To: 
        /// </summary>
        public static string ToEmail
        {
            set { _ToEmail = value; }
            get { return _ToEmail; }
        }
        static string _FromName = "From Name Unset";
        /// <summary>
        /// Set the Email FromName property.
        /// </summary>
        public static string FromName
        {
            set { _FromName = value; }
            get { return _FromName; }
        }


        /// <summary>
        /// While this is empty, the database insert is skipped.
        /// </summary>
        static string _ConnectionString = "";
        /// <summary>
        /// Set the Conenction string so Logging can occur in the DB.
        /// </summary>
        public static string ConnectionString
        {
            set { _ConnectionString = value; }
            get { return _ConnectionString; }
        }

        /// <summary>
        /// When this is null, the executing assembly is used for the ErrorSource column.
        /// </summary>
        static Assembly _CallingAssembly = null;
        /// <summary>
        /// Tell the Error Logger information about the calling assembly....
        /// </summary>
        public static Assembly CallingAssembly
        {
            set { _CallingAssembly = value; }
            get { return _CallingAssembly; }
        }

       

        public static void LogException(Exception pEx, string psAdditionalInfo)
        {
            LogException(pEx, psAdditionalInfo, TraceEventType.Error);
        }
        public static void LogException(Exception pEx)
        {
            LogException(pEx, "", TraceEventType.Error);
        }
        public static void LogException(string psString)
        {
            LogException((Exception)null, psString, TraceEventType.Error);
        }
        public static void LogException(Exception pEx, TraceEventType pErrorType)
        {
            LogException(pEx, "", pErrorType);
        }
        /// <summary>
        /// Uses the same path as LogException(string, TraceEventType). A message with no exception
        /// is logged only when its text is not blank.
        /// </summary>
        public static void LogMessage(string psString, TraceEventType pErrorType)
        {
            LogException((Exception)null, psString, pErrorType);
        }
        public static void LogException(string psString, TraceEventType pErrorType)
        {
            LogException((Exception)null, psString,pErrorType);
        }
        /// <summary>
        /// Any failure inside this method is caught and ignored, including a failed database
        /// insert, and nothing is reported to the caller.
        /// </summary>
        public static void LogException(Exception pEx, string psAdditionalInfo,TraceEventType pErrorType)
        {
            //save the request variables in the dictionary as well....
            StringBuilder sb = new StringBuilder();
            
            int n;

            string sUrlRequest = "N/A";
            string sExceptionMessage = "";

            string sShortMessage = "General Infomration";

            // With an exception, the full ToString text and the short Message are used. Without
            // one, the additional info serves as both.
            if (pEx != null)
            {
                sExceptionMessage = pEx.ToString();
                sShortMessage = pEx.Message;
            }
            else
            {
                
                sExceptionMessage = psAdditionalInfo;
                sShortMessage = (psAdditionalInfo ?? "").Trim();
                // A call with no exception and only whitespace or null info returns here, and no
                // row is written.
                if (sShortMessage == "")
                {
                    return; // dont log anything.
                }
            }

            try
            {
                // Additional info is appended only when it is not blank.
                if (!string.IsNullOrWhiteSpace(psAdditionalInfo))
                {
                    sb.Append("Additional Info: \n");

                    sb.Append(psAdditionalInfo );

                    sb.Append("\n");
                }
                try
                {
                    // Outside a web request this step is skipped, and the URL stays "N/A". The
                    // server variables gathered here go only into the mail body text.
                    if (HttpContext.Current != null)
                    {
                        sUrlRequest = HttpContext.Current.Request.Url.ToString();

                        sb.Append("Server Variables: \n");
                        for (n = 0; n < HttpContext.Current.Request.ServerVariables.Count; n++)
                        {
                            sb.Append(HttpContext.Current.Request.ServerVariables.Keys[n].ToString());
                            sb.Append(": ");
                            sb.Append(HttpContext.Current.Request.ServerVariables[n].ToString());
                            sb.Append("\n");                        
                        }
                    }
                }
                catch { }

                //I needed a try/catch around this process to cover my cases when errors were possibly being thrown due to connection strings issues...
                SqlConnection conn = null;
                try
                {
                    if (ConnectionString != "")
                    {
                        conn = new SqlConnection(ConnectionString);
                        conn.Open();
                        SqlCommand comm = conn.CreateCommand();
                        comm.CommandText = "INSERT INTO tblErrorLog (ErrorType, ErrorText, ErrorSource, ErrorRequest, CreateByUserID, CreateDate) " +
                            "VALUES(@ErrorType, @ErrorText, @ErrorSource, @ErrorRequest, @CreateByUserID, getdate())";

                       
                        // The severity is stored as its enum name, for example "Error".
                        comm.Parameters.Add(new SqlParameter("@ErrorType",
                            System.Enum.GetName(pErrorType.GetType(), pErrorType)));
                        if (pEx != null)
                        {
                            // The additional info follows the exception text after a CRLF, even
                            // when that info is empty.
                            comm.Parameters.Add(new SqlParameter("@ErrorText", pEx.ToString() + "\r\n" + psAdditionalInfo));

                        }
                        else
                        {
                            comm.Parameters.Add(new SqlParameter("@ErrorText",  sShortMessage != "" ? sShortMessage : "N/A" ));

                        }
                        Assembly a = CallingAssembly;
                        if (a == null)
                            a = Assembly.GetExecutingAssembly();

                        comm.Parameters.Add(new SqlParameter("@ErrorSource",
                            a.GetName()?.ToString() + a.GetName().Version.ToString().Substring(0, a.GetName().Version.ToString().LastIndexOf("."))));
                        comm.Parameters.Add(new SqlParameter("@ErrorRequest", sUrlRequest));
                        // The user ID is always stored as 1.
                        comm.Parameters.Add(new SqlParameter("@CreateByUserID", 1));
                        comm.ExecuteNonQuery();
                        comm.Dispose();
                        conn.Close();
                        conn.Dispose();

                    }
                }
                catch (Exception)
                {
                    //do nothing....just don't want to throw this exception....
                }
                // Closes the connection when Open or the insert threw before the close inside the
                // try block ran.
                try
                {
                    if (conn != null)
                    {
                        conn.Close();
                        conn.Dispose();
                    }
                }
                catch { }
                //kill the mail for a while.
                try
                {
                    if ( false && SmtpServerAddress != "" && ShouldSend(pErrorType, MinEmailLevel))
                    {
                        StringBuilder sbEmail = new StringBuilder();
                        sbEmail.Append("Source Url: " );
                        sbEmail.Append(sUrlRequest);
                        sbEmail.Append("\nError Message: ");
                        sbEmail.Append(sExceptionMessage);
                        sbEmail.Append("\n\n");
                        sbEmail.Append(sb.ToString());
                        EmailErrorMessage(System.Enum.GetName(pErrorType.GetType(), pErrorType) + ": " + sShortMessage.ToString() , sbEmail.ToString());
                    }
                }
                catch
                {
                     //do nothing....just don't want to throw this exception....
                }
            }
            catch
            {
                //do nothing....just don't want to throw this exception....
            }
        }
        /// <summary>
        /// Returns false when building or sending the mail throws, and true otherwise. The
        /// recipient comes from ToEmail and the sender name from FromName.
        /// </summary>
        public static bool EmailErrorMessage(string psSubject, string psBody)
        {
            try
            {
                FENRIZA.Utilities.Misc.SendEmail oEmail = new FENRIZA.Utilities.Misc.SendEmail();
                System.Net.Mail.MailAddressCollection oAddress = new System.Net.Mail.MailAddressCollection();
                oAddress.Add(new System.Net.Mail.MailAddress(ToEmail, "DratarelErrors"));
                oEmail.EmailSubject = psSubject;
                oEmail.EmailTo = oAddress;
                oEmail.EmailFrom = new System.Net.Mail.MailAddress("support@company.example", FromName );
                oEmail.EmailSmtpServer = SmtpServerAddress;
                oEmail.EmailSmtpPort = SmtpPort;
                oEmail.EmailBodyIsHtml = false;
                oEmail.EmailBody = psBody;
                FENRIZA.Shared.cEmailTslProperties oTsl = new FENRIZA.Shared.cEmailTslProperties(false,"", false, false);
                oEmail.Send_NoRetry(oTsl);
            }
            catch
            {
                return false;
            }
            return true;
        }


        /// <summary>
        /// Returns true when pErrorType is at or above the threshold, with the order Warning, then
        /// Error, then Critical. An Information threshold accepts any type, and any other threshold
        /// value returns false. For example, ShouldSend(Error, Warning) is true, and
        /// ShouldSend(Warning, Error) is false.
        /// </summary>
        public static bool ShouldSend(TraceEventType pErrorType, TraceEventType pErrorTypeToCompare )
        {
            bool bReturn = false;
            if (pErrorTypeToCompare == TraceEventType.Information)
            {
                bReturn = true;// any error should send out the email.
            }
            if (pErrorTypeToCompare == TraceEventType.Warning)
            {
                bReturn = (pErrorType == TraceEventType.Warning ||
                    pErrorType == TraceEventType.Error || pErrorType == TraceEventType.Critical);
            }
            if (pErrorTypeToCompare == TraceEventType.Error)
            {
                bReturn = (pErrorType == TraceEventType.Error || pErrorType == TraceEventType.Critical);

            }
            if (pErrorTypeToCompare == TraceEventType.Critical)
            {
                bReturn = (pErrorType  == TraceEventType.Critical);
            }
            return bReturn;
        }

    }
}
