using System;
using System.Reflection;
using System.Net;

using FENRIZA.AppServices.Database;
using System.Web;
using System.ServiceModel;

namespace FENRIZA.AppServices.Logs
{
    /// <summary>
    /// Class for writing to the ServiceLog database table.
    /// </summary>
    public class ServiceLog : DataModuleCore
    {
        #region Constructors

        /// <summary>
        /// Creates a log writer for the given service.
        /// </summary>
        /// <param name="connectionString">The database connection string.</param>
        /// <param name="serviceName">The name of the service being logged.</param>
        public ServiceLog(string connectionString, string serviceName)
            : base(connectionString)
        {
            // Both dates are set here, so the insert records when the writer was constructed, not
            // when CreateEntry ran.
            this.CreateDate = DateTime.Now;
            this.ModifyDate = DateTime.Now;
            this.ServiceName = serviceName;
        }

        #endregion

        #region Properties

        /// <summary>
        /// Gets/sets the ServiceLogID
        /// </summary>
        public int ServiceLogID { get; set; }

        /// <summary>
        /// Gets/sets the ServiceName value.
        /// </summary>
        private string ServiceName { get; set; }

        /// <summary>
        /// Gets/sets the ServiceAction value.
        /// </summary>
        private string ServiceAction { get; set; }

        /// <summary>
        /// Gets/sets the ActionParameters value.
        /// </summary>
        public string ActionParameters { get; set; }

        /// <summary>
        /// Gets/sets the ActionResult value.
        /// </summary>
        public ActionResultType ActionResult { get; set; }

        /// <summary>
        /// Gets the Result value.
        /// </summary>
        private string Result
        {
            // The column stores the enum member name, so ERROR is written as "ERROR" rather than
            // 3. Renaming a member changes what lands in the table.
            get { return Enum.GetName(typeof(ActionResultType), this.ActionResult); }
        }

        /// <summary>
        /// Gets/sets the Info value.
        /// </summary>
        public string Info { get; set; }

        /// <summary>
        /// Gets/sets the ErrorInfo value.
        /// </summary>
        public string ErrorInfo { get; set; }

        /// <summary>
        /// Gets the ServiceVersion value.
        /// </summary>
        private string ServiceVersion
        {
            get
            {
                // GetEntryAssembly returns null when the process was started by unmanaged code, as
                // under IIS, so the version is logged as an empty string there.
                if (Assembly.GetEntryAssembly() == null) { return ""; }
                else { return Assembly.GetEntryAssembly().GetName().Version.ToString(); }
            }
        }

        /// <summary>
        /// Gets the ServiceApplicationPath value.
        /// </summary>
        private string ServiceApplicationPath
        {
            get 
            {
                // Same null case as ServiceVersion. Here the path is logged as empty.
                if (Assembly.GetEntryAssembly() == null)
                {
                    return "";
                }
                else
                { return Assembly.GetEntryAssembly().Location; }
            }
        }

        /// <summary>
        /// A tool for finding the applicaiton application path whether used as a console, windows or web application.
        /// </summary>
        /// <returns></returns>
        public static string GetApplicationRootPath()
        {
            string sPath = string.Empty;

            // Any failure is swallowed and an empty string is returned.
            try
            {
                // Checks run in order: web request context, then WCF operation context, then the
                // location of the assembly that called this method, which is not necessarily this
                // library.
                if (HttpContext.Current != null)
                {
                    sPath = HttpContext.Current.Server.MapPath("/");
                }
                else if (OperationContext.Current != null)
                {
                    // HostingEnvironment is used because a WCF call without ASP.NET compatibility
                    // has no HttpContext.
                    sPath = System.Web.Hosting.HostingEnvironment.MapPath("/"); 
                }
                else
                {
                    // Trim off the leading "file:///" from the code base,
                    // which would otherwise upset the GetDirectoryName method.
                    sPath = System.IO.Path.GetDirectoryName(Assembly.GetCallingAssembly().CodeBase.Replace("file:///", ""));
                }
            }
            catch
            { }

            return sPath;
        }

        /// <summary>
        /// Gets the MachineName value.
        /// </summary>
        private string MachineName
        {
            get { return Environment.MachineName; }
        }

        /// <summary>
        /// Gets the OSVersion value.
        /// </summary>
        private string OSVersion
        {
            get { return Environment.OSVersion.VersionString; }
        }

        /// <summary>
        /// Gets the IPAddress value.
        /// </summary>
        private string IPAddress
        {
            // Takes whichever address the resolver lists first, which may be IPv6 rather than
            // IPv4.
            get { return Dns.GetHostEntry(Dns.GetHostName()).AddressList[0].ToString(); }
        }

        /// <summary>
        /// Gets/sets the CreateByUserID value.
        /// </summary>
        private string CreateByUserID { get; set; }

        /// <summary>
        /// Gets/sets the CreateDate value.
        /// </summary>
        private DateTime CreateDate { get; set; }

        /// <summary>
        /// Gets/sets the ModifyByUserID value.
        /// </summary>
        private string ModifyByUserID { get; set; }

        /// <summary>
        /// Gets/sets the ModifyDate value.
        /// </summary>
        private DateTime ModifyDate { get; set; }

        #endregion

        #region Methods

        /// <summary>
        /// Create the log entry in the database.
        /// </summary>
        /// <param name="serviceAction"></param>
        /// <param name="actionParameters"></param>
        /// <param name="info"></param>
        public void CreateEntry(string serviceAction, string actionParameters, string info)
        {
            // These values stay on the instance. CloseEntry later sends its own Info and
            // ErrorInfo, which are appended to or replace these.
            this.ServiceAction = serviceAction;
            this.ActionParameters = actionParameters;
            this.Info = info;

            // Insert the record.
            const string q = @"INSERT INTO tblServiceLog 
                                    (ServiceName, ServiceAction, ActionParameters, ActionResult, Info, ErrorInfo, 
                                        ServiceVersion, ServiceApplicationPath, MachineName, OSVersion, IPAddress,
                                        CreateByUserId, CreateDate, ModifyByUserId, ModifyDate)
                                values 
                                    (@ServiceName, @ServiceAction, @ActionParameters, @ActionResult, @Info, @ErrorInfo,
                                        @ServiceVersion, @ServiceApplicationPath, @MachineName, @OSVersion, @IPAddress,
                                        @CreateByUserId, @CreateDate, @ModifyByUserId, @ModifyDate);
                            SELECT WebLogId = @@IDENTITY;"; // Get the identity scope after the insert command.

            using (DataCommand comm = this.NewSqlCommand(q))
            {
                comm.NewParameter.StringParameter("@ServiceName", this.ServiceName);
                comm.NewParameter.StringParameter("@ServiceAction", this.ServiceAction);
                comm.NewParameter.StringParameter("@ActionParameters", this.ActionParameters);
                comm.NewParameter.StringParameter("@ActionResult", this.Result);
                comm.NewParameter.StringParameter("@Info", this.Info);
                comm.NewParameter.StringParameter("@ErrorInfo", this.ErrorInfo);
                comm.NewParameter.StringParameter("@ServiceVersion", this.ServiceVersion);
                comm.NewParameter.StringParameter("@ServiceApplicationPath", this.ServiceApplicationPath);
                comm.NewParameter.StringParameter("@MachineName", this.MachineName);
                comm.NewParameter.StringParameter("@OSVersion", this.OSVersion);
                comm.NewParameter.StringParameter("@IPAddress", this.IPAddress);
                // Both user ids are always written as 0.
                comm.NewParameter.Int32Parameter("@CreateByUserId", 0);
                comm.NewParameter.DateTimeParameter("@CreateDate", this.CreateDate);
                comm.NewParameter.Int32Parameter("@ModifyByUserId", 0);
                comm.NewParameter.DateTimeParameter("@ModifyDate", this.ModifyDate);

                //execute and get the key
                this.ServiceLogID =  comm.ExecuteScalarInt();
                comm.Connection.Close();
            }
        }

        /// <summary>
        /// Update the log entry in the database.
        /// </summary>
        public void CloseEntry(ActionResultType actionResult, string info, string errorInfo)
        {
            // This relies on ServiceLogID having been set by CreateEntry. Without that call it is
            // still 0 unless a caller set it, and the update targets that ID.
            this.ActionResult = actionResult;
            this.Info = info;
            this.ErrorInfo = errorInfo;

            this.UpdateLog(this);
        }

        private void UpdateLog(object obj)
        {
            ServiceLog svcLog = (ServiceLog)obj;

            // Info is appended to the text already stored by CreateEntry, with a stored null
            // counted as empty, while ActionResult and ErrorInfo are overwritten. For example,
            // "start" followed by " done" leaves "start done".
            const string q = @"UPDATE tblServiceLog SET ActionResult = @Result, Info = ISNULL(Info, '') + @Info,  
                                ErrorInfo = @ErrorInfo, ModifyDate = @ModifyDate 
                                WHERE ServiceLogID = @ID";

            using (DataCommand comm = this.NewSqlCommand(q))
            {
                comm.NewParameter.StringParameter("@Result", this.Result);
                comm.NewParameter.StringParameter("@Info", this.Info);
                comm.NewParameter.StringParameter("@ErrorInfo", this.ErrorInfo);
                // ModifyDate is taken at update time, unlike the insert, which uses the value
                // fixed in the constructor.
                comm.NewParameter.DateTimeParameter("@ModifyDate", DateTime.Now);
                comm.NewParameter.Int32Parameter("@ID", this.ServiceLogID);
                comm.ExecuteNonQuery();
                comm.Connection.Close();
            }
        }

        #endregion

        /// <summary>
        /// SUCCESS is the default value (0), so an insert made before any result is assigned logs
        /// SUCCESS.
        /// </summary>
        public enum ActionResultType { SUCCESS, WARNING, INFORMATION, ERROR }
    }
}
