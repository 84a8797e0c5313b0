/*
 * Exports jail booking charges waiting to go back (SendBackStatus 1) to a timestamped XML file,
 * then marks each exported charge as status 2 in tblJailBookingCharge. The constructor builds a
 * court data layer from the jail service settings and sets its current user. ExportRecords
 * refreshes staging with sentencing data, loads the matching bookings, converts them through
 * JailImport and passes them to ProcessRecords. Logging uses a ServiceLog created on first use and
 * released by Dispose.
 */
using SydeRen;
using System;

namespace CitationDataReader
{
    public class JailExport:IDisposable
    {
        private FENRIZA.Court.Business.CourtDataLayer _dataLayer;
        private string _importIssues = string.Empty;
        private FENRIZA.AppServices.Logs.ServiceLog Log;
        private string _mode = "Live";

        public JailExport()
        {
            try
            {
                string dbConnString = JailServiceSettingSingleton.GetInstance().GetConnectionStringFromRegistry();
                string settingGroup = JailServiceSettingSingleton.GetInstance().SettingGroup();
                string serviceOperatorIDtxt = JailServiceSettingSingleton.GetInstance().GetServiceSetting("partyID");
                int serviceOperatorID = 0;
                // If partyID is missing or not an integer, TryParse leaves 0, and ValidateUserInfo
                // receives 0.
                int.TryParse(serviceOperatorIDtxt, out serviceOperatorID);

                _dataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, dbConnString, false, 0);
                _dataLayer.SettingsGroup = settingGroup;

                #region set user IDs
                FENRIZA.SharedRemoting.UserSecurity userSecurity = new FENRIZA.SharedRemoting.UserSecurity();
                userSecurity.SetDB(_dataLayer.DataBase);
                _dataLayer.DataBase.CurrentUser = userSecurity.ValidateUserInfo(serviceOperatorID);
                #endregion


                // Any rollback the database reports reaches the caller as an exception from
                // RollBackHandler.
                _dataLayer.DataBase.delRollBack += new FENRIZA.SharedRemoting.RollBackDelegate(RollBackHandler);
                _dataLayer.Globals.ClearGlobals("");
                _dataLayer.Globals.IsRunningFromJailSerivce = true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public bool ExportRecords()
        {
            BookingsDTO importRecords = this.GetRecordsToProcess();
            // An empty batch counts as success and writes no file.
            if (importRecords == null || importRecords.Bookings == null || importRecords.Bookings.Count == 0)
            {
                return true;
            }

            return ProcessRecords(importRecords);
        }

        public FENRIZA.Court.Business.cGlobal Globals
        {
            get
            {
                // This is the static GlobalsShared of CourtDataLayer, not the instance's
                // _dataLayer.Globals set up in the constructor; the status updates in
                // ProcessRecords run through it.
                return FENRIZA.Court.Business.CourtDataLayer.GlobalsShared;
            }
        }

        private bool ProcessRecords(SydeRen.BookingsDTO data)
        {
            // A missing setting becomes an empty string through ??, so missing and blank folders
            // both reach the exception below.
            string exportXMLFolder = (JailServiceSettingSingleton.GetInstance().GetServiceSetting("exportfolder") ?? "").Trim();
            if (exportXMLFolder == string.Empty)
                throw new Exception("Process Export Records - Export Folder Can not be empty");

            // A setting such as C:\export gains a trailing backslash so the file lands inside that
            // folder.
            if (!exportXMLFolder.EndsWith(@"\"))
                exportXMLFolder += @"\";

            // The format uses hyphens because Windows file names cannot contain colons, and
            // includes milliseconds so two runs in the same second get different names.
            string fileName = exportXMLFolder + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".xml";
            data.SaveToXML(fileName);

            foreach (BookingDTO newBooking in data.Bookings)
            {
                foreach (ChargeDTO newCharge in newBooking.Charges)
                {
                    // Only update records in the import batch, will never set records with statuses of 3, 4, 5 to 2
                    if (newCharge.SendBackStatus == 1)
                    {
                        newCharge.SendBackStatus = 2;
                        // The in-memory status is set first, but the file was already written
                        // above by SaveToXML, so the saved XML holds status 1 for these charges; a crash
                        // inside this loop leaves the rest at 1, and they are exported again in a
                        // new file next run.
                        Globals.Database.ExecuteNonQuery("update tbljailbookingcharge set SendBackStatus = 2 where jailbookingchargeID = " + newCharge.ChargeImportID.ToString());
                    }
                }
            }

            return true;
        }

        private SydeRen.BookingsDTO GetRecordsToProcess()
        {
            var bookings = new SydeRen.BookingsDTO();

            BookingDTO entity = null;
            // Conversion reuses JailImport.GetJailEntityFromJailStagingTable, so a change there
            // also changes the exported XML.
            FENRIZA.Court.Business.cJailBookings importJailRecords = GetJailExportRecordsReadyToProcess();
            foreach (FENRIZA.Court.Business.cJailBooking stagingJailRecord in importJailRecords)
            {
                entity = JailImport.GetJailEntityFromJailStagingTable(stagingJailRecord);
                bookings.Bookings.Add(entity);
            }

            return bookings;
        }

        private FENRIZA.Court.Business.cJailBookings GetJailExportRecordsReadyToProcess()
        {
            // Sentencing data is merged into staging before the load below, so the loaded bookings
            // carry it.
            UpdateJailStagingDataWithSenencingData();

            FENRIZA.Court.Business.cJailBookings jailRecords = new FENRIZA.Court.Business.cJailBookings(Globals.Database, Globals);
            // A booking qualifies when at least one of its charges has SendBackStatus 1; DISTINCT
            // makes a booking with several such charges appear once.
            string sqlQuery = @"
													SELECT DISTINCT j.*  
													FROM
														tblJailBooking j WITH(NOLOCK)
														INNER JOIN tblJailBookingCharge jbc WITH(NOLOCK)
															ON j.JailBookingID=jbc.JailBookingID
													WHERE
														jbc.SendBackStatus=1
													ORDER BY
														j.JailBookingID
                         ";

            jailRecords.Load(sqlQuery);
            return jailRecords;
        }

        private void UpdateJailStagingDataWithSenencingData()
        {
            Globals.UpdateJailStagingDataWithSenencingData();
        }
        private void RollBackHandler(FENRIZA.SharedRemoting.cRollBackException pex)
        {
            // The rollback exception is kept as InnerException so its details stay available to
            // whoever catches this.
            throw new Exception("RollBackHandler Exception", pex);
        }

        public enum ActionResultType
        {
            /// <summary>
            /// WriteLog and CloseLog cast this enum to ServiceLog.ActionResultType by numeric
            /// value, so reordering these members changes which ServiceLog result each one maps to.
            /// </summary>
            SUCCESS,
            WARNING,
            INFORMATION,
            ERROR,
            // the spellings the hosts and the payment readers use (012, 046, 035, 043)
            Success = SUCCESS, Warning = WARNING, Alert = WARNING, Information = INFORMATION, info = INFORMATION,
            Error = ERROR, error = ERROR, Failure = ERROR
        }

        public void WriteLog(string action, string parameters, string info, ActionResultType result)
        {
            // Only the exact lowercase text true turns skipping on; errors are still written,
            // including Error, error and Failure, which share ERROR's value.
            var skipLogging = (JailServiceSettingSingleton.GetInstance().GetServiceSetting("SkipLogging") ?? "").Trim();
            if (skipLogging == "true" && result != ActionResultType.ERROR)
                return;

            // The log is created on the first WriteLog or StartLog call and then reused.
            if (Log == null)
            {
                Log = new FENRIZA.AppServices.Logs.ServiceLog(JailServiceSettingSingleton.GetInstance().GetConnectionStringFromRegistry(), "Jail Service");
            }

            Log.CreateEntry(action, parameters, info);
            Log.CloseEntry((FENRIZA.AppServices.Logs.ServiceLog.ActionResultType)result, "", "");
        }

        public void StartLog(string action, string parameters, string info)
        {
            if (Log == null)
            {
                Log = new FENRIZA.AppServices.Logs.ServiceLog(JailServiceSettingSingleton.GetInstance().GetConnectionStringFromRegistry(), "Jail Service");
            }

            Log.CreateEntry(action, parameters, info);
        }

        /// <summary>
        /// Log is only created in WriteLog or StartLog, so one of them must run before CloseLog;
        /// this closes the entry StartLog opened.
        /// </summary>
        public void CloseLog(ActionResultType result, string info, string error)
        {
            Log.CloseEntry((FENRIZA.AppServices.Logs.ServiceLog.ActionResultType)result, info, error);
        }

        public void Dispose()
        {
            // Only the log is released here; the data layer built in the constructor is not
            // touched.
            if (Log != null)
            {
                Log.Dispose();
            }
        }
    }
}
