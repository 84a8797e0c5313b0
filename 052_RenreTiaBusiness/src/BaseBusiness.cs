/*
 * Gives business-layer classes a connection and a service name, and builds one ServiceLog from
 * them the first time something is logged. WriteLog opens and closes a log entry in a single call.
 * StartLog only opens an entry, so CloseLog must follow it, because CloseLog expects the log to
 * exist already. Dispose releases the log only if one was ever created.
 */
using System;
using System.Data.Sql;
using FENRIZA.AppServices;
using FENRIZA.AppServices.Database;
using FENRIZA.AppServices.Logs;
using RenreTia.Core;

namespace RenreTia.Business
{
    /// <summary>
    /// This is the base class for the Business Layer and 
    /// contains Log Writing methods
    /// </summary>
    public class BaseBusiness: IDisposable
    {
        #region--------------------------------------Variable Declarations

        /// <summary>
        /// Stays null until the first WriteLog or StartLog call, which creates it and keeps it for
        /// later calls; Dispose releases it.
        /// </summary>
        private FENRIZA.AppServices.Logs.ServiceLog Log;
        public RenreTia.Core.ConnectionInfo Connection { get; set; }
        public String ServiceName { get; set; }

        #endregion

        #region-----------------------------------Constructors/Destructors

        public BaseBusiness(ConnectionInfo connection, String serviceName)
        {
            Connection = connection;
            ServiceName = serviceName;
        }

        /// <summary>
        /// Because this constructor is private, callers must use the two-argument constructor,
        /// which sets Connection and ServiceName.
        /// </summary>
        private BaseBusiness()
        {

        }
        #endregion

        #region-----------------------------------------LOG Functions

        /// <summary>
        /// Gets a new WebProxy object that uses default authentication
        /// </summary>
        internal System.Net.WebProxy GetWebProxy()
        {
            System.Net.WebProxy proxy = new System.Net.WebProxy();
            proxy.Credentials = System.Net.CredentialCache.DefaultCredentials;
            proxy.UseDefaultCredentials = true;

            return proxy;
        }


        internal void WriteLog(string action, string parameters, string info, ServiceLog.ActionResultType result)
        {
            // Connection must be set by the time this runs; if it is null, the first log call
            // throws here.
            if (this.Log == null)
                Log = new ServiceLog(Connection.ConnectionString, ServiceName);

            Log.CreateEntry(action, parameters, info);
            // Closes the entry straight away with empty info and error text, so only the text
            // passed to CreateEntry is recorded.
            Log.CloseEntry(result, "", "");
        }

        internal void StartLog(string action, string parameters, string info)
        {
            if (this.Log == null)
                Log = new ServiceLog(Connection.ConnectionString, ServiceName);

            Log.CreateEntry(action, parameters, info);
        }

        internal void CloseLog(ServiceLog.ActionResultType result, string info, string error)
        {
            // Does no null check, so calling this before any WriteLog or StartLog throws a
            // NullReferenceException.
            Log.CloseEntry(result, info, error);
        }
        #endregion

        #region IDisposable Members

        public void Dispose()
        {
            // Log keeps its reference after disposal, so logging again after Dispose reuses the
            // disposed object instead of creating a new one.
            if (this.Log != null)
                this.Log.Dispose();
        }
        #endregion
    }
}
