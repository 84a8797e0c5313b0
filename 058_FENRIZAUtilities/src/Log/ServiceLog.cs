/*
 * Records one service action as a row in tblServiceLog, sent through the inherited NewSqlCommand.
 * CreateEntry inserts the row with the caller's action details plus host facts read on demand
 * (entry assembly version and path, machine name, OS version, first IP address) and stores the
 * returned identity in ServiceLogID. CloseEntry then sets the result, info and error text and
 * updates that same row by ServiceLogID. CloseEntry therefore expects CreateEntry to have run
 * first on the same instance.
 */
using System;
using System.Data.SqlClient;
using System.Net;
using FENRIZA.Utilities.Database;
using System.Net.Mail;
using System.Data.Common;
using System.ServiceModel;
using System.Web;
using System.Reflection;
using System.IO;

namespace FENRIZA.Utilities.Log
{
    // Writes service action entries to the service log table
    public class ServiceLog : DataModuleCore
    {
        /// <summary>
        /// Both dates are set when the object is built, not when CreateEntry runs, so the inserted
        /// CreateDate can be earlier than the insert itself.
        /// </summary>
        public ServiceLog(string connectionString, string serviceName) 
            : base(connectionString)
        {
            CreateDate = DateTime.Now;
            ModifyDate = DateTime.Now;
            ServiceName = serviceName;
           
        }
        public int ServiceLogID { get; set; }
        private string ServiceName { get; set;}
        private string ServiceAction { get; set; } 
        public string ActionParameters { get; set; }
        public ActionResultType ActionResult { get; set; }
        /// <summary>
        /// Stored as the enum member's name text; a value with no defined name gives null.
        /// </summary>
        private string Result { get { return Enum.GetName(typeof(ActionResultType), ActionResult); } }
        public string Info { get; set; }
        public string ErrorInfo { get; set; }
       
        /// <summary>
        /// Assembly.GetEntryAssembly() can be null, for example when code runs under a host with no
        /// managed entry point; both properties then return an empty string.
        /// </summary>
        private string ServiceVersion { get { return Assembly.GetEntryAssembly() == null ? "" : Assembly.GetEntryAssembly().GetName().Version.ToString(); } }
        private string ServiceApplicationPath { get { return Assembly.GetEntryAssembly() == null ? "" : Assembly.GetEntryAssembly().Location; } }
        /// <summary>
        /// Tries the web request context first, then a WCF operation context, then the calling
        /// assembly's location; any exception is swallowed and an empty string is returned.
        /// </summary>
        public static string GetApplicationRootPath()
        {
            string appPath = string.Empty;

            try
            {
                if (HttpContext.Current != null)
                    appPath = HttpContext.Current.Server.MapPath("/");
                else if (OperationContext.Current != null)
                    appPath = System.Web.Hosting.HostingEnvironment.MapPath("/");
                else
                    appPath = Path.GetDirectoryName(Assembly.GetCallingAssembly().CodeBase.Replace("file:///", ""));
            }
            catch
            {
            }

            return appPath;
        }
        private string MachineName { get { return Environment.MachineName; } }
        private string OSVersion { get { return Environment.OSVersion.VersionString; } }
        /// <summary>
        /// Takes the first address the DNS lookup returns for this host, which may be IPv4 or IPv6.
        /// </summary>
        private string IPAddress { get { return Dns.GetHostEntry(Dns.GetHostName()).AddressList[0].ToString(); } }
 
        private string CreateByUserID { get; set; }
        private DateTime CreateDate { get; set; }
        private string ModifyByUserID { get; set; }
        private DateTime ModifyDate { get; set; }
  
        public void CreateEntry(string serviceAction, string actionParameters, string info)
        {
            ServiceAction = serviceAction;
            ActionParameters = actionParameters;
            Info = info;

            // Inserts the row and, in the same batch, selects @@IDENTITY so the new key comes back
            // as a scalar.
            string query = @"INSERT INTO tblServiceLog (ServiceName, ServiceAction, ActionParameters, ActionResult, Info, ErrorInfo, ServiceVersion, ServiceApplicationPath, MachineName, OSVersion, IPAddress, CreateByUserId, CreateDate, ModifyByUserId, ModifyDate) " +
                " values (@ServiceName, @ServiceAction, @ActionParameters, @ActionResult, @Info, @ErrorInfo, @ServiceVersion, @ServiceApplicationPath, @MachineName, @OSVersion, @IPAddress, @CreateByUserId, @CreateDate, @ModifyByUserId, @ModifyDate); SELECT WebLogId = @@IDENTITY;";

            using (var cmd = NewSqlCommand(query))
            {
                cmd.NewParameter.StringParameter("@ServiceName", this.ServiceName);
                cmd.NewParameter.StringParameter("@ServiceAction", this.ServiceAction);
                cmd.NewParameter.StringParameter("@ActionParameters", this.ActionParameters);
                cmd.NewParameter.StringParameter("@ActionResult", this.Result);
                cmd.NewParameter.StringParameter("@Info", this.Info);
                cmd.NewParameter.StringParameter("@ErrorInfo", this.ErrorInfo);
                cmd.NewParameter.StringParameter("@ServiceVersion", this.ServiceVersion);
                cmd.NewParameter.StringParameter("@ServiceApplicationPath", this.ServiceApplicationPath);
                cmd.NewParameter.StringParameter("@MachineName", this.MachineName);
                cmd.NewParameter.StringParameter("@OSVersion", this.OSVersion);
                cmd.NewParameter.StringParameter("@IPAddress", this.IPAddress);
                cmd.NewParameter.Int32Parameter("@CreateByUserId", 0);
                cmd.NewParameter.DateTimeParameter("@CreateDate", this.CreateDate);
                cmd.NewParameter.Int32Parameter("@ModifyByUserId", 0);
                cmd.NewParameter.DateTimeParameter("@ModifyDate", this.ModifyDate);
                // ServiceLogID is set only here; without it, CloseEntry would update the row with
                // ServiceLogID 0.
                ServiceLogID = cmd.ExecuteScalarInt();
                cmd.Connection.Close();

            }            
        }

        /// <summary>
        /// Overwrites ActionResult, Info and ErrorInfo on this instance, then writes them to the
        /// row made by CreateEntry.
        /// </summary>
        public void CloseEntry(ActionResultType actionResult, string info, string errorInfo)
        {
            ActionResult = actionResult;
            Info = info;
            ErrorInfo = errorInfo;

            UpdateLog(this);
        }

        private void UpdateLog(object obj)
        {
            var ref_this = (ServiceLog)obj;

            // Info is appended, not replaced, with no separator: "started" plus "done" becomes
            // "starteddone". ErrorInfo and ActionResult are overwritten.
            string query = "UPDATE tblServiceLog SET ActionResult = @Result, Info = ISNULL(Info, '') + @Info, ErrorInfo = @ErrorInfo, ModifyDate = @ModifyDate WHERE ServiceLogID = @ID";

            using (var cmd = NewSqlCommand(query))
            {
                cmd.NewParameter.StringParameter("@Result", this.Result);
                cmd.NewParameter.StringParameter("@Info", this.Info);
                cmd.NewParameter.StringParameter("@ErrorInfo", this.ErrorInfo);
                // Uses the current time rather than the ModifyDate property, which still holds the
                // construction time.
                cmd.NewParameter.DateTimeParameter("@ModifyDate", DateTime.Now);
                cmd.NewParameter.Int32Parameter("@ID", ServiceLogID);
                cmd.ExecuteNonQuery();
                cmd.Connection.Close();
            }

        }

    }
}
