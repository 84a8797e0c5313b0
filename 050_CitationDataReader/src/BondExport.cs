using System;
using RalvaTor;
using FENRIZA.AppServices.Database;
using FENRIZA.AppServices.Logs;
using FENRIZA.Court.Business;
using FENRIZA.Shared;
using FENRIZA.SharedRemoting;
using SydeRen;

namespace CitationDataReader
{
    /// <summary>
    /// Export setup mirrors BondImport, but the read and process steps return fixed values, so no
    /// records are exported yet.
    /// </summary>
    public class BondExport : IDisposable
    {
        private CourtDataLayer _dataLayer;
        private ServiceLog Log;
        private string _importIssues = string.Empty;
        private string _mode = "Live";

        public enum ActionResultType
        {
            SUCCESS = 0,
            WARNING = 1,
            INFORMATION = 2,
            ERROR = 3,
            // the spellings the hosts and the payment readers use (012, 046, 035, 043)
            Success = SUCCESS, Warning = WARNING, Alert = WARNING, Information = INFORMATION, info = INFORMATION,
            Error = ERROR, error = ERROR, Failure = ERROR
        }

        public BondExport()
        {
            try 
            { 
                // All settings come from the shared singleton, so this instance and BondImport
                // read the same service configuration.
                string connection = BondServiceSettingSingleton.GetInstance().GetConnectionStringFromRegistry();

                //Identify which InstituationDb we will be using...
                string settingsGroup = BondServiceSettingSingleton.GetInstance().SettingGroup(); 
                string strpartyID = BondServiceSettingSingleton.GetInstance().GetServiceSetting("partyID");
                int partyId = 0;
                // A missing or non-numeric partyID leaves partyId at 0, and that 0 is what gets
                // validated as the current user.
                int.TryParse(strpartyID, out partyId);

                // The user, the rollback handler and the globals below all hang off this data
                // layer, so it has to exist before they are set.
                _dataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, connection, false, 0);
               _dataLayer.SettingsGroup = settingsGroup;

                //... need to set the current user.
                //...this is the first time we will set up a Current user for a session.
                //...NOTE: THIS HAS TO BE DONE ANYTIME THE TCV SPLIT PROCESS IS KILLED
                UserSecurity us = new UserSecurity();
                us.SetDB(_dataLayer.DataBase);
                // The database must be attached with SetDB before ValidateUserInfo runs, because
                // validation goes through that connection.
                _dataLayer.DataBase.CurrentUser = us.ValidateUserInfo(partyId);


                //We need to also set the RollBack Handler.
                _dataLayer.DataBase.delRollBack += new RollBackDelegate(RollBackHandler);

                //...clear out globals
                _dataLayer.Globals.ClearGlobals(""); 

                //IMPORTANT: make sure this is set or exceptions will not be thrown and will only write to log table
                _dataLayer.Globals.IsRunningFromBondSerivce = true;

            }
            catch (Exception ex) { throw ex; }
        }

        /// <summary>
        /// This returns the shared static globals, not _dataLayer.Globals, so every data layer in
        /// the process sees the same object.
        /// </summary>
        public FENRIZA.Court.Business.cGlobal Globals
        {
            get
            {
                return CourtDataLayer.GlobalsShared;
            }
        }


        /// <summary>
        /// GetRecordsToProcess currently yields null, and ProcessRecords returns true regardless of
        /// what it is given.
        /// </summary>
        public bool ExportRecords()
        {
            BondEntities data = GetRecordsToProcess();
            return ProcessRecords(data);
        }

        private BondEntities GetRecordsToProcess()
        {
            return null;
        }

        private bool ProcessRecords(BondEntities data)
        {
            return true;
        }

       
        #region RollBack Hander

        /// <summary>
        /// This is basically a global handler for any exceptions that may occur in the CourtDataLayer.
        /// </summary>
        private void RollBackHandler(cRollBackException pex)
        {
            // Rethrowing turns a data layer rollback into an ordinary exception, which stops the
            // current operation at the caller.
            throw new Exception("RollBackHandler Exception", pex);
        } 

        #endregion


        #region Logging

        /// <summary>
        /// This function is a wrapper for calls to the service log...
        /// this creates an unbalanced service log call
        /// </summary>
        /// <param name="action">What action is this?</param>
        /// <param name="parameters">what were the inputs?</param>
        /// <param name="info">what information should be noted</param>
        public void WriteLog(string action, string parameters, string info, ActionResultType result)
        {

            //for bond service we dont need to log the info message unless you opt in to it.
            if ((BondServiceSettingSingleton.GetInstance().GetServiceSetting("SkipLogging") ?? "").Trim() == "true"
                && result != ActionResultType.ERROR )
            {
                // With SkipLogging set to exactly "true" after trimming, only ERROR entries are
                // written; any other value logs everything.
                return;
            }


            if (Log == null)
            {
                // The log is created on first use, so a run where everything is skipped never
                // opens a log connection.
                Log = new ServiceLog(BondServiceSettingSingleton.GetInstance().GetConnectionStringFromRegistry(), "Bond Service");
            }
            Log.CreateEntry(action, parameters, info);
            // The entry is opened and closed at once, so this call cannot be balanced with
            // CloseLog.
            Log.CloseEntry((ServiceLog.ActionResultType)result, "", "");
        }
        /// <summary>
        ///  this function starts a balanced service log call
        /// </summary>
        /// <param name="action">What action is this?</param>
        /// <param name="parameters">what were the inputs?</param>
        /// <param name="info">what information should be noted</param>
        public void StartLog(string action, string parameters, string info)
        {
            if (Log == null)
            {
                Log = new ServiceLog(BondServiceSettingSingleton.GetInstance().GetConnectionStringFromRegistry(), "Bond Service");
            }
            Log.CreateEntry(action, parameters, info);
        }
        /// <summary>
        /// this function closes a previous balanced logging call
        /// </summary>
        /// <param name="result">How did this action go</param>
        /// <param name="info">what more info needs to be noted</param>
        /// <param name="error">if there was an error...what was it</param>
        public void CloseLog(ActionResultType result, string info, string error)
        {
            // This must follow a StartLog; if nothing has been logged yet, Log is still null here.
            Log.CloseEntry((ServiceLog.ActionResultType)result, info, error);
        }
        public void Dispose()
        {
            // Log may never have been created, hence the null check.
            if (Log != null) { Log.Dispose(); }
        }
        #endregion

    }


}
