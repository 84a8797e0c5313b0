/*
 * Records service actions through one ServiceLog, which is created the first time StartLog or
 * WriteLog runs, using the connection string and service name given to the constructor. WriteLog
 * opens and closes an entry in one call. StartLog opens an entry that a later CloseLog closes with
 * its result, info and error.
 */
using System.Data.OleDb;
using System.Data.OracleClient;
using System.Data.SqlClient;
using System.Web;
//using Oasis.LegalXml.CourtFiling.v40.CourtFilingService;
using FENRIZA.Utilities;
using FENRIZA.Utilities.Misc;
using FENRIZA.Shared;

//using FENRIZA.WebServices.Hosts.CourtService.SO.CallResult;
//using FENRIZA.WebServices.Hosts.CourtService.SO.GetSubmissionStatus;
//using FENRIZA.WebServices.Hosts.CourtService.SO.Messages;
//using FENRIZA.WebServices.Hosts.CourtService.SO.ReviewFilingCall;

namespace FENRIZA.Utilities.Log
{
    public class BenchmarkServiceLog : ILog
    {
        #region Properties

            /// <summary>
            /// Stays null until StartLog or WriteLog creates it, and the same instance is then
            /// reused for every later entry.
            /// </summary>
            private ServiceLog Log;
            private string ConnectionString { get; set; }
            private string ServiceName { get; set; }

        #endregion

        #region CTOR
        public BenchmarkServiceLog(string connectionString, string serviceName)
        {
            this.ConnectionString = connectionString;
            this.ServiceName = serviceName;
        }
        #endregion


        public void WriteLog(string action, string parameters, string info, ActionResultType result)
        {
            if (Log == null)
            {
                this.Log = new ServiceLog(ConnectionString, ServiceName);
            }  
          
            this.Log.CreateEntry(action, parameters, info);
            // The entry is closed at once with the given result, and empty info and error strings.
            this.Log.CloseEntry( result, "", "");
        }

        public void StartLog(string action, string parameters, string info)
        {
            if (Log == null)
            {
                this.Log = new ServiceLog(ConnectionString, ServiceName);
            }  
          
            this.Log.CreateEntry(action, parameters, info);
        }

        /// <summary>
        /// This method does not create the ServiceLog, so StartLog or WriteLog must have run first
        /// on this instance.
        /// </summary>
        public void CloseLog(ActionResultType result, string info, string error)
        {
            this.Log.CloseEntry(result, info, error);
        }
    }
}
