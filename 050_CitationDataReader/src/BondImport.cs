/*
 * Imports bond records into the court database. The constructor builds the data layer, signs in
 * the service user, hooks the rollback handler and seeds default service settings, so an instance
 * is ready once it returns. ImportBondData runs ProcessRecords twice, first on the records passed
 * in and then on the list from GetRecordsToProcess, and ANDs the two results. ProcessRecords sends
 * each bond to the add, update or delete handler by its flags, and added bonds are written through
 * Globals.CreateCaseBond. All logging goes through one ServiceLog that is created on first use and
 * released by Dispose.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using RalvaTor;
using FENRIZA.AppServices.Database;
using FENRIZA.AppServices.Logs;
using FENRIZA.Court.Business;
using FENRIZA.Shared;
using FENRIZA.SharedRemoting;
using SydeRen;
namespace CitationDataReader
{
    public class BondImport : IDisposable
    {
        /// <summary>
        /// Built once in the constructor; its DataBase carries the current user and the rollback
        /// handler for the rest of the instance's life.
        /// </summary>
        private CourtDataLayer _dataLayer;
        /// <summary>
        /// Created lazily by WriteLog or StartLog on first use and shared by every later log call;
        /// Dispose releases it only if it was created.
        /// </summary>
        private ServiceLog Log;
        private string _importIssues = string.Empty;
        private string _mode = "Live";

        /// <summary>
        /// WriteLog and CloseLog cast this enum to ServiceLog.ActionResultType, and a cast between
        /// enums converts by number, so the values 0 to 3 must keep lining up with that enum.
        /// </summary>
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

        public BondImport()
        {
            try 
            { 
                // The connection string and the settings come from BondServiceSettingSingleton, so
                // the singleton must already be configured before a BondImport is built.
                string connection = BondServiceSettingSingleton.GetInstance().GetConnectionStringFromRegistry();

                //Identify which InstituationDb we will be using...
                string settingsGroup = BondServiceSettingSingleton.GetInstance().SettingGroup(); 
                string strpartyID = BondServiceSettingSingleton.GetInstance().GetServiceSetting("partyID");
                int partyId = 0;
                // TryParse leaves partyId at 0 when the setting is missing or not a number, for
                // example null or "abc", so the user is then validated with party 0 rather than
                // failing here.
                int.TryParse(strpartyID, out partyId);

                _dataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, connection, false, 0);
               // The settings group is set before any database work, because the user check and
               // the global setup below run against this data layer.
               _dataLayer.SettingsGroup = settingsGroup;

                //... need to set the current user.
                //...this is the first time we will set up a Current user for a session.
                //...NOTE: THIS HAS TO BE DONE ANYTIME THE TCV SPLIT PROCESS IS KILLED
                UserSecurity us = new UserSecurity();
                us.SetDB(_dataLayer.DataBase);
                // The validated user must be in place before any record is written, since the
                // database layer uses CurrentUser for the work it does afterwards.
                _dataLayer.DataBase.CurrentUser = us.ValidateUserInfo(partyId);


                //We need to also set the RollBack Handler.
                _dataLayer.DataBase.delRollBack += new RollBackDelegate(RollBackHandler);

                //...clear out globals
                _dataLayer.Globals.ClearGlobals(""); 

                //IMPORTANT: make sure this is set or exceptions will not be thrown and will only write to log table
                _dataLayer.Globals.IsRunningFromBondSerivce = true;

                // Runs last because it executes through Globals.Database, which relies on the data
                // layer and globals set up above.
                InitSettings();
             
            }
            catch (Exception ex) { throw ex; }
        }


        /// <summary>
        /// Returns true only if both the imported records and the case-list records all processed
        /// successfully; a null list counts as zero records and is not an error.
        /// </summary>
        public bool ImportBondData(List<BondEntity> records)
        {
            int count = 0;
            if (records != null) { count = records.Count; }
            int cnt = 0;
            // The daoCount setting is used here only for the log message; a missing or non-numeric
            // value parses to 0.
            int.TryParse((BondServiceSettingSingleton.GetInstance().GetServiceSetting("daoCount") ?? "").Trim().ToLower(), out cnt);
            

            // The plural endings follow the counts: with 3 records and a daoCount of 1 the message
            // reads "Found 3 Bonds to Import from 1 External Data Source", and with 1 record it
            // reads "1 Bond".
            WriteLog("Bond Import - Found " + count.ToString() + " Bond" + (count != 1 ? "s" : "") + " to Import from " + cnt.ToString() + " External Data Source" + (cnt != 1 ? "s" : ""), "", "", ActionResultType.INFORMATION);

            bool retVal = true;

            // The &= on a bool does not short-circuit, so the second pass below still runs even
            // when this first pass returned false.
            retVal &= ProcessRecords(records);


           // The completion message is written only when there was at least one record, so an
           // empty run logs just the "Found 0 Bonds" line.
           if( records !=null && records.Count > 0) 
           {
               WriteLog("Bond Import - Import Complete", "", "", ActionResultType.INFORMATION);
           }




            //...then get any updateds/deleted bonds from case list for processing...
            List<BondEntity> recordsToProcess = GetRecordsToProcess();
            WriteLog("Bond Import - Found " + recordsToProcess.Count.ToString() + " Bond" + (recordsToProcess.Count != 1 ? "s" : "") + " to Process from Case Lists", "", "", ActionResultType.INFORMATION);
            // GetRecordsToProcess returns an empty list, never null, so Count above is safe and
            // this second pass loops over nothing.
            retVal &= ProcessRecords(recordsToProcess);
           
            if (recordsToProcess !=null && recordsToProcess.Count > 0)
            { 
                WriteLog("Bond Import - Process Complete", "", "", ActionResultType.INFORMATION); 
            }

            return retVal;
        }

        /// <summary>
        /// Reads the static CourtDataLayer.GlobalsShared rather than the _dataLayer instance;
        /// ImportBondData and InitSettings both go through this property.
        /// </summary>
        public FENRIZA.Court.Business.cGlobal Globals
        {
            get
            {
                return CourtDataLayer.GlobalsShared;
            }
        }




        /// <summary>
        /// Creates the 'Bond Service' row and each of its default settings only when they are
        /// absent, so running it on every construction leaves existing values alone; any failure is
        /// swallowed and construction carries on.
        /// </summary>
        private void InitSettings()
        {
            try 
            {
                string query = string.Empty;

                // Each setting is inserted under its own IF NOT EXISTS check keyed by service ID
                // and setting name; the defaults include SkipLogging 'false', PartyID '1',
                // daoCount '1' and the rows with the 1_ prefix.
                query = @"


declare @bond_serviceID int  
 if not exists(select * from tblservice where servicename='Bond Service')
begin
INSERT INTO  [tblService]
           ([ServiceName]
           ,[ServiceDescription]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           ('Bond Service'
           ,'Service for importing Bond records'
           ,0
           ,getdate()
           ,0
           ,getdate())
end
 
set @bond_serviceID=(select serviceID from tblservice where servicename='Bond Service')
 
  if not exists(select * from tblservicesetting where serviceid= @bond_serviceID and  settingname='SkipLogging')
begin
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@bond_serviceID
           ,'SkipLogging'
           ,'false'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end

  if not exists(select * from tblservicesetting where serviceid= @bond_serviceID and  settingname='BondTypeID')
begin
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@bond_serviceID
           ,'BondTypeID'
           ,'0'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @bond_serviceID and  settingname='PartyID')
begin
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@bond_serviceID
           ,'PartyID'
           ,'1'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @bond_serviceID and  settingname='daoCount')
begin
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@bond_serviceID
           ,'daoCount'
           ,'1'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @bond_serviceID and  settingname='1_dao')
begin
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@bond_serviceID
           ,'1_dao'
           ,'CitationDataReader.dll;CitationDataReader.NativeBondDAO'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @bond_serviceID and  settingname='1_OutBox')
begin
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@bond_serviceID
           ,'1_OutBox'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @bond_serviceID and  settingname='1_UseFTPToGetData')
begin
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@bond_serviceID
           ,'1_UseFTPToGetData'
           ,'false'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @bond_serviceID and  settingname='1_ftpURL')
begin
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@bond_serviceID
           ,'1_ftpURL'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @bond_serviceID and  settingname='1_ftpUserName')
begin
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@bond_serviceID
           ,'1_ftpUserName'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @bond_serviceID and  settingname='1_ftpPassword')
begin
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@bond_serviceID
           ,'1_ftpPassword'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @bond_serviceID and  settingname='1_ftpFilePath')
begin
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@bond_serviceID
           ,'1_ftpFilePath'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
  if not exists(select * from tblservicesetting where serviceid= @bond_serviceID and  settingname='1_ftpUsePassive')
begin
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@bond_serviceID
           ,'1_ftpUsePassive'
           ,'true'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 
 if not exists(select * from tblservicesetting where serviceid= @bond_serviceID and  settingname='1_UseUNCToGetData')
begin
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@bond_serviceID
           ,'1_UseUNCToGetData'
           ,'false'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
  
 if not exists(select * from tblservicesetting where serviceid= @bond_serviceID and  settingname='1_uncFile')
begin
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@bond_serviceID
           ,'1_uncFile'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end

";

                // The whole script runs as a single batch, and any error it raises is dropped by
                // the empty catch below.
                Globals.Database.ExecuteNonQuery(query);

            }
            catch { }
        }

        /// <summary>
        /// Returns true for a null list; otherwise the result is the AND of every handler call, so
        /// one false turns the result false while the remaining records are still processed.
        /// </summary>
        private bool ProcessRecords(List<BondEntity> records)
        {
            bool retVal = true;
            if (records == null) return retVal;

            int cnt = 0;
            foreach (BondEntity bond in records)
            {
                // The counter is 1-based for the log message, so the first record logs as "Bond #
                // 1 of N".
                cnt++;

                WriteLog("Working on Bond # " + cnt.ToString() + " of " + records.Count.ToString() + "  " + bond.BondNumber, "", "", ActionResultType.INFORMATION); 
                // The three flag checks are independent rather than else-if, so a bond that
                // reports more than one flag is handled by each matching handler in the order add,
                // update, delete.
                if (bond.AddRecord())
                {
                    // An exception thrown here is not caught in this loop, so it stops processing
                    // of the rest of the list and passes up to the caller.
                    retVal &= ImportBondData(bond, true);           
                }
                if (bond.UpdateRecord())
                {
                    retVal &= UpdateBondData(bond);
                }
                if (bond.DeleteRecord())
                {
                    retVal &= DeleteBondData(bond);
                }
            }

            return retVal;
        }



        /// <summary>
        /// Returns whatever CreateCaseBond returns, passing the service name from the settings
        /// singleton, and wraps any exception with the bond number so the failing record can be
        /// identified in the log.
        /// </summary>
        private bool ImportBondData(BondEntity bond, bool newRecord)
        {
            bool retVal = true;
            try 
            {
                //...if this works we want to report it into the CaseBond Table...just like data would have been imported by TCV if there was a case
                //...to use
                retVal = Globals.CreateCaseBond(bond, newRecord,BondServiceSettingSingleton.GetInstance().ServiceName());
                return retVal;
            }
            catch (Exception ex)
            {
                throw new Exception("Import Bond Exception for Bond #: " + bond.BondNumber, ex);
            }
        }

        /// <summary>
        /// Returns true without using the bond, so records flagged for update never make
        /// ProcessRecords return false.
        /// </summary>
        private bool UpdateBondData(BondEntity bond)
        {
            return true;
        }

        /// <summary>
        /// Returns true without using the bond, so records flagged for delete never make
        /// ProcessRecords return false.
        /// </summary>
        private bool DeleteBondData(BondEntity bond)
        {
            return true;
        }

        /// <summary>
        /// Supplies the second list that ImportBondData processes; it returns a new empty list and
        /// never null.
        /// </summary>
        private List<BondEntity> GetRecordsToProcess()
        {
            return new List<BondEntity>(); 
        }

       
        
        #region RollBack Hander

        /// <summary>
        /// This is basically a global handler for any exceptions that may occur in the CourtDataLayer.
        /// </summary>
        private void RollBackHandler(cRollBackException pex)
        {
            // Registered on delRollBack in the constructor, so a rollback raised by the data layer
            // reaches the caller as an exception that wraps the original.
            throw new Exception("RollBackHandler Exception", pex);
        } 

        #endregion



        #region Logging

        /// <summary>
        /// Logs with INFORMATION, so when SkipLogging is "true" these messages are suppressed.
        /// </summary>
        public void WriteToLog(string action)
        {
            WriteLog(action, "", "",ActionResultType.INFORMATION);
        }
        /// <summary>
        /// This function is a wrapper for calls to the service log...
        /// this creates an unbalanced service log call
        /// </summary>
        /// <param name="action">What action is this?</param>
        /// <param name="parameters">what were the inputs?</param>
        /// <param name="info">what information should be noted</param>
        public void WriteLog(string action, string parameters, string info, ActionResultType result)
        {

            //for bond service we don't need to log the info message unless you opt in to it.
            if ((BondServiceSettingSingleton.GetInstance().GetServiceSetting("SkipLogging") ?? "").Trim() == "true"
                && result != ActionResultType.ERROR)
            {
                // The setting is trimmed but compared with case, so " true " suppresses the
                // message while "True" does not; ERROR results are always logged.
                return;
            }


            if (Log == null)
            {
                Log = new ServiceLog(BondServiceSettingSingleton.GetInstance().GetConnectionStringFromRegistry(), "Bond Service");
            }
            Log.CreateEntry(action, parameters, info);
            // The entry is opened and closed in the same call, so each WriteLog produces one
            // finished log row.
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
            // Unlike WriteLog, StartLog does not check SkipLogging, so balanced entries are
            // written whatever that setting says.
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
            // Call only after StartLog or WriteLog, because Log stays null until one of them
            // creates it.
            Log.CloseEntry((ServiceLog.ActionResultType)result, info, error);
        }
        public void Dispose()
        {
            // Dispose releases only the log; the data layer is not released here.
            if (Log != null) { Log.Dispose(); }
        }
        #endregion

    }

}
