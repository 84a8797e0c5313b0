/*
 * Imports jail bookings into court cases. Each booking is either built into a case right away or
 * parked in the jail staging tables so it can be picked up again later. ImportJailData(List) runs
 * ProcessRecords twice: first over the records it is given, then over the staging rows that
 * GetRecordsToProcess rebuilds. ProcessRecords sends each booking, or each of its charges when
 * OneCasePerCharge is set, to the add, update and delete handlers, and these write their outcome
 * back through SaveJailImportRecord. The fields _importIssues, _officerRule and _statuteRule carry
 * per-booking results from the lookup helpers to the final log and staging save. Settings come
 * from JailServiceSettingSingleton, are seeded at construction, and logging goes to a lazily
 * created ServiceLog that Dispose releases.
 */
using System;
using FENRIZA.SharedRemoting;
using FENRIZA.AppServices;
using FENRIZA.AppServices.Logs;
using FENRIZA.Court.Business;
using SydeRen;

using System.Collections.Generic;
using System.Linq;

namespace CitationDataReader
    {
    /// <summary>
    /// Class Named JailImport
    /// </summary>
    public class JailImport:IDisposable
        {

        /// <summary>
        /// current court data context
        /// </summary>
        private CourtDataLayer _dataLayer;
        /// <summary>
        /// Are we loading one charge per case?
        /// </summary>
        private bool _oneCasePerCharge;
        /// <summary>
        /// importIssues Var
        /// </summary>
        private string _importIssues = string.Empty;

        /// <summary>
        /// _cnt internal countvar 
        /// </summary>
        private int _cnt;
        /// <summary>
        /// _pos interla postition var
        /// </summary>
        private int _pos;
        
        /// <summary>
        /// Default Mode of  LIVE
        /// </summary>
        private string _mode = "Live";

        /// <summary>
        /// Name of the statute lookup rule that last matched, or "NoMatch". GetStatute resets and
        /// sets it on every call, and ImportJailData writes it to the log once the case is handled.
        /// When a booking has several new charges, only the rule from the last GetStatute call
        /// reaches the log.
        /// </summary>
        private string _statuteRule = "";
        /// <summary>
        /// Name of the officer lookup rule that matched, or "NoMatch". GetOfficer resets it on
        /// every call. ImportJailData logs it after the officer step, so the logged value comes
        /// from the last GetOfficer call made for the booking.
        /// </summary>
        private string _officerRule = "";

        /// <summary>
        /// Constructor
        /// </summary>
        public JailImport()
            {
                // Every construction step runs inside this try, and any exception is thrown on to
                // the caller. A failed registry read, settings read or user validation therefore
                // yields no instance at all rather than a half-built one.
                try
                {
                // The connection string comes from the registry. The settings group and the party
                // ID of the service user come from the service settings held by the singleton.
                string connectionString = JailServiceSettingSingleton.GetInstance().GetConnectionStringFromRegistry();
                string groupSetting = JailServiceSettingSingleton.GetInstance().SettingGroup();
                string partyIdStr = JailServiceSettingSingleton.GetInstance().GetServiceSetting("partyID");

                int partyID = 0;
                // A missing or non-numeric partyID setting leaves partyID at 0, and that 0 is
                // passed to ValidateUserInfo unchanged.
                int.TryParse(partyIdStr, out partyID);

                // Creates the court data layer on the registry connection and tags it with the
                // settings group read above. Every case, party and lookup list used later comes
                // from this object or from the shared globals.
                _dataLayer = new CourtDataLayer(true, connectionString, false, 0);
                _dataLayer.SettingsGroup = groupSetting;
                // The user security object is bound to the same database, so ValidateUserInfo
                // looks the service party up there. Its result becomes the database's CurrentUser
                // for the work this instance does.
                UserSecurity Sec = new UserSecurity();
                Sec.SetDB(_dataLayer.DataBase);
                _dataLayer.DataBase.CurrentUser = Sec.ValidateUserInfo(partyID);
                // When the database raises its rollback event, RollBackHandler throws. The
                // rollback therefore surfaces as an exception inside whichever import step
                // triggered it, and that step's own try/catch logs it.
                _dataLayer.DataBase.delRollBack += RollBackHandler;

                // Global caches are cleared, and the flag that marks a jail-service run is set,
                // before any lookup list is read through these globals.
                _dataLayer.Globals.ClearGlobals("");

                _dataLayer.Globals.IsRunningFromJailSerivce = true;

                // OneCasePerCharge decides in ProcessRecords whether each charge gets its own
                // case. A missing or unparseable value leaves the flag false, so whole bookings
                // are processed as one unit.
                System.Boolean.TryParse(JailServiceSettingSingleton.GetInstance().GetServiceSetting("OneCasePerCharge"), out _oneCasePerCharge);


                // Seeds default service settings once per construction. The OneCasePerCharge value
                // has already been read above, before this call.
                InitSettings();

                }catch(System.Exception ex)
                {
                throw ex;

                }

                
              
            }

        /// <summary>
        /// Returns the Globals object
        /// </summary>
        public cGlobal Globals
            {
            // Returns the static CourtDataLayer.GlobalsShared, not this instance's
            // _dataLayer.Globals. Staging reads and writes, case lookups by number and raw SQL go
            // through this shared object. The agency, jurisdiction, statute and officer lists are
            // read from _dataLayer.Globals.
            get { return CourtDataLayer.GlobalsShared; }
            }

       

        /// <summary>
        /// InitSettings: this function inits the jail service settings
        /// </summary>
        private void InitSettings()
            {
            // Runs one T-SQL batch. It creates the Jail Service row in tblService if it is absent,
            // then inserts each default setting only when no row with that name exists for the
            // service. Rerunning it therefore leaves values that already exist unchanged.
            // Exceptions from the batch are caught and not rethrown, so construction carries on.
            try
                {
                string sql = string.Empty;
                // Settings with the 1_ prefix hold the connection details of the first external
                // data source, and daoCount says how many sources there are. In this class
                // daoCount is read only for a log message. The 1_dao default is an assembly file
                // name and a type name joined by a semicolon.
                sql= @"


declare @jail_serviceID int 
if not exists(select * from tblservice where servicename='Jail Service')
begin
INSERT INTO  [tblService]
           ([ServiceName]
           ,[ServiceDescription]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           ('Jail Service'
           ,'Service for importing jail records'
           ,0
           ,getdate()
           ,0
           ,getdate())
end
 
set @jail_serviceID=(select serviceID from tblservice where servicename='Jail Service')
 
 
 if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='OneCasePerCharge')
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
           (@jail_serviceID
           ,'OneCasePerCharge'
           ,'true'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
  if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='HandleDuplicatesByCaseList')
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
           (@jail_serviceID
           ,'HandleDuplicatesByCaseList'
           ,'true'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='HandleAddsByCaseList')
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
           (@jail_serviceID
           ,'HandleAddsByCaseList'
           ,'true'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
  if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='HandleUpdatesByCaseList')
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
           (@jail_serviceID
           ,'HandleUpdatesByCaseList'
           ,'true'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
  if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='addofficerifnotfound')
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
           (@jail_serviceID
           ,'addofficerifnotfound'
           ,'true'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 
 if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='CourtTypeID')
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
           (@jail_serviceID
           ,'CourtTypeID'
           ,'0'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end

if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='PartyID')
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
           (@jail_serviceID
           ,'PartyID'
           ,'1'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='Agency')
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
           (@jail_serviceID
           ,'Agency'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='Jurisdiction')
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
           (@jail_serviceID
           ,'Jurisdiction'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
  if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='SkipLogging')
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
           (@jail_serviceID
           ,'SkipLogging'
           ,'false'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='skipautoschedule')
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
           (@jail_serviceID
           ,'skipautoschedule'
           ,'false'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end



 if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='daoCount')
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
           (@jail_serviceID
           ,'daoCount'
           ,'1'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='1_dao')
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
           (@jail_serviceID
           ,'1_dao'
           ,'CitationDataReader.dll;CitationDataReader.NativeJailDAO'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='1_OutBox')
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
           (@jail_serviceID
           ,'1_OutBox'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='1_UseFTPToGetData')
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
           (@jail_serviceID
           ,'1_UseFTPToGetData'
           ,'false'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='1_ftpURL')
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
           (@jail_serviceID
           ,'1_ftpURL'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='1_ftpUserName')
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
           (@jail_serviceID
           ,'1_ftpUserName'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='1_ftpPassword')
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
           (@jail_serviceID
           ,'1_ftpPassword'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='1_ftpFilePath')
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
           (@jail_serviceID
           ,'1_ftpFilePath'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
  if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='1_ftpUsePassive')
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
           (@jail_serviceID
           ,'1_ftpUsePassive'
           ,'true'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 
 if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='1_UseUNCToGetData')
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
           (@jail_serviceID
           ,'1_UseUNCToGetData'
           ,'false'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
  
 if not exists(select * from tblservicesetting where serviceid= @jail_serviceID and  settingname='1_uncFile')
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
           (@jail_serviceID
           ,'1_uncFile'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end


                      ";

                // The batch runs on the shared globals' database. Each settings row is keyed by
                // the service ID that the batch found or created at its start.
                Globals.Database.ExecuteNonQuery(sql);
                }
            catch 
                { 
                }


            }
        /// <summary>
        /// importJailData: this function imports jail data
        /// </summary>
        /// <param name="records">List of BookingDTO records</param>
        /// <returns>True or False</returns>
        public bool ImportJailData(List<BookingDTO> records)
            {
            // The record count is used only for logging. A null list counts as 0 and is still
            // passed to ProcessRecords, which returns true for it.
            int cnt1 = 0;
            if (records != null)
                {
                cnt1 = records.Count;
                }

            int DAOCount = 0;

            // daoCount is trimmed and lowercased before parsing. A missing setting is treated as
            // an empty string and parses to 0.
            int.TryParse((JailServiceSettingSingleton.GetInstance().GetServiceSetting("daoCount") ?? "").Trim().ToLower(), out DAOCount);


            // Pluralises by count. For example, cnt1 = 1 with daoCount = 1 logs "Found 1 Jail
            // Record to Import from 1 External Data Source", while 0 or 2 add the "s".
            WriteLog("Jail Import - Found " + cnt1.ToString() + " Jail Record" + (cnt1 != 1 ? "s" : "") + " to Import from " + DAOCount.ToString() + " External Data Source" + (DAOCount != 1 ? "s" : ""), "", "", ActionResultType.INFORMATION);


            // b starts true and is combined with each pass's result through the non-short-circuit
            // &. Both passes therefore always run, and any false result makes the overall result
            // false.
            bool b = true;

            // First pass, over the records the caller supplied.
            b = b & ProcessRecords(records);

            if (records != null && records.Count > 0)
                {
                WriteLog("Jail Import - Finished Importing " + cnt1.ToString() + " Jail Record" + (cnt1 != 1 ? "s" : ""), "", "", ActionResultType.INFORMATION);
                }

            // load records from our case lists
            List<BookingDTO> recs = GetRecordsToProcess();

            // Second pass, over the staging rows that Globals reports as ready, each rebuilt by
            // GetJailEntityFromJailStagingTable. recs is never null because GetRecordsToProcess
            // always returns a list.
            WriteLog("Jail Import - Found " + recs.Count().ToString() + " Jail Record" + (recs.Count() != 1 ? "s" : "") + " to Process from Case Lists", "", "", ActionResultType.INFORMATION);

            b = b & ProcessRecords(recs);

            if (recs != null && recs.Count > 0)
                {
                WriteLog("Jail Import - Finished Processing " + recs.Count.ToString() + " Jail Record" + (recs.Count != 1 ? "s" : ""), "", "", ActionResultType.INFORMATION);
                }

            return b;
            }

        /// <summary>
        /// processRecords: this function processes records
        /// </summary>
        /// <param name="records">List of BookingDTO records</param>
        /// <returns>True or False</returns>
        private bool ProcessRecords(List<BookingDTO> records)
            {
            // A null list returns true without touching the counters. Otherwise _cnt and _pos are
            // reset on every call, so the "# x of y" log messages count within a single pass, not
            // across both passes.
            bool b = true;

            if (records == null)
                {
                return b;
                }

            //the total number of records we're processing
            _cnt = records.Count();
            //the position of what record we're working on
            _pos = 0;

            // pos2 numbers the charges within the current booking and is reset for each booking.
            int pos2 = 0;

            foreach (BookingDTO jail in records)
                {
                _pos += 1;
                WriteLog("Working on Jail Record # " + _pos.ToString() + " of " + _cnt.ToString() + "  " + jail.BookingNumber, "", "", ActionResultType.INFORMATION);

                // In per-charge mode each charge is passed as theCharge, and cases are looked up
                // by booking number together with the charge reference number. In whole-booking
                // mode the booking is handled once with a null charge, and cases are found by
                // booking number alone.
                if (this._oneCasePerCharge)
                    {
                    pos2 = 0;

                    foreach (ChargeDTO charge in jail.Charges)
                        {
                        pos2 += 1;
                        WriteLog("Working on Jail Record # " + _pos.ToString() + " Charge # " + pos2.ToString() + " of " + jail.Charges.Count.ToString() + "  " + charge.RefNumber, "", "", ActionResultType.INFORMATION);


                        // A charge whose reference number is null or blank cannot be matched to a
                        // case charge. It is marked 3 with a reason, and the whole booking is
                        // written to staging. The booking's other charges are still processed.
                        if ((charge.RefNumber ?? "").Trim() == string.Empty)
                            {
                            WriteLog("Jail Record # " + _pos.ToString() + " Charge # " + pos2.ToString() + " Missing Charge Reference Number", "", "", ActionResultType.INFORMATION);
                            charge.ReadyToProcess = 3;
                            charge.UnableToProcessReason = "Missing Charge Reference Number: " + jail.BookingNumber;
                            SaveJailImportRecord(jail);
                            }
                        else
                            {
                            // AddRecord, UpdateRecord and DeleteRecord are tested independently. A
                            // record for which more than one is true runs each matching handler,
                            // in the order add, update, delete.
                            if (jail.AddRecord())
                                {
                                b = b & ImportJailData(jail, true, charge);
                                }

                            if (jail.UpdateRecord())
                                {
                                b = b & UpdateJailData(jail, charge);
                                }

                            if (jail.DeleteRecord())
                                {
                                b = b & DeleteJailData(jail, charge);
                                }
                            }
                        }
                    }
                else
                    {
                    // Whole-booking mode makes the same three independent checks, passing no
                    // charge.
                    if (jail.AddRecord())
                        {
                        b = b & ImportJailData(jail, true, null);
                        }

                    if (jail.UpdateRecord())
                        {
                        b = b & UpdateJailData(jail, null);
                        }

                    if (jail.DeleteRecord())
                        {
                        b = b & DeleteJailData(jail, null);
                        }

                    }
                }
            return b;
            }

        /// <summary>
        /// ImportJailData: this function Imports jail data
        /// </summary>
        /// <param name="jail">BookingDTO Jail object</param>
        /// <param name="newRecord">boolean argument new or not</param>
        /// <param name="theCharge">theCharge</param>
        /// <returns>True or False</returns>
        private bool ImportJailData(BookingDTO jail, bool newRecord, ChargeDTO theCharge)
            {
            //delcare our local import issues
            _importIssues = string.Empty;

            // The courtTypeID setting gives the default court type, and that court type's
            // DefaultPlaintiffPartyID becomes the plaintiff. A missing, zero or unknown ID leaves
            // courtType null and ptID 0 and records an issue, but the import continues.
            string courtTypeIDStr = JailServiceSettingSingleton.GetInstance().GetServiceSetting("courtTypeID");


            int courtTypeID = 0;



            int.TryParse(courtTypeIDStr, out courtTypeID);

            cCourtType courtType = null;
            int ptID = 0;
            if (courtTypeID > 0)
                {
                courtType = _dataLayer.Globals.CourtTypes.GetByCourtTypeID(courtTypeID);

                if (courtType != null)
                    {
                    ptID = courtType.DefaultPlaintiffPartyID;
                    }
                }

            if (courtType == null)
                {
                // Each issue is appended after a blank-line separator when earlier issues exist.
                // At the end the separators become "|" before storage, so two issues A and B are
                // stored as "A|B".
                if (_importIssues != string.Empty)
                    {
                    _importIssues += "\r\n\r\n";
                    }

                _importIssues = _importIssues + "Could not Find Court Type with CourtTypeID= " + courtTypeID.ToString();

                }

            // Resolves the agency. A blank or "0" agency in the booking falls back to the Agency
            // setting, which is kept only if that ID exists in PartyAgencies. Any other value is
            // compared trimmed and case-insensitively, first with each agency's JailAgencyMap,
            // then its ORINumber, then its DisplayName. The first agency found in list order wins.
            string agencyIDStr = JailServiceSettingSingleton.GetInstance().GetServiceSetting("Agency");
            int agencyID = 0;

            if (jail.Agency.Trim() == string.Empty || jail.Agency.Trim() == "0")
                {


                int.TryParse(agencyIDStr, out agencyID);

                if (agencyID > 0)
                    {
                    // A configured agency ID that no longer exists is reset to 0 rather than
                    // stored on the case.
                    if (_dataLayer.Globals.PartyAgencies.GetByID(agencyID) == null)
                        {
                        agencyID = 0;
                        }
                    }
                else
                    {
                    agencyID = 0;
                    }


                }
            else
                {
                if (jail.Agency.Trim() != string.Empty)
                    {
                    cParty ag = null;

                    // find agency by jail map
                    foreach (cParty part in _dataLayer.Globals.PartyAgencies)
                        {
                        // First choice is the jail map field. Only when no agency matches it are
                        // the ORI number and then the display name tried.
                        if (part.JailAgencyMap.Trim().ToLower() == jail.Agency.Trim().ToLower())
                            {
                            ag = part;
                            agencyID = part.PartyID;
                            break;
                            }
                        }

                    // find by ORI Number
                    if (ag == null)
                        {
                        foreach (cParty part in _dataLayer.Globals.PartyAgencies)
                            {
                            if (part.ORINumber.Trim().ToLower() == jail.Agency.Trim().ToLower())
                                {
                                ag = part;
                                agencyID = part.PartyID;
                                break;
                                }
                            }
                        }

                    // find by name
                    if (ag == null)
                        {
                        foreach (cParty part in _dataLayer.Globals.PartyAgencies)
                            {
                            if (part.DisplayName.Trim().ToLower() == jail.Agency.Trim().ToLower())
                                {
                                ag = part;
                                agencyID = part.PartyID;
                                break;
                                }
                            }
                        }


                    }
                }


            // agencyID 0 here means nothing matched. The case is still built, the issue is
            // recorded, and 0 is passed on to the officer and statute lookups.
            if (agencyID == 0)
                {
                if (_importIssues != string.Empty)
                    {
                    _importIssues += "\r\n\r\n";
                    }

                _importIssues = _importIssues + "Could not Find Agency with Agency= " + jail.Agency;
                }


            // Jurisdiction follows a similar pattern. A blank or "0" value uses the Jurisdiction
            // setting if that ID exists. Otherwise the value is matched against each
            // jurisdiction's JailMap, and the setting is used only when nothing matches.
            string jurisdictionIDStr = JailServiceSettingSingleton.GetInstance().GetServiceSetting("Jurisdiction");
            int jurisdictionID = 0;

            if (jail.JurisdictionNumber.Trim() == string.Empty || jail.JurisdictionNumber.Trim() == "0")
                {


                int.TryParse(jurisdictionIDStr, out jurisdictionID);
                if (jurisdictionID > 0)
                    {
                    if (_dataLayer.Globals.Jurisdictions.GetByID(jurisdictionID) == null)
                        {
                        jurisdictionID = 0;
                        }
                    }
                else
                    {
                    jurisdictionID = 0;
                    }

                }
            else
                {
                if (jail.JurisdictionNumber.Trim() != string.Empty)
                    {
                    // The first jurisdiction whose trimmed, lowercased JailMap equals the
                    // booking's jurisdiction number wins.
                    foreach (cJurisdiction part in _dataLayer.Globals.Jurisdictions)
                        {
                        if (part.JailMap.Trim().ToLower() == jail.JurisdictionNumber.Trim().ToLower())
                            {
                            jurisdictionID = part.JurisdictionID;
                            break;
                            }
                        }

                    }

                // The configured Jurisdiction setting is the fallback only when no jail map matched.
                if (jurisdictionID == 0)
                    {
                    int.TryParse(jurisdictionIDStr, out jurisdictionID);
                    }
                // Whatever ID was chosen is checked against the jurisdiction list. For example, a
                // jail value with no JailMap match and a setting of "7" ends as 7 if jurisdiction
                // 7 exists, and as 0 otherwise.
                if (jurisdictionID > 0)
                    {
                    if (_dataLayer.Globals.Jurisdictions.GetByID(jurisdictionID) == null)
                        {
                        jurisdictionID = 0;
                        }
                    }
                else
                    {
                    jurisdictionID = 0;
                    }


                }

            if (jurisdictionID == 0)
                {
                if (_importIssues != string.Empty)
                    {
                    _importIssues += "\r\n\r\n";
                    }
                _importIssues = _importIssues + "Could not Find Jurisdiction with Jurisdictionid= " + jail.JurisdictionNumber;
                }
            // oCase starts as an unsaved new case, so the catch blocks below can always read its
            // CaseID and CaseNumber. A lookup below may replace it, and the outer finally disposes
            // whichever object it holds at the end.
            cCase oCase = new cCase(_dataLayer.DataBase, Globals);

            // Each step below has its own try/catch that logs the error and carries on, so a
            // failure in one step, such as the defendant, does not stop later steps. Only
            // exceptions that escape those blocks reach the outer catch, which wraps them with the
            // booking number.
            try
                {
            try
                {


                //get existing case if exists
                if (newRecord == false)
                    {
                    // newRecord false comes from UpdateJailData. The existing case is looked up,
                    // and when none with a positive CaseID is found, a new case is created
                    // instead.
                    oCase = GetCaseFromJailBookingChargeIfChargePassed(jail, theCharge);


                    //did we find an existing case
                    if (oCase == null || oCase.CaseID <= 0)
                        {
                        newRecord = true;
                        oCase = new cCase(_dataLayer.DataBase, Globals);
                        }

                    }
                else
                    {
                    //make sure there is not an existing case if we're prcoessing the 
                    //booking as a new rcord


                    oCase = GetCaseFromJailBookingChargeIfChargePassed(jail, theCharge);


                    //did we find an existing case
                    if (oCase == null)
                        {
                        // For an add, no existing case means a fresh case object to be created
                        // later.
                        oCase = new cCase(_dataLayer.DataBase, Globals);
                        }
                    else
                        {
                        // A found case makes this add a duplicate. If HandleDuplicatesByCaseList
                        // is anything other than "true", ReadyToProcess is forced to 1 and the
                        // duplicate is merged into the existing case. Otherwise a booking not
                        // already at 1 is parked at 0, staged with a reason and returned from
                        // without changing the case.
                        if (JailServiceSettingSingleton.GetInstance().GetServiceSetting("HandleDuplicatesByCaseList").ToLower() != "true")
                            {
                            jail.ReadyToProcess = 1;
                            }


                        // Either way the found case is now treated as existing, so CreateNewCase
                        // is not called for it later.
                        if (jail.ReadyToProcess == 1)
                            {
                            newRecord = false;
                            }
                        else
                            {
                            newRecord = false;

                            // Parked duplicates keep state 0 and say why in UnableToProcessReason.
                            // The early return still passes through the outer finally, which
                            // disposes the case.
                            jail.ReadyToProcess = 0;
                            jail.UnableToProcessReason = "Duplicate Booking Number: " + jail.BookingNumber;
                            SaveJailImportRecord(jail);
                            WriteLog("Duplicate Booking Number: " + jail.BookingNumber, "", "", ActionResultType.WARNING);

                            return true;

                            }
                        }


                    }

                }
            catch (Exception ex1)
                {

                // If the lookup throws, processing carries on with whatever case object oCase
                // holds at that point.
                WriteLog("Failed to get or create case on Case (ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Booking #: " + jail.BookingNumber, ex1.Message, "", ActionResultType.ERROR);

                }
            // Warrant handling. When the booking (whole-booking mode) or the charge (per-charge
            // mode) carries a warrant number, the case whose case number equals that warrant
            // number is updated instead of building a case. The method then returns true, skipping
            // every remaining step.
            try
                {

                // if processing warrant data, find and process it here
                if (theCharge == null)
                    {
                    // Whole-booking mode uses the booking-level warrant number from
                    // GetWarrantNumber.
                    if (jail.HasWarrantNumber())
                        {


                        // The booking is marked 2 and staged before the case lookup. It therefore
                        // counts as handled whether or not a case with that number exists.
                        jail.ReadyToProcess = 2;
                        jail.UnableToProcessReason = "";



                        SaveJailImportRecord(jail);

                        // Looks the case up by case number, using the warrant number as given by
                        // the booking.
                        oCase = GetWarrantCaseFromJailBooking(jail);

                        if (oCase != null)
                            {
                            if (theCharge != null)
                                {
                                if (oCase.CaseCharges != null)
                                    {
                                    foreach (cCaseCharge oCaseCharge in oCase.CaseCharges)
                                        {
                                        theCharge.CaseChargeID = oCaseCharge.CaseChargeID;
                                        }
                                    }


                                theCharge.CaseID = oCase.CaseID;
                                theCharge.CaseNumber = oCase.CaseNumber;
                                }

                            // The warrant case's ID and number are copied onto the booking and
                            // staged again, so the staging row links to that case.
                            jail.CaseID = oCase.CaseID;
                            jail.CaseNumber = oCase.CaseNumber;


                            SaveJailImportRecord(jail);


                            // The booking number is recorded on the warrant case itself.
                            oCase.BookingNumber = jail.BookingNumber;

                            oCase.Save(DateTime.Now);


                            // Only the first case charge receives the booking number, because the
                            // loop breaks after one save.
                            foreach (cCaseCharge oCaseCharge in oCase.CaseCharges)
                                {
                                oCaseCharge.BookingNumber = jail.BookingNumber;
                                if (theCharge != null)
                                    {
                                    oCaseCharge.RefNumber = theCharge.RefNumber;
                                    }
                                oCaseCharge.Save(DateTime.Now);
                                break;
                                }


                            // GetOfficer resolves the officer from the first charge's parsed
                            // officer name and badge. See that method for the order of matching
                            // rules.
                            int offID = GetOfficer(jail, agencyID);



                            if (offID > 0)
                                {
                                // ok add officer                                                      
                                cCaseParty coff = oCase.CaseParties.CreateNew("OFF");
                                // This path creates a new OFF case party with CreateNew. The main
                                // path further down instead reuses the first existing OFF party
                                // through GetCaseParty.
                                coff.PartyID = offID;
                                coff.Save();
                                oCase.SwornByOfficerID = offID;
                                oCase.OfficerID = offID;
                                oCase.Save(DateTime.Now);

                                // Only the first citation, if any, is reassigned to the officer.
                                if (oCase.Citations.Count() > 0)
                                    {
                                    oCase.Citations[0].OfficerID = offID;

                                    oCase.Citations[0].Save();
                                    }


                                // Fills the officer on process actions that have none. The loop
                                // further down then sets ExecuteOfficerPartyID on every action to
                                // offID, which is 0 when no officer was found.
                                foreach (cCaseProcessAction j2 in oCase.CaseProcessActions)
                                    {
                                    if (j2.ExecuteOfficerPartyID == 0)
                                        {
                                        j2.ExecuteOfficerPartyID = offID;
                                        j2.Save();
                                        }
                                    }

                                }
                            else
                                {
                                // warn officer not found                           
                                if (_importIssues != string.Empty)
                                    {
                                    _importIssues += "\r\n\r\n";
                                    }

                                string badgeNumber = string.Empty;
                                string ln = string.Empty;
                                string fn = string.Empty;

                                // The issue text names the officer parsed from the first charge.
                                // With no charges, both name parts stay empty.
                                foreach (ChargeDTO charge in jail.Charges)
                                    {
                                    ln = charge.OfficerParsedLastName();
                                    fn = charge.OfficerParsedFirstName();
                                    badgeNumber = string.Empty;
                                    break;
                                    }

                                _importIssues = _importIssues + "Could not Find Officer (" + ln + ", " + fn + ") with BadgeNumber= " + badgeNumber;
                                }

                            // Every process action on the warrant case is stamped with offID and
                            // the resolved agencyID, overwriting earlier values.
                            foreach (cCaseProcessAction j2 in oCase.CaseProcessActions)
                                {
                                j2.ExecuteOfficerPartyID = offID;
                                j2.ArrestPartyAgencyID = agencyID;

                                if (theCharge != null)
                                    {
                                    j2.ArrestDate = theCharge.ArrestDate;
                                    j2.ArrestOBTSNumber = theCharge.RefNumber;
                                    }

                                j2.Save();
                                }

                            WriteLog("Warrant #:" + jail.GetWarrantNumber() + " Found on Case(ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ")", "", "", ActionResultType.INFORMATION);



                            }
                        else
                            {
                            // No case carries this warrant number. Only a warning is logged, and
                            // the booking stays at state 2 as staged above.
                            WriteLog("Warrant #:" + jail.GetWarrantNumber() + " NO MATCHING CASE FOUND", "", "", ActionResultType.WARNING);
                            }


                        // Ends the import of a warrant booking. The defendant, charge, party,
                        // image, document and scheduling steps below do not run for it.
                        return true;

                        }



                    }
                else
                    {

                    //got a warrant number
                    if (theCharge.HasWarrantNumber())
                        {
                        // Per-charge warrant. Both the booking and the charge are marked 2 and
                        // staged before the lookup, which uses the charge's own WarrantNumber.
                        jail.ReadyToProcess = 2;
                        jail.UnableToProcessReason = "";
                        theCharge.ReadyToProcess = 2;
                        theCharge.UnableToProcessReason = "";



                        SaveJailImportRecord(jail);

                        // Looks up the case whose number equals the trimmed charge warrant number.
                        // A blank warrant number returns null.
                        oCase = GetWarrantCaseFromJailBookingCharge(theCharge);

                        if (oCase != null)
                            {
                            if (theCharge != null)
                                {
                                if (oCase.CaseCharges != null)
                                    {
                                    // The loop leaves theCharge.CaseChargeID set to the ID of the
                                    // last case charge enumerated. An empty charge list leaves it
                                    // unchanged.
                                    foreach (cCaseCharge oCaseCharge in oCase.CaseCharges)
                                        {
                                        theCharge.CaseChargeID = oCaseCharge.CaseChargeID;
                                        }

                                    }


                                theCharge.CaseID = oCase.CaseID;
                                theCharge.CaseNumber = oCase.CaseNumber;
                                }

                            jail.CaseID = oCase.CaseID;
                            jail.CaseNumber = oCase.CaseNumber;


                            SaveJailImportRecord(jail);


                            oCase.BookingNumber = jail.BookingNumber;

                            oCase.Save(DateTime.Now);


                            foreach (cCaseCharge oCaseCharge in oCase.CaseCharges)
                                {
                                oCaseCharge.BookingNumber = jail.BookingNumber;
                                if (theCharge != null)
                                    {
                                    oCaseCharge.RefNumber = theCharge.RefNumber;
                                    }
                                oCaseCharge.Save(DateTime.Now);
                                break;
                                }

                            // The officer is resolved as in the whole-booking warrant path, with a
                            // new OFF case party when one is found.
                            int offID = GetOfficer(jail, agencyID);


                            if (offID > 0)
                                {
                                // ok add officer                                                      
                                cCaseParty coff = oCase.CaseParties.CreateNew("OFF");
                                coff.PartyID = offID;
                                coff.Save();
                                oCase.SwornByOfficerID = offID;
                                oCase.OfficerID = offID;
                                oCase.Save(DateTime.Now);

                                if (oCase.Citations.Count() > 0)
                                    {
                                    oCase.Citations[0].OfficerID = offID;

                                    oCase.Citations[0].Save();
                                    }


                                foreach (cCaseProcessAction j2 in oCase.CaseProcessActions)
                                    {
                                    if (j2.ExecuteOfficerPartyID == 0)
                                        {
                                        j2.ExecuteOfficerPartyID = offID;
                                        j2.Save();
                                        }
                                    }


                                }
                            else
                                {
                                // warn officer not found                           
                                if (_importIssues != string.Empty)
                                    {
                                    _importIssues += "\r\n\r\n";
                                    }

                                string badgeNumber = string.Empty;
                                string ln = string.Empty;
                                string fn = string.Empty;

                                foreach (ChargeDTO charge in jail.Charges)
                                    {
                                    ln = charge.OfficerParsedLastName();
                                    fn = charge.OfficerParsedFirstName();
                                    badgeNumber = string.Empty;
                                    break;
                                    }

                                _importIssues = _importIssues + "Could not Find Officer (" + ln + ", " + fn + ") with BadgeNumber= " + badgeNumber;
                                }

                            // In per-charge mode, each process action also receives the charge's
                            // arrest date, and its reference number as ArrestOBTSNumber.
                            foreach (cCaseProcessAction j2 in oCase.CaseProcessActions)
                                {
                                j2.ExecuteOfficerPartyID = offID;
                                j2.ArrestPartyAgencyID = agencyID;

                                if (theCharge != null)
                                    {
                                    j2.ArrestDate = theCharge.ArrestDate;
                                    j2.ArrestOBTSNumber = theCharge.RefNumber;
                                    }

                                j2.Save();
                                }

                            WriteLog("Warrant #:" + theCharge.WarrantNumber + " Found on Case(ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ")", "", "", ActionResultType.INFORMATION);



                            }
                        else
                            {
                            WriteLog("Warrant #:" + theCharge.WarrantNumber + " NO MATCHING CASE FOUND", "", "", ActionResultType.WARNING);
                            }

                        // The per-charge warrant path also returns here, so the charge never
                        // reaches the case-building steps.
                        return true;

                        }

                    }



                }
            catch (Exception ex1)
                {

                WriteLog("Failed to handle warrant processing on Case (ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Booking #: " + jail.BookingNumber, ex1.Message, "", ActionResultType.ERROR);

                }
            // A booking still at state 0 is parked for the case list when HandleAddsByCaseList is
            // "true". It is staged with an "Adding Booking Number" reason, and the method returns
            // without building a case. State 1, set for merged duplicates or by UpdateJailData,
            // skips this check, so that booking goes on to build or update the case.
            try
                {

                //for now just update the  record and continue on and simply try to update the records next processing period

                if (jail.ReadyToProcess == 0 && JailServiceSettingSingleton.GetInstance().GetServiceSetting("HandleAddsByCaseList").ToLower() == "true")
                    {
                    jail.ReadyToProcess = 0;
                    jail.UnableToProcessReason = "Adding Booking Number: " + jail.BookingNumber;
                    SaveJailImportRecord(jail);
                    WriteLog("Booking #:" + jail.BookingNumber + " - Add Handled by Case List", "", "", ActionResultType.INFORMATION);
                    return true;
                    }



                }
            catch (Exception ex1)
                {

                WriteLog("Failed to handle adds by caselist on Case (ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Booking #: " + jail.BookingNumber, ex1.Message, "", ActionResultType.ERROR);

                }

            try
                {

                // CreatePendingCase is forced true for every booking that reaches this step.
                // CreateNewCase and the later staging save therefore always receive true.
                jail.CreatePendingCase = true;

                // Only a new case goes through CreateNewCase, with the configured court type and
                // the database's current time. An existing case keeps its court type until the
                // charge step may recalculate it.
                if (newRecord == true)
                    {
                    oCase.CourtTypeID = courtTypeID;
                    oCase.CreateNewCase(_dataLayer.DataBase.GetCurrentDateTime(), false, 0, jail.CreatePendingCase, false);
                    }

                // first verify that existing date is populated in case dates
                if (oCase.AgencyID == 0)
                    {
                    // Agency and jurisdiction are filled in only when they are empty, so values
                    // already on an existing case are kept.
                    oCase.AgencyID = agencyID;
                    }

                if (oCase.JurisdictionID == 0)
                    {
                    oCase.JurisdictionID = jurisdictionID;
                    }

                // A case with no open date gets the current time, and its open year is then taken
                // from the year part of CaseOpenDate.
                if (oCase.CaseOpenDate == DateTime.MinValue)
                    {
                    oCase.CaseOpenDate = DateTime.Now;
                    }

                if (oCase.CaseOpenYear == 0)
                    {
                    oCase.CaseOpenYear = oCase.CaseOpenDate.Year;
                    }

                oCase.BookingNumber = jail.BookingNumber;

                // update case status if needed              
                if (jail.CreatePendingCase == true)
                    {
                    // An empty or EFILEP status becomes PEND, and any other status is left as it
                    // is.
                    if (oCase.CaseStatus == string.Empty || oCase.CaseStatus == "EFILEP")
                        {
                        oCase.CaseStatus = "PEND";
                        }
                    else if (oCase.CaseStatus == string.Empty)
                        {
                        oCase.CaseStatus = "OPEN";
                        }
                    }

                // After this save, the case's ID and number are copied onto the charge and booking
                // DTOs. The staged rows and the later steps then refer to this case.
                oCase.Save(DateTime.Now);

                WriteLog("Jail Import - Case Saved(ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Booking #: " + jail.BookingNumber, "", "", ActionResultType.INFORMATION);

                if (theCharge != null)
                    {
                    theCharge.CaseID = oCase.CaseID;
                    theCharge.CaseNumber = oCase.CaseNumber;
                    }

                jail.CaseID = oCase.CaseID;
                jail.CaseNumber = oCase.CaseNumber;

                // A blank booking number does not stop the import; it only adds an issue.
                if (jail.BookingNumber.Trim() == string.Empty)
                    {
                    if (_importIssues != string.Empty)
                        {
                        _importIssues += "\r\n\r\n";
                        }
                    _importIssues += "Booking Number is blank";
                    }


                }
            catch (Exception ex1)
                {

                WriteLog("Failed to update case information on Case (ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Booking #: " + jail.BookingNumber, ex1.Message, "", ActionResultType.ERROR);

                }
            try
                {
                // Whole-booking mode matches every booking charge to a case charge by reference
                // number. Charges already on the case only get their booking and reference numbers
                // refreshed, and only new ones are filled in and have their statute resolved.
                if (theCharge == null)
                    {
                    //parse charges
                    cCaseCharge cCharge = null;
                    cStatute stat = null;
                    List<cStatute> stats = new List<cStatute>();

                    bool chargeWithUnKnownCourtTypeFound = false;
                    foreach (ChargeDTO charge in jail.Charges)
                        {
                        cCharge = null;
                        // Reference numbers are compared exactly, without trimming or case
                        // folding.
                        foreach (cCaseCharge cc in oCase.CaseCharges)
                            {
                            if (cc.RefNumber == charge.RefNumber)
                                {
                                cCharge = cc;
                                break;
                                }
                            }

                        bool isNew = false;

                        if (cCharge == null)
                            {
                            cCharge = oCase.CaseCharges.CreateNew();
                            isNew = true;

                            }

                        cCharge.BookingNumber = jail.BookingNumber;
                        cCharge.RefNumber = charge.RefNumber;

                        if (isNew)
                            {


                            // The offense date of a new case charge is taken from the arrest date.
                            cCharge.OffenseDate = charge.ArrestDate;


                            // GetStatute tries its match rules in a fixed order and records an
                            // issue itself when none matches. The state code and violation code
                            // are passed empty here.
                            cStatute foundState = GetStatute(charge.Statute, charge.OffenseDescription, "", "", agencyID);


                            int statuteID = 0;
                            // Statutes that have a court type are collected for GetHighestState. A
                            // statute with no default court type, or no statute at all, sets
                            // chargeWithUnKnownCourtTypeFound, which makes the court type fall
                            // back to courtTypeID unless some statute reports IsHighestLevel.
                            if (foundState != null)
                                {
                                statuteID = foundState.StatuteID;
                                stats.Add(foundState);
                                if (foundState.DefaultCourtTypeID <= 0)
                                    {
                                    chargeWithUnKnownCourtTypeFound = true;
                                    }
                                }
                            else
                                {
                                chargeWithUnKnownCourtTypeFound = true;
                                }

                            // An unmatched charge gets statute ID 0 and keeps the jail's offense
                            // description as its initial description.
                            cCharge.InitialStatuteID = statuteID;
                            cCharge.StatuteID = statuteID;

                            if (foundState == null)
                                {
                                cCharge.InitialStatuteDescription = charge.OffenseDescription;
                                }
                            else
                                {
                                cCharge.InitialStatuteDescription = foundState.StatuteShortDescription;
                                }

                            // Arrest data on the case charge comes straight from the charge DTO:
                            // agency, date, bond, OBTS, weapons, drugs and the agency's own case
                            // number.
                            cCharge.ArrestingAgencyID = agencyID;
                            cCharge.ArrestDate = charge.ArrestDate;
                            cCharge.BondAmount = charge.BondAmount;
                            cCharge.OBTSNumber = charge.OBTS;
                            cCharge.InitialChargeWeapons = charge.Weapons;
                            cCharge.InitialDrugType = charge.Drugs;
                            cCharge.ArrestingCaseNumber = charge.AgencyCaseNumber;


                            cCharge.Save(DateTime.Now);

                            // The new case charge ID is written back to the DTO, so
                            // SaveJailImportRecord stores the link in the staging charge row.
                            charge.CaseChargeID = cCharge.CaseChargeID;
                            }
                        }

                    // Picks the case court type from the new charges' statutes. Two statutes at
                    // different levels give the higher one's court type. A tie with different
                    // court types, or any unmatched charge, gives null, and the configured court
                    // type is used. When no charge is new, stats is empty and the case gets the
                    // configured courtTypeID.
                    stat = null;
                    stat = GetHighestState(stats, chargeWithUnKnownCourtTypeFound);
                    if (stat != null && stat.DefaultCourtTypeID > 0)
                        {
                        oCase.CourtTypeID = stat.DefaultCourtTypeID;
                        oCase.Save(DateTime.Now);
                        }
                    else
                        {
                        oCase.CourtTypeID = courtTypeID;
                        oCase.Save(DateTime.Now);
                        }

                    // Every booking charge DTO is pointed at the case, including charges that
                    // already existed on it.
                    foreach (ChargeDTO charge in jail.Charges)
                        {
                        charge.CaseID = oCase.CaseID;
                        charge.CaseNumber = oCase.CaseNumber;
                        }
                    }
                else
                    {
                    //parse charges
                    cCaseCharge cCharge = null;
                    // Per-charge mode handles only theCharge, in the same way. It recalculates the
                    // court type only when that charge is new to the case, so an existing case
                    // keeps its court type on repeat imports.
                    cStatute stat = null;
                    List<cStatute> stats = new List<cStatute>();
                    bool chargeWithUnKnownCourtTypeFound = false;
                    cCharge = null;
                    foreach (cCaseCharge cc in oCase.CaseCharges)
                        {
                        if (cc.RefNumber == theCharge.RefNumber)
                            {
                            cCharge = cc;
                            break;
                            }
                        }

                    bool isNew = false;

                    if (cCharge == null)
                        {
                        cCharge = oCase.CaseCharges.CreateNew();
                        isNew = true;

                        }

                    cCharge.BookingNumber = jail.BookingNumber;
                    cCharge.RefNumber = theCharge.RefNumber;

                    if (isNew)
                        {


                        cCharge.OffenseDate = theCharge.ArrestDate;


                        cStatute foundState = GetStatute(theCharge.Statute, theCharge.OffenseDescription, "", "", agencyID);


                        int statuteID = 0;
                        if (foundState != null)
                            {
                            statuteID = foundState.StatuteID;
                            stats.Add(foundState);
                            if (foundState.DefaultCourtTypeID <= 0)
                                {
                                chargeWithUnKnownCourtTypeFound = true;
                                }
                            }
                        else
                            {
                            chargeWithUnKnownCourtTypeFound = true;
                            }

                        cCharge.InitialStatuteID = statuteID;
                        cCharge.StatuteID = statuteID;

                        if (foundState == null)
                            {
                            cCharge.InitialStatuteDescription = theCharge.OffenseDescription;
                            }
                        else
                            {
                            cCharge.InitialStatuteDescription = foundState.StatuteShortDescription;
                            }

                        cCharge.ArrestingAgencyID = agencyID;
                        cCharge.ArrestDate = theCharge.ArrestDate;
                        cCharge.BondAmount = theCharge.BondAmount;
                        cCharge.OBTSNumber = theCharge.OBTS;
                        cCharge.InitialChargeWeapons = theCharge.Weapons;
                        cCharge.InitialDrugType = theCharge.Drugs;
                        cCharge.ArrestingCaseNumber = theCharge.AgencyCaseNumber;


                        cCharge.Save(DateTime.Now);

                        theCharge.CaseChargeID = cCharge.CaseChargeID;


                        // With one statute in the list, GetHighestState returns it when it has a
                        // court type, so the case takes that statute's court type. Otherwise the
                        // case gets the configured one.
                        stat = null;
                        stat = GetHighestState(stats, chargeWithUnKnownCourtTypeFound);
                        if (stat != null && stat.DefaultCourtTypeID > 0)
                            {
                            oCase.CourtTypeID = stat.DefaultCourtTypeID;
                            oCase.Save(DateTime.Now);
                            }
                        else
                            {
                            oCase.CourtTypeID = courtTypeID;
                            oCase.Save(DateTime.Now);
                            }

                        theCharge.CaseID = oCase.CaseID;
                        theCharge.CaseNumber = oCase.CaseNumber;
                        }

                    }

                }
            catch (Exception ex1)
                {

                WriteLog("Failed to update charge on Case (ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Booking #: " + jail.BookingNumber, ex1.Message, "", ActionResultType.ERROR);

                }

            try
                {

                //parse defendant
                int addressID = 0;
                int partyID = 0;
                cParty party = null;
                party = null;
                // AddPartyToCase finds or creates the inmate's party, adds a name, address and
                // phone if they are new, and reports the chosen address ID through addressID.
                party = AddPartyToCase(oCase, jail.Inmate, "DEF", out addressID);

                if (party != null)
                    {
                    partyID = party.PartyID;
                    }

                //set defendant
                if (partyID != 0)
                    {
                    // The first defendant changes only when a party was found or created.
                    oCase.FirstDefendantID = partyID;
                    }

                // FirstPlaintiffID is always overwritten with ptID, which is 0 when no court type
                // was found.
                oCase.FirstPlaintiffID = ptID;
                oCase.Save(DateTime.Now);

                if (partyID != 0)
                    {
                    // GetCaseParty returns the first DEF case party or creates one. The case keeps
                    // one defendant entry, whose party is replaced here.
                    cCaseParty cparty = GetCaseParty(oCase, "DEF");
                    cparty.PartyID = partyID;
                    cparty.Save();

                    // The address is linked only when the case party has no address links yet, so
                    // repeated imports do not add more.
                    if (addressID != 0 && cparty.CasePartyAddresses.Count() == 0)
                        {
                        FENRIZA.Court.Business.cCasePartyAddress cpad = cparty.CasePartyAddresses.CreateNew();
                        cpad.CasePartyID = cparty.CasePartyID;
                        cpad.PartyAddressID = addressID;
                        cpad.Save();
                        }
                    }
                else
                    {
                    if (_importIssues != string.Empty)
                        {
                        _importIssues += "\r\n\r\n";
                        }

                    _importIssues = _importIssues + "Could not Find Defendant with Name= " + jail.Inmate.LastName + ", " + jail.Inmate.FirstName;
                    }
                }
            catch (Exception ex1)
                {

                WriteLog("Failed to update defendant on Case (ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Booking #: " + jail.BookingNumber, ex1.Message, "", ActionResultType.ERROR);

                }

            try
                {

                //set plaintiff
                if (ptID > 0)
                    {
                    // The plaintiff entry is set only when the court type supplied a default
                    // plaintiff party.
                    cCaseParty cparty = GetCaseParty(oCase, "PLTF");
                    cparty.PartyID = ptID;
                    cparty.Save();
                    }
                }
            catch (Exception ex1)
                {

                WriteLog("Failed to update plaintiff on Case (ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Booking #: " + jail.BookingNumber, ex1.Message, "", ActionResultType.ERROR);

                }

            try
                {

                // Resolves the officer again for the main path, since the warrant paths have
                // already returned. This call sets the _officerRule that is logged at the end.
                int offID = GetOfficer(jail, agencyID);



                if (offID > 0)
                    {
                    // ok add officer
                    cCaseParty cparty = GetCaseParty(oCase, "OFF");
                    // Unlike the warrant path, the first existing OFF case party is reused rather
                    // than a new one being created.
                    cparty.PartyID = offID;
                    cparty.Save();
                    oCase.SwornByOfficerID = offID;
                    oCase.OfficerID = offID;
                    oCase.Save(DateTime.Now);

                    // As in the warrant path, only the first citation is moved to the officer.
                    if (oCase.Citations.Count() > 0)
                        {
                        oCase.Citations[0].OfficerID = offID;

                        oCase.Citations[0].Save();
                        }

                    }
                else
                    {
                    // warn officer not found                           
                    if (_importIssues != string.Empty)
                        {
                        _importIssues += "\r\n\r\n";
                        }

                    // The issue names the first charge's parsed officer; with no charges the names
                    // stay empty.
                    string badgeNumber = string.Empty;
                    string ln = string.Empty;
                    string fn = string.Empty;

                    foreach (ChargeDTO charge in jail.Charges)
                        {
                        ln = charge.OfficerParsedLastName();
                        fn = charge.OfficerParsedFirstName();
                        badgeNumber = string.Empty;
                        break;
                        }

                    _importIssues = _importIssues + "Could not Find Officer (" + ln + ", " + fn + ") with BadgeNumber= " + badgeNumber;

                    }
                }
            catch (Exception ex1)
                {

                WriteLog("Failed to update officer on Case (ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Booking #: " + jail.BookingNumber, ex1.Message, "", ActionResultType.ERROR);

                }

            try
                {

                //parse other parties
                cParty party = null;
                int partyID = 0;
                int addressID = 0;

                cPartyImage photo = null;
                foreach (PartyDTO partyDto in jail.OtherParties)
                    {
                    party = null;
                    // PartyType maps case-insensitively: "witness" to WIT, "victim" to VICT, and
                    // anything else, including null, to OTH. For these three types AddPartyToCase
                    // skips the case-party match and searches all parties.
                    party = AddPartyToCase(oCase, partyDto, (partyDto.PartyType ?? "").Trim().ToLower() == "witness" ? "WIT" : (partyDto.PartyType ?? "").Trim().ToLower() == "victim" ? "VICT" : "OTH", out addressID); 

                    if (party != null)
                        {
                        partyID = party.PartyID;
                        }

                    //set party
                    if (partyID != 0)
                        {
                        cCaseParty cpartyx = null;

                        // Reuses an existing case party of the same type for this party on this
                        // case, or creates one. The default branch picks nothing when the party is
                        // already the case's first defendant.
                        switch((partyDto.PartyType ?? "").Trim().ToLower())
                            {
                            case "witness":
                            {
 				                cpartyx = oCase.CaseParties.GetByCasePartyTypeCaseIDPartyID("WIT", oCase.CaseID, partyID);
                                if (cpartyx == null)
                                    {
                                    cpartyx = oCase.CaseParties.CreateNew("WIT");
                                    }
                                break;
                                }
                            case "victim":
                            {
 				                cpartyx = oCase.CaseParties.GetByCasePartyTypeCaseIDPartyID("VICT", oCase.CaseID, partyID);
                                 if (cpartyx == null)
                                    {
                                    cpartyx = oCase.CaseParties.CreateNew("VICT");
                                    }

                                break;
                                }
                            default:
                                {
                                if (oCase.FirstDefendantID != partyID)
                                    {
 				                    cpartyx = oCase.CaseParties.GetByCasePartyTypeCaseIDPartyID("OTH", oCase.CaseID, partyID);
                                    if (cpartyx == null)
                                        {
                                        cpartyx = oCase.CaseParties.CreateNew("OTH");
                                        }
                                    }
                                break;
                                }
                            }
                        cpartyx.PartyID = partyID;
                        cpartyx.Save();

                        // Unlike the defendant step, an address link is added whenever an address
                        // ID is known.
                        if (addressID != 0)
                            {
                            FENRIZA.Court.Business.cCasePartyAddress cpad = cpartyx.CasePartyAddresses.CreateNew();
                            cpad.CasePartyID = cpartyx.CasePartyID;
                            cpad.PartyAddressID = addressID;
                            cpad.Save();
                            }

                        // Images are compared with the party's existing images by
                        // PartyImageImportID against PartyImageID. New images are linked to both
                        // the party and the case, and the image data is saved as "JPG" with image
                        // number 1.
                        foreach (PartyImageDTO photDto in partyDto.PartyImages)
                            {
                            photo = null;
                            foreach (cPartyImage img in party.PartyImages)
                                {
                                if (photDto.PartyImageImportID == img.PartyImageID)
                                    {
                                    photo = img;
                                    break;
                                    }

                                if (photo == null)
                                    {
                                    photo = party.PartyImages.CreateNew();
                                    photo.PartyID = party.ID();
                                    photo.CaseID = oCase.CaseID;
                                    photo.Save();
                                    photDto.PartyImageImportID = photo.PartyImageID;

                                    photo.SaveImage(photDto.GetPhotoImage(), 1, photDto.ImageType, photDto.Description, "JPG");
                                    }
                                else
                                    {
                                    photo.Images[0].DeleteAll();
                                    photo.SaveImage(photDto.GetPhotoImage(), 1, photDto.ImageType, photDto.Description, "JPG");
                                    }
                                }

                            // A party with no existing images gets a new image from this check
                            // after the loop.
                            if (photo == null)
                                {
                                photo = party.PartyImages.CreateNew();
                                photo.PartyID = party.ID();
                                photo.CaseID = oCase.CaseID;
                                photo.Save();
                                photDto.PartyImageImportID = photo.PartyImageID;

                                photo.SaveImage(photDto.GetPhotoImage(), 1, photDto.ImageType, photDto.Description, "JPG");
                                }
                            }
                        }
                    else
                        {
                        if (_importIssues != string.Empty)
                            {
                            _importIssues += "\r\n\r\n";
                            }

                        _importIssues = _importIssues + "Could not Find Party with Name= " + partyDto.LastName + ", " + partyDto.FirstName;
                        }
                    }
                }
            catch (Exception ex1)
                {

                WriteLog("Failed to add Other parties on Case (ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Booking #: " + jail.BookingNumber, ex1.Message, "", ActionResultType.ERROR);

                }

            try
                {

                //parse inmate pictures
                cPartyImage photo = null;

                // Images attach to the case's first defendant party. Nothing is saved when that
                // party is missing.
                if (oCase.FirstDefendant != null && oCase.FirstDefendant.Party != null)
                    {
                    cParty party = oCase.FirstDefendant.Party;

                    // The inmate's image DTOs are copied into a separate list, and the loop runs
                    // over that copy.
                    List<PartyImageDTO> photos = new List<PartyImageDTO>();

                    foreach (PartyImageDTO photDto in jail.Inmate.PartyImages)
                        {
                        photos.Add(photDto);
                        }

                    foreach (PartyImageDTO photDto in photos)
                        {
                        photo = null;
                        // Only the first existing image is compared, because both inner branches
                        // end the loop. If its PartyImageID equals the DTO's PartyImageImportID,
                        // it is kept as it is. Otherwise a new image is created, and its ID is
                        // written back to the DTO.
                        foreach (cPartyImage img in party.PartyImages)
                            {
                            if (photDto.PartyImageImportID == img.PartyImageID)
                                {
                                photo = img;
                                break;
                                }

                            if (photo == null)
                                {
                                photo = party.PartyImages.CreateNew();
                                photo.PartyID = party.ID();
                                photo.CaseID = oCase.CaseID;
                                photo.Save();
                                photDto.PartyImageImportID = photo.PartyImageID;

                                photo.SaveImage(photDto.GetPhotoImage(), 1, photDto.ImageType, photDto.Description, "JPG");
                                break;

                                }
                            else
                                {
                                photo.Images[0].DeleteAll();
                                photo.SaveImage(photDto.GetPhotoImage(), 1, photDto.ImageType, photDto.Description, "JPG");
                                break;
                                }
                            }

                        // A defendant with no images yet gets a new one here.
                        if (photo == null)
                            {
                            photo = party.PartyImages.CreateNew();
                            photo.PartyID = party.ID();
                            photo.CaseID = oCase.CaseID;
                            photo.Save();
                            photDto.PartyImageImportID = photo.PartyImageID;

                            photo.SaveImage(photDto.GetPhotoImage(), 1, photDto.ImageType, photDto.Description, "JPG");
                            }
                        }
                    }
                }
            catch (Exception ex1)
                {

                WriteLog("Failed Update PartyImage on Case (ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Booking #: " + jail.BookingNumber, ex1.Message, "", ActionResultType.ERROR);

                }

            try
                {

                //parse documents 
                foreach (DocumentDTO d in jail.Documents)
                    {

                    // Documents already hidden are skipped. A document with an invalid extension
                    // is marked hidden in the DTO, which the final staging save records, and
                    // reported as an issue. The rest go to UpdateDocumentDataFromJailData with the
                    // case.
                    if (d.HideFromCourtDocuments == false)
                        {
                        if (d.IsValidDocExtension() == false)
                            {
                            d.HideFromCourtDocuments = true;

                            if (_importIssues != string.Empty)
                                {
                                _importIssues += "\r\n\r\n";
                                }
                            _importIssues = _importIssues + "Document has invalid extension: " + d.Extension;
                            }
                        else
                            {
                            Globals.UpdateDocumentDataFromJailData(d, oCase);
                            }
                        }
                    }
                }
            catch (Exception ex1)
                {

                WriteLog("Failed Update Documents on Case (ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Booking #: " + jail.BookingNumber, ex1.Message, "", ActionResultType.ERROR);

                }



            // now auto schedule if we need to
            try
                {
                // skipautoschedule parses as false when it is missing or not a boolean, so
                // scheduling runs by default, and then only for cases with no events yet.
                string skipAutoScheduleStr = JailServiceSettingSingleton.GetInstance().GetServiceSetting("skipautoschedule");

                bool skipAutoSchedule = false;

                Boolean.TryParse(skipAutoScheduleStr, out skipAutoSchedule);


                if (skipAutoSchedule == false)
                    {
                    if (oCase.CaseEvents == null || oCase.CaseEvents.Count() == 0)
                        {
                        oCase.CheckAndSetEventIfNeeded();
                        }//end check event count

                    }
                }
            catch (Exception ex4)
                {
                // A scheduling failure becomes an import issue rather than a log error, so it is
                // stored with the booking's ImportErrors.
                if (_importIssues != string.Empty)
                    {
                    _importIssues += "\r\n\r\n";
                    }
                _importIssues = _importIssues + "Could not check and auto schedule if needed on the case due to error: " + ex4.Message;
                }


            //update the rules used log 
            WriteLog("Officer Match for Case(ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Booking #: " + jail.BookingNumber, _officerRule, "", ActionResultType.INFORMATION);
            //update the rules used log 
            WriteLog("Statute Match for Case(ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Booking #: " + jail.BookingNumber, _statuteRule, "", ActionResultType.INFORMATION);


            //Check and handle the import issue here
            if (this._importIssues != string.Empty)
                {
                // Issues are stored with "|" between them. For example, an agency miss followed by
                // a blank booking number is stored as "Could not Find Agency with Agency=
                // X|Booking Number is blank".
                jail.ImportErrors = this._importIssues.Replace("\r\n\r\n", "|");

                WriteLog("Import Issues for Case(ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Booking #: " + jail.BookingNumber, ""," Issues=" + this._importIssues.Replace("\r\n\r\n", "|"), ActionResultType.WARNING);
                }

            if (theCharge != null)
                {
                theCharge.CaseNumber = oCase.CaseNumber;
                }

            jail.CaseNumber = oCase.CaseNumber;
            // Reaching this point marks the booking processed (2) even when issues were recorded;
            // the issues travel with it in ImportErrors.
            jail.ReadyToProcess = 2;



            // The final staging save also stores every CaseID, CaseChargeID and hidden flag set
            // above.
            SaveJailImportRecord(jail);

            // Now we have processed the charge and the case so flag earlier processed records with the same numbers as skipped
            FlagPreviousImportRecordsAsSkipped(jail, theCharge);
                               
                     

            }
        catch (Exception ex)
            {
            // Anything that escapes the step blocks is rethrown, wrapped with the booking number.
            // Neither ProcessRecords nor ImportJailData(List) catches it, so it reaches their
            // caller and the remaining records in that pass are not processed.
            throw new Exception("Import Jail Exception for Booking #: " + jail.BookingNumber, ex);
            }
        finally
            {
            // Disposes the case on every exit, including the early returns for duplicates,
            // warrants and case-list adds.
            if (oCase != null)
                {
                oCase.Dispose();
                }
            }
            // Every return in this method gives true. Problems surface as issues, log entries or
            // exceptions, never as false.
            return true;
            }

        /// <summary>
        /// getHighestState: this function gets the highest state statute
        /// </summary>
        /// <param name="stats">list of cStatutes</param>
        /// <param name="chargeWithUnKnownCourtTypeFound">known court types found or not</param>
        /// <returns>cStatute state</returns>
        private cStatute GetHighestState(List<cStatute> stats, bool chargeWithUnKnownCourtTypeFound)
            {
            // Chooses the statute whose court type the case should take. Statutes without a
            // positive DefaultCourtTypeID are left out, and the rest are visited from the highest
            // LevelValue down.
            List<cStatute> compareStatutes = new List<cStatute>();
            cStatute theHighestStatute = null;
            bool sameValueFound = false;

            foreach (cStatute st in stats.Where(t => t.DefaultCourtTypeID > 0).OrderByDescending(t => t.LevelValue()))
                {
                // A statute that reports IsHighestLevel is returned at once, before the
                // unknown-court-type check below, so it wins even when another charge had no
                // statute.
                if (st.IsHighestLevel())
                    {
                    //found the highest state and no other state will need to be tested has it is obvisoulyt
                    return st;
                    }
                else if (theHighestStatute == null)
                    {
                    //if the first value in the list has has not specified a level of the crime then
                    //it becomes the default state to check against all other states
                    theHighestStatute = st;
                    // The first statute visited becomes the reference level, and the comparison
                    // list starts with it.
                    compareStatutes.Clear();
                    compareStatutes.Add(st);
                    }
                else if (st.LevelValue() > theHighestStatute.LevelValue())
                    {
                    theHighestStatute = st;
                    sameValueFound = false;
                    compareStatutes.Clear();
                    compareStatutes.Add(st);//should be the same as the above the ordered statement      

                    }
                else if (st.LevelValue() == theHighestStatute.LevelValue())
                    {
                    // Statutes tied with the current highest level are collected in
                    // compareStatutes.
                    sameValueFound = true;
                    compareStatutes.Add(st);
                    }
                }
            // Any charge with no statute or no court type makes the result null. The callers then
            // use the configured court type.
            if (chargeWithUnKnownCourtTypeFound)
                {
                return null;
                }
                
            //if no same value found then return statute
            if (sameValueFound == false)
                {
                // With no ties, the highest statute is returned. For an empty list that is null.
                return theHighestStatute;
                }


            // With ties, the result stands only if all tied statutes share one court type. For
            // example, levels 3, 3, 1 with court types 5, 5, 2 return the first level-3 statute,
            // while court types 5 and 6 at level 3 return null.
            int defaultCourtTypeID = 0;
            if (theHighestStatute != null)
                {
                defaultCourtTypeID = theHighestStatute.DefaultCourtTypeID;
                }

            foreach (cStatute stt in compareStatutes)
                {
                if (stt.DefaultCourtTypeID != defaultCourtTypeID)
                    {
                    return null;
                    }
                }

            return theHighestStatute;

            }

        /// <summary>
        /// UpdateJailData: this function updates that jail data
        /// </summary>
        /// <param name="jail">BookingDTO Jail object</param>
        /// <param name="charge">ChargeDTO charge object</param>
        /// <returns>True or False</returns>
        private bool UpdateJailData(BookingDTO jail, ChargeDTO charge)
            {
            // Finds the case for the booking, or for the booking plus charge. With no case,
            // ImportJailData runs with newRecord false and creates one. With a case and
            // HandleUpdatesByCaseList set to "true", a record not already at 1 is parked at 0 for
            // the case list. Otherwise the record is forced to 1 and merged into the case.
            cCase oCase = new cCase(_dataLayer.DataBase, Globals);
            try
                {
                oCase = GetCaseFromJailBookingChargeIfChargePassed(jail, charge);
                if (oCase != null && oCase.CaseID > 0)
                    {
                    // Turning the setting off forces state 1 on the record and, in per-charge
                    // mode, on the charge, so the update is applied at once.
                    if (JailServiceSettingSingleton.GetInstance().GetServiceSetting("HandleUpdatesByCaseList").ToLower() != "true")
                        {
                        if (charge != null)
                            {
                            charge.ReadyToProcess = 1;
                            }

                        jail.ReadyToProcess = 1;
                        }

                    // In per-charge mode the charge's state decides, not the booking's.
                    if (charge != null)
                        {
                        if (charge.ReadyToProcess == 1)
                            {
                            return ImportJailData(jail, false, charge);
                            }
                        }
                    else if (jail.ReadyToProcess == 1)
                        {
                        return ImportJailData(jail, false, charge);
                        }

                    // Parks the update: the record is staged at 0 with an "Update booking Number"
                    // reason, and the case is left as it is.
                    WriteLog("Update jail - Save To Case List for Booking #:" + jail.BookingNumber, "", "", ActionResultType.INFORMATION);

                    if (charge != null)
                        {
                        charge.ReadyToProcess = 0;
                        }
                    jail.ReadyToProcess = 0;
                    jail.UnableToProcessReason = "Update booking Number: " + jail.BookingNumber;
                    SaveJailImportRecord(jail);

                    return true;
                    }
                // No case is found, so the update is imported and ImportJailData creates the case.
                return ImportJailData(jail, false, charge);
                }
            catch (Exception ex)
                {
                // Wraps failures with the booking number; they reach the caller of ProcessRecords.
                throw new Exception("Update Jail Exception for Booking #: " + jail.BookingNumber, ex);
                }
            finally
                {
                if (oCase != null)
                    {
                    oCase.Dispose();
                    }
                }
            }

        /// <summary>
        /// DeleteJailData: this function deletes that jail data
        /// </summary>
        /// <param name="jail">BookingDTO Jail object</param>
        /// <param name="charge">ChargeDTO charge object</param>
        /// <returns>True or False</returns>
        private bool DeleteJailData(BookingDTO jail, ChargeDTO charge)
            {
            // Closes the matching case rather than deleting it. Only a record already at state 1
            // acts; any other state parks it at 0 for the case list. When no case matches, the
            // record is marked 2 with a not-found reason, and older unprocessed staging rows are
            // still cleared.
            WriteLog("Delete Jail Record for Booking #:" + jail.BookingNumber, "", "", ActionResultType.INFORMATION);

            cCase oCase = new cCase(_dataLayer.DataBase, Globals);
            try
                {
                oCase = GetCaseFromJailBookingChargeIfChargePassed(jail, charge);
                if (oCase != null && oCase.CaseID > 0)
                    {
                    // Chooses the closing status from the CaseStatus lookups: the code "void" if
                    // one exists, otherwise "clos", both compared trimmed and case-insensitively.
                    // If neither exists the status stays as it was, but the close date is still
                    // set.
                    if (jail.ReadyToProcess == 1)
                        {
                        string caseStatus = oCase.CaseStatus;

                        bool foundClosedStatus = false;

                        foreach (cLookup look in Globals.Lookups.Where(t => t.LookupGroup == "CaseStatus"))
                            {
                            if (look.Code.Trim().ToLower() == "void")
                                {
                                caseStatus = look.Code;
                                foundClosedStatus = true;
                                break;
                                }
                            }

                        //if void not found then search for close status in case jail record is 
                        //no longer around
                        if (foundClosedStatus == false)
                            {
                            foreach (cLookup look in Globals.Lookups.Where(t => t.LookupGroup == "CaseStatus"))
                                {
                                if (look.Code.Trim().ToLower() == "clos")
                                    {
                                    caseStatus = look.Code;
                                    foundClosedStatus = true;
                                    break;
                                    }
                                }
                            }



                        // The chosen code is stored exactly as it appears in the lookup table.
                        oCase.CaseStatus = caseStatus;
                        oCase.CaseCloseDate = DateTime.Now;

                        oCase.Save(DateTime.Now);

                        if (charge != null)
                            {
                            charge.ReadyToProcess = 2;
                            }
                        jail.ReadyToProcess = 2;
                        SaveJailImportRecord(jail);

                        // Once the case is closed, staging rows for the same numbers that are
                        // still below state 2 are marked skipped.
                        ClearAnyUnprocessedJailImportRecords(jail, charge);
                        }
                    else
                        {
                        // A delete not yet cleared for processing is staged at 0 with a reason, so
                        // it goes through the case list.
                        if (charge != null)
                            {
                            charge.ReadyToProcess = 0;
                            }
                        jail.ReadyToProcess = 0;
                        jail.UnableToProcessReason = "Delete BookingNumber: " + jail.BookingNumber;
                        SaveJailImportRecord(jail);
                        }

                    }
                else
                    {
                    // A delete with no matching case is treated as done (2) and still clears older
                    // unprocessed staging rows.
                    if (charge != null)
                        {
                        charge.ReadyToProcess = 2;
                        }
                    jail.ReadyToProcess = 2;
                    jail.UnableToProcessReason = "Delete Not Found BookingNumber: " + jail.BookingNumber;
                    SaveJailImportRecord(jail);

                    ClearAnyUnprocessedJailImportRecords(jail, charge);
                    }
                return true;
                }
            finally
                {
                if (oCase != null)
                    {
                    oCase.Dispose();
                    }
                }
            }



        /// <summary>
        /// Chooses where the warrant number comes from: the booking when no charge is given, the
        /// charge otherwise.
        /// </summary>
        private cCase GetWarrantCaseFromJailBookingChargeIfChargePassed(BookingDTO jail,ChargeDTO charge)
            {
            if (charge == null)
                {
                return GetWarrantCaseFromJailBooking(jail);
                }

            return GetWarrantCaseFromJailBookingCharge(charge);
            }

        /// <summary>
        /// Chooses how the case is found: by booking number alone when no charge is given, or by
        /// booking number together with the charge reference number.
        /// </summary>
        private cCase GetCaseFromJailBookingChargeIfChargePassed(BookingDTO jail, ChargeDTO charge)
            {
            if (charge == null)
                {
                return GetCaseFromJailBooking(jail);
                }

            return GetCaseFromJailBookingCharge(jail, charge);
            }

        /// <summary>
        /// Returns null for a missing charge or a blank warrant number; otherwise the case whose
        /// case number equals the trimmed warrant number.
        /// </summary>
        private cCase GetWarrantCaseFromJailBookingCharge(ChargeDTO charge)
            {
            if (charge == null || (charge.WarrantNumber ?? "").Trim() == "")
                {
                return null;
                }


            return Globals.GetCaseFromCaseNumber((charge.WarrantNumber ?? "").Trim());
            }

        /// <summary>
        /// Booking number and reference number must both be non-blank. They are then passed to the
        /// lookup untrimmed.
        /// </summary>
        private cCase GetCaseFromJailBookingCharge(BookingDTO jail, ChargeDTO charge)
            {
            if (jail == null || (jail.BookingNumber ?? "").Trim() == "" || charge == null || (charge.RefNumber ?? "").Trim() == "")
                {
                return null;
                }


            return Globals.GetCaseByBookingNumberAndRefNumber(jail.BookingNumber, charge.RefNumber);
            }

        /// <summary>
        /// Blank warrant numbers return null. A non-blank one is passed as GetWarrantNumber returns
        /// it, untrimmed.
        /// </summary>
        private cCase GetWarrantCaseFromJailBooking(BookingDTO jail)
            {
            if ((jail.GetWarrantNumber() ?? "").Trim() == "")
                {
                return null;
                }


            return Globals.GetCaseFromCaseNumber(jail.GetWarrantNumber());
            }

        /// <summary>
        /// Blank booking numbers return null without querying.
        /// </summary>
        private cCase GetCaseFromJailBooking(BookingDTO jail)
            {
            if ((jail.BookingNumber ?? "").Trim() == "")
                {
                return null;
                }


            return Globals.GetCaseFromBookingNumber(jail.BookingNumber);
            }

        /// <summary>
        /// Marks staging rows below state 2 as 3 with "Skipped due to Future Delete". With a
        /// charge, only charge rows with the same reference number whose booking row has the same
        /// booking number and is also below 2 are changed. Without a charge, the booking rows are
        /// changed.
        /// </summary>
        private void ClearAnyUnprocessedJailImportRecords(BookingDTO jail, ChargeDTO charge)
            {
            if (charge == null)
                {
                ClearAnyUnprocessedJailImportRecords(jail);
                return;
                }
            string query = string.Empty; 

            // Single quotes in the numbers are doubled so the SQL literal stays well-formed. For
            // example, a reference number AB'12 is written as 'AB''12'.
            query = "Update tblJailBookingCharge set ReadyToProcess = 3, UnableToProcessReason='Skipped due to Future Delete' Where ReadyToProcess < 2 And RefNumber = '" + charge.RefNumber.Replace("'", "''") + "' and jailbookingid in(select jailbookingid from tbljailbooking Where ReadyToProcess < 2 And BookingNumber = '" + jail.BookingNumber.Replace("'", "''") + "')";

            Globals.Database.ExecuteNonQuery(query);

            
            }

        /// <summary>
        /// After a completed import, other booking rows with the same booking number that are
        /// already at state 2 are marked 3 with "Skipped due to Future Update". The current row,
        /// found by JailImportID, is left alone.
        /// </summary>
        private void FlagPreviousImportRecordsAsSkipped(BookingDTO jail, ChargeDTO charge)
            { 
           string query = string.Empty;

            //clear anything that has the same booking number as thsi one

            query = "Update tblJailBooking set ReadyToProcess = 3, UnableToProcessReason='Skipped due to Future Update' Where ReadyToProcess = 2 AND JailBookingID <> " + jail.JailImportID + " AND BookingNumber = '" + jail.BookingNumber.Replace("'", "''") + "'";
            // Quotes are doubled as in the delete query, and the current row is excluded by its
            // numeric staging ID.
            Globals.Database.ExecuteNonQuery(query);


            if (charge != null)
                { 
            // Per-charge mode does the same for charge rows with the same reference number, apart
            // from this charge's ChargeImportID. This query matches on reference number alone,
            // across all bookings.
            query = "Update tblJailBookingCharge set ReadyToProcess = 3, UnableToProcessReason='Skipped due to Future Update' Where ReadyToProcess = 2 AND JailBookingChargeID <> " + charge.ChargeImportID + " AND RefNumber = '" + charge.RefNumber.Replace("'", "''") + "'";
                Globals.Database.ExecuteNonQuery(query);

                }
            }

        /// <summary>
        /// Whole-booking form of the delete cleanup: every booking row with this booking number
        /// still below state 2 becomes 3.
        /// </summary>
        private void ClearAnyUnprocessedJailImportRecords(BookingDTO jail)
            {
            string query = string.Empty;
            query = "Update tblJailBooking set ReadyToProcess = 3, UnableToProcessReason='Skipped due to Future Delete' Where ReadyToProcess < 2 And BookingNumber = '" + jail.BookingNumber.Replace("'", "''") + "'";

             Globals.Database.ExecuteNonQuery(query);
            }


        /// <summary>
        /// RollBackHandler:
        /// </summary>
        /// <param name="pex"></param>
        private void RollBackHandler(cRollBackException pex)
            {
            // Throws whenever the database signals a rollback, with the rollback exception as the
            // inner exception.
            throw new Exception("RollBackHandler Exception",pex);
            }


            

        /// <summary>
        /// saveJailImportRecord:
        /// </summary>
        /// <param name="jail">BookingDTO Jail object</param>
        /// <returns></returns>
        private bool SaveJailImportRecord(BookingDTO jail)
            {
            // Writes the booking DTO and all its children to the staging tables. A positive ID
            // loads the existing row to update; otherwise a new row is created. Each generated ID
            // is written back to its DTO, so the next save of the same DTO updates those rows
            // instead of inserting new ones.
            cJailBooking booking = new cJailBooking(this.Globals.Database, this.Globals);

            // A JailImportID of 0 or less means the booking has never been staged.
            if (jail.JailImportID > 0)
                {
                booking.Load(jail.JailImportID);
                }

            booking.CaseID = jail.CaseID;
            booking.BookingNumber = jail.BookingNumber;
            booking.DateTimeIn = jail.DateTimeIn;
            booking.Obts = jail.OBTS;
            booking.Juvenile = jail.Juvenile;
            booking.Sealed = jail.Sealed;
            booking.Comments = jail.Comments;
            booking.JailReferenceNumber = jail.JailRefNumber;
            booking.JailPartyReferenceNumber = jail.JailPartyRefNumber;
            booking.DateConfined = jail.DateConfined;
            booking.Custody = jail.Custody;
            booking.Agency = jail.Agency;
            booking.JurisdictionNumber = jail.JurisdictionNumber;
            booking.CaseNumber = jail.CaseNumber;
            booking.CreatePendingCase = jail.CreatePendingCase;
            booking.ImportErrors = jail.ImportErrors;
            booking.RawImportData = jail.RawImportData;
            booking.UpdateType = jail.UpdateType;
            booking.ReadyToProcess = jail.ReadyToProcess;
            booking.UnableToProcessReason = jail.UnableToProcessReason;
            booking.ReleaseDate = jail.ReleaseDate;
            booking.ReleasedBy = jail.ReleasedBy;
            booking.InmateStatus = jail.InmateStatus;
            booking.ReleaseReason = jail.ReleaseReason;
            booking.ReleasedToWhom = jail.ReleasedToWhom;

            // inmate data
            if (jail.Inmate != null)
                {
                // Inmate fields also change some booking fields. Custody is replaced by the
                // inmate's RefNumber, while Comments and the two jail reference numbers come from
                // the inmate only when the booking's own values are blank.
                booking.PartyID = jail.Inmate.PartyID;
                booking.prefixName = jail.Inmate.prefixName;
                booking.MiddleName = jail.Inmate.MiddleName;
                booking.LastName = jail.Inmate.LastName;
                booking.FirstName = jail.Inmate.FirstName;
                booking.SuffixName = jail.Inmate.SuffixName;
                booking.AliasName = jail.Inmate.AliasName;
                booking.AddressType = jail.Inmate.AddressType;
                booking.Address1 = jail.Inmate.Address1;
                booking.Address2 = jail.Inmate.Address2;
                booking.City = jail.Inmate.City;
                booking.State = jail.Inmate.State;
                booking.ZipCode = jail.Inmate.Zip;
                booking.Country = jail.Inmate.Country;
                booking.DateOfBirth = jail.Inmate.DOB;
                booking.PhoneType = jail.Inmate.PhoneType;
                booking.Phone = jail.Inmate.Phone;
                booking.Email = jail.Inmate.Email;
                booking.Race = jail.Inmate.Race;
                booking.Gender = jail.Inmate.Gender;
                booking.Height = jail.Inmate.Height;
                booking.Weight = jail.Inmate.Weight;
                booking.HairColor = jail.Inmate.HairColor;
                booking.EyeColor = jail.Inmate.EyeColor;
                booking.IdentifyingCharacteristics = jail.Inmate.IdentifyingMarks;

                if ((booking.Comments ?? "").Trim() == string.Empty)
                    {
                    booking.Comments = jail.Inmate.Comments;
                    }

                booking.DriversLicenseNumber = jail.Inmate.DriversLicenseNumber;
                booking.DriversLicenseState = jail.Inmate.DriversLicenseState;
                // The numeric expiry year is stored as text. GetJailEntityFromJailStagingTable
                // parses it back, turning non-numbers into 0.
                booking.DriversLicenseExpYear = jail.Inmate.DriversLicenseExpirationYear.ToString();
                booking.DriversLicenseClass = jail.Inmate.DriversLicenseClass;
                booking.SSN = jail.Inmate.SSN;
                booking.HomePhone = jail.Inmate.HomePhone;
                booking.WorkPhone = jail.Inmate.WorkPhone;
                booking.CellPhone = jail.Inmate.CellPhone;
                booking.Custody = jail.Inmate.RefNumber;


                if ((booking.JailReferenceNumber ?? "").Trim() == string.Empty)
                    {
                    booking.JailReferenceNumber = jail.Inmate.JailRefNumber;
                    }

                if ((booking.JailPartyReferenceNumber ?? "").Trim() == string.Empty)
                    {
                    booking.JailPartyReferenceNumber = jail.Inmate.JailPartyRefNumber;
                    }


                booking.RefNumber = jail.Inmate.RefNumber;
                }
            // The booking row is saved first so its JailBookingID exists for the charge, document,
            // party and image rows below.
            booking.Save();
            jail.JailImportID = booking.JailBookingID;

            // charges
            cJailBookingCharge charge = null;
            foreach (ChargeDTO c in jail.Charges)
                {
                charge = new cJailBookingCharge(this.Globals.Database, this.Globals);

                // Each charge row is linked to the booking and stores the DTO's current
                // ReadyToProcess, reason and CaseChargeID, so per-charge state set during import
                // is kept.
                if (c.ChargeImportID > 0)
                    {
                    charge.Load(c.ChargeImportID);
                    }
                charge.JailBookingID = jail.JailImportID;
                charge.AgencyCaseNumber = c.AgencyCaseNumber;
                charge.ArrestDate = c.ArrestDate;
                charge.ArrestingAgency = c.ArrestingAgency;
                charge.ArrestingOfficer = c.ArrestingOfficer;
                charge.OffenseDescription = c.OffenseDescription;
                charge.Statute = c.Statute;
                charge.Weapons = c.Weapons;
                charge.Drugs = c.Drugs;
                charge.BondAmount = c.BondAmount;
                charge.Obts = c.OBTS;
                charge.Comments = c.Comments;
                charge.ArrestingOfficerBadge = c.ArrestingOfficerBadge;
                charge.AssistingOfficer = c.AssistingOfficer;
                charge.AssistingOfficerBadge = c.AssistingOfficerBadge;
                charge.FinalChargeStatuteNumber = c.FinalChargeStatuteNumber;
                charge.FinalChargeStatuteDescription = c.FinalChargeStatuteDescription;
                charge.ArraignmentDate = c.ArraignmentDate;
                charge.PreliminaryDate = c.PreliminaryDate;
                charge.CourtDate = c.CourtDate;
                charge.HearingType = c.HearingType;
                charge.Disposition = c.Disposition;
                charge.DispositionDate = c.DispositionDate;
                charge.CourtSentence = c.CourtSentence;
                charge.CourtSentenceDate = c.CourtSentenceDate;
                charge.CourtSentenceJudge = c.CourtSentenceJudge;
                charge.YouthfulOffenderDOB = c.YouthfulOffenderDOB;
                charge.Concurrent = c.Concurrent;
                charge.JailTime = c.JailTime;
                charge.Probation = c.Probation;
                charge.SentenceLengthY = c.SentenceLengthY;
                charge.SentenceLengthM = c.SentenceLengthM;
                charge.SentenceLengthD = c.SentenceLengthD;
                charge.DaysHeldToDate = c.DaysHeldToDate;
                charge.StartedServing = c.StartedServing;
                charge.CreditDays = c.CreditDays;
                charge.ScheduledRelease = c.ScheduledRelease;
                charge.SentenceDescription = c.SentenceDescription;
                charge.SendBackStatus = c.SendBackStatus;
                charge.WarrantNumber = c.WarrantNumber;
                charge.AgencyORINumber = c.AgencyORINumber;
                charge.CaseID = c.CaseID;
                charge.CaseNumber = c.CaseNumber;
                charge.CaseChargeID = c.CaseChargeID;
                charge.UpdateType = c.UpdateType;
                charge.ReadyToProcess = c.ReadyToProcess;
                charge.UnableToProcessReason = c.UnableToProcessReason;
                charge.RefNumber = c.RefNumber;

                charge.Save();
                c.ChargeImportID = charge.JailBookingChargeID;
                }

            // documents
            cJailBookingDocument doc = null;
            // Each document row is saved before SaveImage stores its content. The content is
            // written again on every staging save of the booking.
            foreach (DocumentDTO d in jail.Documents)
                {
                doc = new cJailBookingDocument(this.Globals.Database, this.Globals);

                if (d.DocumentImportID > 0)
                    {
                    doc.Load(d.DocumentImportID);
                    }

                doc.JailBookingID = jail.JailImportID;
                doc.Description = d.Description;
                doc.DocketCode = d.DocketCode;
                doc.DocumentDate = d.DocumentDate;
                doc.Extension = d.Extension;
                doc.HideFromCourtDocuments = d.HideFromCourtDocuments;

                doc.Save();
                d.DocumentImportID = doc.JailBookingDocumentID;
                doc.SaveImage(d.Photo, d.Extension);
                }

            // parties and party pictures
            cJailBookingParty partie = null;
            cJailBookingPartyImage partyPhoto = null;
            // Other parties are saved before their images, so each image row can carry the party's
            // staging ID.
            foreach (PartyDTO p in jail.OtherParties)
                {
                partie = new cJailBookingParty(this.Globals.Database, this.Globals);

                if (p.PartyImportID > 0)
                    {
                    partie.Load(p.PartyImportID);
                    }

                partie.JailBookingID = jail.JailImportID;
                partie.PartyID = p.PartyID;
                partie.prefixName = p.prefixName;
                partie.MiddleName = p.MiddleName;
                partie.FirstName = p.FirstName;
                partie.LastName = p.LastName;
                partie.SuffixName = p.SuffixName;
                partie.AliasName = p.AliasName; ;
                partie.AddressType = p.AddressType;
                partie.Address1 = p.Address1;
                partie.Address2 = p.Address2;
                partie.City = p.City;
                partie.State = p.State;
                partie.ZipCode = p.Zip;
                partie.Country = p.Country;
                partie.DateOfBirth = p.DOB;
                partie.PhoneType = p.PhoneType;
                partie.Phone = p.Phone;
                partie.Email = p.Email;
                partie.Race = p.Race;
                partie.Gender = p.Gender;
                partie.Height = p.Height;
                partie.Weight = p.Weight;
                partie.HairColor = p.HairColor;
                partie.EyeColor = p.EyeColor;
                partie.IdentifyingCharacteristics = p.IdentifyingMarks;
                partie.Comments = p.Comments;
                partie.DriversLicenseNumber = p.DriversLicenseNumber;
                partie.DriversLicenseState = p.DriversLicenseState;
                partie.DriversLicenseExpYear = p.DriversLicenseExpirationYear.ToString();
                partie.DriversLicenseClass = p.DriversLicenseClass;
                partie.SSN = p.SSN;
                partie.HomePhone = p.HomePhone;
                partie.WorkPhone = p.WorkPhone;
                partie.CellPhone = p.CellPhone;
                partie.JailReferenceNumber = p.JailRefNumber;
                partie.JailPartyReferenceNumber = p.JailPartyRefNumber;
                partie.PartyType = p.PartyType;



                partie.Save();
                p.PartyImportID = partie.JailBookingPartyID;

                // party pictures
                foreach (PartyImageDTO pp in p.PartyImages)
                    {
                    partyPhoto = new cJailBookingPartyImage(this.Globals.Database, this.Globals);

                    if (pp.PartyImageImportID > 0)
                        {
                        partyPhoto.Load(pp.PartyImageImportID);
                        }

                    partyPhoto.JailBookingID = jail.JailImportID;
                    partyPhoto.ImageType = pp.ImageType;
                    partyPhoto.Description = pp.Description;
                    partyPhoto.Extension = pp.Extension;
                    // Party images record their party's staging ID. Inmate images below do not set
                    // JailBookingPartyID, and the loader treats 0 there as an inmate image.
                    partyPhoto.JailBookingPartyID = p.PartyImportID;

                    partyPhoto.Save();
                    pp.PartyImageImportID = partyPhoto.JailBookingPartyImageID;
                    partyPhoto.SaveImage(pp.Photo, pp.Extension);
                    }
                }

            // inmate pictures
            if (jail.Inmate != null)
                {
                // Inmate images are staged under the booking only, with no party link.
                foreach (PartyImageDTO pp in jail.Inmate.PartyImages)
                    {
                    partyPhoto = new cJailBookingPartyImage(this.Globals.Database, this.Globals);

                    if (pp.PartyImageImportID > 0)
                        {
                        partyPhoto.Load(pp.PartyImageImportID);
                        }

                    partyPhoto.JailBookingID = jail.JailImportID;
                    partyPhoto.ImageType = pp.ImageType;
                    partyPhoto.Description = pp.Description;
                    partyPhoto.Extension = pp.Extension;

                    partyPhoto.Save();
                    pp.PartyImageImportID = partyPhoto.JailBookingPartyImageID;
                    partyPhoto.SaveImage(pp.Photo, pp.Extension);

                    }
                }


            return true;
            }

        /// <summary>
        /// GetJailEntityFromJailStagingTable: this function gets the jail entity from staging table
        /// </summary>
        /// <param name="j">cJailBooking</param>
        /// <returns>BookingDTO</returns>
        public static BookingDTO GetJailEntityFromJailStagingTable(cJailBooking j)
            {
            // Rebuilds a BookingDTO from a staging booking and its child collections, mirroring
            // SaveJailImportRecord. Staging IDs go into the ImportID fields so a later save
            // updates the same rows.
            BookingDTO jail = new BookingDTO();


            jail.JailImportID = j.JailBookingID;
            jail.CaseID = j.CaseID;
            jail.BookingNumber = j.BookingNumber;
            jail.DateTimeIn = j.DateTimeIn;
            jail.OBTS = j.Obts;
            jail.Juvenile = j.Juvenile;
            jail.Sealed = j.Sealed;
            jail.Comments = j.Comments;
            jail.JailRefNumber = j.JailReferenceNumber;
            jail.JailPartyRefNumber = j.JailPartyReferenceNumber;
            jail.DateConfined = j.DateConfined;
            jail.Custody = j.Custody;
            jail.Agency = j.Agency;
            jail.JurisdictionNumber = j.JurisdictionNumber;
            jail.CaseNumber = j.CaseNumber;
            jail.CreatePendingCase = j.CreatePendingCase;
            jail.ImportErrors = j.ImportErrors;
            jail.RawImportData = j.RawImportData;
            jail.UpdateType = j.UpdateType;
            jail.ReadyToProcess = j.ReadyToProcess;
            jail.UnableToProcessReason = j.UnableToProcessReason;
            jail.ReleaseDate = j.ReleaseDate;
            jail.ReleasedBy = j.ReleasedBy;
            jail.InmateStatus = j.InmateStatus;
            jail.ReleaseReason = j.ReleaseReason;
            jail.ReleasedToWhom = j.ReleasedToWhom;

            //inmate
            jail.Inmate.PartyID = j.PartyID;
            // Inmate fields are filled on the Inmate object of the new BookingDTO, which this
            // method never assigns. The inmate's Comments are taken from the booking's Comments
            // column.
            jail.Inmate.prefixName = j.prefixName;
            jail.Inmate.MiddleName = j.MiddleName;
            jail.Inmate.LastName = j.LastName;
            jail.Inmate.FirstName = j.FirstName;
            jail.Inmate.SuffixName = j.SuffixName;
            jail.Inmate.AliasName = j.AliasName;
            jail.Inmate.AddressType = j.AddressType;
            jail.Inmate.Address1 = j.Address1;
            jail.Inmate.Address2 = j.Address2;
            jail.Inmate.City = j.City;
            jail.Inmate.State = j.State;
            jail.Inmate.Zip = j.ZipCode;
            jail.Inmate.Country = j.Country;
            jail.Inmate.DOB = j.DateOfBirth;
            jail.Inmate.PhoneType = j.PhoneType;
            jail.Inmate.Phone = j.Phone;
            jail.Inmate.Email = j.Email;
            jail.Inmate.Race = j.Race;
            jail.Inmate.Gender = j.Gender;
            jail.Inmate.Height = j.Height;
            jail.Inmate.Weight = j.Weight;
            jail.Inmate.HairColor = j.HairColor;
            jail.Inmate.EyeColor = j.EyeColor;
            jail.Inmate.IdentifyingMarks = j.IdentifyingCharacteristics;
            jail.Inmate.Comments = j.Comments;
            jail.Inmate.DriversLicenseNumber = j.DriversLicenseNumber;
            jail.Inmate.DriversLicenseState = j.DriversLicenseState;

            // A stored expiry year that is not numeric becomes 0.
            int expYear = 0;
            int.TryParse(j.DriversLicenseExpYear, out expYear);


            jail.Inmate.DriversLicenseExpirationYear = expYear;
            jail.Inmate.DriversLicenseClass = j.DriversLicenseClass;
            jail.Inmate.SSN = j.SSN;
            jail.Inmate.HomePhone = j.HomePhone;
            jail.Inmate.WorkPhone = j.WorkPhone;
            jail.Inmate.CellPhone = j.CellPhone;
            jail.Inmate.RefNumber = j.RefNumber;
            jail.Inmate.JailRefNumber = j.JailReferenceNumber;
            jail.Inmate.JailPartyRefNumber = j.JailPartyReferenceNumber;

            //charges

            ChargeDTO charge = null;
            // Each staging charge carries its stored ReadyToProcess, CaseID and CaseChargeID, so
            // processing resumes from the recorded per-charge state.
            foreach (cJailBookingCharge c in j.JailBookingCharges)
                {
                charge = new ChargeDTO();
                charge.ChargeImportID = c.JailBookingChargeID;
                charge.AgencyCaseNumber = c.AgencyCaseNumber;
                charge.ArrestDate = c.ArrestDate;
                charge.ArrestingAgency = c.ArrestingAgency;
                charge.ArrestingOfficer = c.ArrestingOfficer;
                charge.OffenseDescription = c.OffenseDescription;
                charge.Statute = c.Statute;
                charge.Weapons = c.Weapons;
                charge.Drugs = c.Drugs;
                charge.BondAmount = c.BondAmount;
                charge.OBTS = c.Obts;
                charge.Comments = c.Comments;
                charge.ArrestingOfficerBadge = c.ArrestingOfficerBadge;
                charge.AssistingOfficer = c.AssistingOfficer;
                charge.AssistingOfficerBadge = c.AssistingOfficerBadge;
                charge.FinalChargeStatuteNumber = c.FinalChargeStatuteNumber;
                charge.FinalChargeStatuteDescription = c.FinalChargeStatuteDescription;
                charge.ArraignmentDate = c.ArraignmentDate;
                charge.PreliminaryDate = c.PreliminaryDate;
                charge.CourtDate = c.CourtDate;
                charge.HearingType = c.HearingType;
                charge.Disposition = c.Disposition;
                charge.DispositionDate = c.DispositionDate;
                charge.CourtSentence = c.CourtSentence;
                charge.CourtSentenceDate = c.CourtSentenceDate;
                charge.CourtSentenceJudge = c.CourtSentenceJudge;
                charge.YouthfulOffenderDOB = c.YouthfulOffenderDOB;
                charge.Concurrent = c.Concurrent;
                charge.JailTime = c.JailTime;
                charge.Probation = c.Probation;
                charge.SentenceLengthY = c.SentenceLengthY;
                charge.SentenceLengthM = c.SentenceLengthM;
                charge.SentenceLengthD = c.SentenceLengthD;
                charge.DaysHeldToDate = c.DaysHeldToDate;
                charge.StartedServing = c.StartedServing;
                charge.CreditDays = c.CreditDays;
                charge.ScheduledRelease = c.ScheduledRelease;
                charge.SentenceDescription = c.SentenceDescription;
                charge.SendBackStatus = c.SendBackStatus;
                charge.WarrantNumber = c.WarrantNumber;
                charge.AgencyORINumber = c.AgencyORINumber;
                charge.CaseID = c.CaseID;
                charge.CaseNumber = c.CaseNumber;
                charge.CaseChargeID = c.CaseChargeID;
                charge.UpdateType = c.UpdateType;
                charge.ReadyToProcess = c.ReadyToProcess;
                charge.UnableToProcessReason = c.UnableToProcessReason;
                charge.RefNumber = c.RefNumber;

                jail.Charges.Add(charge);
                }

            //documents
            DocumentDTO doc = null;
            foreach (cJailBookingDocument d in j.JailBookingDocuments)
                {
                doc = new DocumentDTO();
                doc.DocumentImportID = d.JailBookingDocumentID;
                doc.Description = d.Description;
                doc.DocketCode = d.DocketCode;
                doc.DocumentDate = d.DocumentDate;
                doc.HideFromCourtDocuments = d.HideFromCourtDocuments;  
                // Document content is read as a stream from the staging blob, together with its
                // extension.
                doc.SetPhotoStream(d.GetImageBlobStream(), d.Extension);

                jail.Documents.Add(doc);
                }

            //parties and party pictures
            PartyDTO p = null;
            foreach (cJailBookingParty d in j.JailBookingPartys)
                {
                p = new PartyDTO();
                p.PartyImportID = d.JailBookingPartyID;
                p.PartyID = d.PartyID;
                p.prefixName = d.prefixName;
                p.MiddleName = d.MiddleName;
                p.FirstName = d.FirstName;
                p.LastName = d.LastName;
                p.SuffixName = d.SuffixName;
                p.AliasName = d.AliasName;
                p.AddressType = d.AddressType;
                p.Address1 = d.Address1;
                p.Address2 = d.Address2;
                p.City = d.City;
                p.State = d.State;
                p.Zip = d.ZipCode;
                p.Country = d.Country;
                p.DOB = d.DateOfBirth;
                p.PhoneType = d.PhoneType;
                p.Phone = d.Phone;
                p.Email = d.Email;
                p.Race = d.Race;
                p.Gender = d.Gender;
                p.Height = d.Height;
                p.Weight = d.Weight;
                p.HairColor = d.HairColor;
                p.EyeColor = d.EyeColor;
                p.IdentifyingMarks = d.IdentifyingCharacteristics;
                p.Comments = d.Comments;
                p.DriversLicenseNumber = d.DriversLicenseNumber;
                p.DriversLicenseState = d.DriversLicenseState;

               int expYear2 = 0;
               int.TryParse(d.DriversLicenseExpYear, out expYear2);

                p.DriversLicenseExpirationYear = expYear2;
               

                p.DriversLicenseClass  = d.DriversLicenseClass;
                p.SSN = d.SSN;
                p.HomePhone = d.HomePhone;
                p.WorkPhone = d.WorkPhone;
                p.CellPhone = d.CellPhone;
                p.JailRefNumber = d.JailReferenceNumber;
                p.JailPartyRefNumber = d.JailPartyReferenceNumber;
                p.PartyType = d.PartyType;
                jail.OtherParties.Add(p);
                }


            //party pictures
            PartyImageDTO pi = null;
            // Images are attached after all parties are loaded. JailBookingPartyID 0 means the
            // inmate; otherwise the image is added to every party whose PartyImportID matches.
            foreach (cJailBookingPartyImage d in j.JailBookingPartyImages)
                {
                pi = new PartyImageDTO();
                pi.PartyImageImportID = d.JailBookingPartyImageID;
                pi.ImageType = d.ImageType;
                pi.Description = d.Description;
                pi.SetPhotoStream(d.GetImageBlobStream(), d.Extension);

                if (d.JailBookingPartyID == 0)
                    {
                    jail.Inmate.PartyImages.Add(pi);
                    }
                else
                    {
                    foreach (PartyDTO d2 in jail.OtherParties)
                        {
                        if (d.JailBookingPartyID == d2.PartyImportID)
                            {
                            d2.PartyImages.Add(pi);
                            }
                        }
                    }
                }

            return jail;
            }

        /// <summary>
        /// GetRecordsToProcess: this function gets the records to process
        /// </summary>
        /// <returns></returns>
        private List<BookingDTO> GetRecordsToProcess()
            {
            // Globals.GetJailImportRecordsReadyToProcess decides which staging rows count as
            // ready. Each row is converted in the order returned.
            List<BookingDTO> jails = new List<BookingDTO>();

            BookingDTO jail = null;

            cJailBookings dataJails = GetJailImportRecordsReadyToProcess();



            foreach (cJailBooking j in dataJails)
                {
                jail = GetJailEntityFromJailStagingTable(j);

                jails.Add(jail);
                }
            return jails;
            }
        /// <summary>
        /// getJailImportRecordsReadyToProcess: this function gets the jail import records that are ready for processing
        /// </summary>
        /// <returns></returns>
        private cJailBookings GetJailImportRecordsReadyToProcess()
            {
            // Delegates to the shared globals. The readiness rule lives there, not in this class.
            return Globals.GetJailImportRecordsReadyToProcess();
            }

        /// <summary>
        /// addPartyToCase: this function addPartyToCase
        /// </summary>
        /// <param name="newCase">cCase case object</param>
        /// <param name="partyDT">PartyDTO party dto object</param>
        /// <param name="partyType">string party type</param>
        /// <returns></returns>
        private cParty AddPartyToCase(cCase newCase, PartyDTO partyDT, string partyType, out int addressID)
            {
            // Finds or creates the party for a DTO and adds any missing name, address and phone.
            // For types other than WIT, VICT and OTH (here DEF), the case's first party of that
            // type is reused. If that fails, GetMatchingParty searches by name, SSN, licence,
            // race, gender and birth date, and only when both fail is a party created.
            addressID = 0;

            int partyID = 0;
            cParty party = null;
            if (partyType.Trim().ToLower() != "WIT".ToLower() && partyType.Trim().ToLower() != "VICT".ToLower() && partyType.Trim().ToLower() != "OTH".ToLower())
                {
                partyID = FindMatchingParty(newCase, partyDT, partyType);

                }



            if (partyID == 0)
                {
                partyID = FindMatchingParty(partyDT);
                }

            //none found create new record
            if (partyID == 0)
                {
                // A new party is saved before names, addresses and phones are added. The
                // Trim().ToUpper() calls expect non-null DTO strings.
                party = new cParty(_dataLayer.DataBase, Globals);
                party.DOB = partyDT.DOB;
                party.Gender = partyDT.Gender.Trim().ToUpper();
                party.Race = partyDT.Race.Trim().ToUpper();
                party.SSN = partyDT.SSN.Trim().ToUpper();
                party.DriversLicenseNumber = partyDT.DriversLicenseNumber.Trim().ToUpper();
                party.DriversLicenseState = partyDT.DriversLicenseState.Trim().ToUpper();
                party.DriversLicenseClass = partyDT.DriversLicenseClass.Trim().ToUpper();

                party.Save();


                }
            else
                {

                party = new cParty(_dataLayer.DataBase, Globals);
                party.Load(partyID);

                }

            // A blank last name is recorded as an issue. It does not stop a name being added,
            // provided a first name exists.
            if (partyDT.LastName.Trim() == string.Empty)
                {

                if (_importIssues != string.Empty)
                    {
                    _importIssues += "\r\n\r\n";
                    }

                _importIssues += "Last Name Missing From Citation";

                }
            //now add name (if not there already)
            bool found = true;
            // found starts true and is cleared when an existing name equals the DTO's last, first,
            // middle and suffix names, compared trimmed and case-insensitively. If it is still
            // true, a new uppercased name is added.
            foreach (cPartyName name in party.PartyNames)
                {
                if (name.LastOrBusinessName.Trim().ToUpper() == partyDT.LastName.Trim().ToUpper() &&
                    name.FirstName.Trim().ToUpper() == partyDT.FirstName.Trim().ToUpper() &&
                    name.MiddleName.Trim().ToUpper() == partyDT.MiddleName.Trim().ToUpper() &&
                    name.SuffixName.Trim().ToUpper() == partyDT.SuffixName.Trim().ToUpper())
                    {
                    found = false;
                    break;
                    }
                }//end for each

            // A DTO with neither a last nor a first name never adds a name.
            if (partyDT.LastName.Trim().Length == 0 && partyDT.FirstName.Trim().Length == 0)
                {
                found = false;
                }
            if (found)
                {
                cPartyName name = party.PartyNames.CreateNew();
                name.FirstName = partyDT.FirstName.Trim().ToUpper();
                name.MiddleName = partyDT.MiddleName.Trim().ToUpper();
                name.LastOrBusinessName = partyDT.LastName.Trim().ToUpper();
                name.SuffixName = partyDT.SuffixName.Trim().ToUpper();
                // The new name is typed aka when the party's name count, taken after CreateNew, is
                // above one; otherwise it is the plain name type.
                if (party.PartyNames.Count() > 1)
                    {
                    name.PartyNameType = (short)(cPartyName.PartyNameTypes.aka);
                    }
                else
                    {
                    name.PartyNameType = (short)(cPartyName.PartyNameTypes.name);
                    }

                name.Save();
                }

            //now add address (if not there already)
            found = true;
            // addressID is set to each address as it is scanned. It ends as the matching address,
            // or the last one scanned when nothing matches and the DTO address is blank. A newly
            // added address replaces it. Address2 is not compared.
            foreach (cPartyAddress addr in party.PartyAddresses)
                {
                addressID = addr.PartyAddressID;
                if (addr.Address1.Trim().ToUpper() == partyDT.Address1.Trim().ToUpper() &&
                    addr.City.Trim().ToUpper() == partyDT.City.Trim().ToUpper() &&
                    addr.State.Trim().ToUpper() == partyDT.State.Trim().ToUpper() &&
                    addr.Zip.Trim().ToUpper() == partyDT.Zip.Trim().ToUpper())
                    {
                    found = false;
                    break;
                    }
                }//end for each

            // A DTO with address line, city, state and zip all blank never adds an address.
            if (partyDT.Address1.Trim().Length == 0 && partyDT.City.Trim().Length == 0 && partyDT.State.Trim().Length == 0 && partyDT.Zip.Trim().Length == 0)
                {
                found = false;
                }

            if (found)
                {
                cPartyAddress addr = party.PartyAddresses.CreateNew();
                addr.Address1 = partyDT.Address1.Trim().ToUpper();
                addr.City = partyDT.City.Trim().ToUpper();
                addr.State = partyDT.State.Trim().ToUpper();
                addr.Zip = partyDT.Zip.Trim().ToUpper();
                // The new address records the case it was created in and is marked active.
                addr.CreatedWithinCaseID = newCase.CaseID;
                addr.Active = true;
                addr.Save();
                addressID = addr.PartyAddressID;
                }

            //now add phone (if not there already)
            found = true;
            // Phones compare only the trimmed, uppercased text, so the same number written with
            // different punctuation counts as new.
            foreach (cPartyPhone phn in party.PartyPhones)
                {
                if (phn.PhoneNumber.Trim().ToUpper() == partyDT.Phone.Trim().ToUpper())
                    {
                    found = false;
                    break;
                    }
                }//end for each

            // A blank DTO phone never adds a phone.
            if (partyDT.Phone.Trim().Length == 0)
                {
                found = false;
                }

            if (found)
                {
                cPartyPhone phn = party.PartyPhones.CreateNew();
                phn.PhoneNumber = partyDT.Phone.Trim().ToUpper();
                phn.Save();
                }

            // Always returns a party, either loaded or newly created.
            return party;
            }
        /// <summary>
        /// getCaseParty: this function gets the case party
        /// </summary>
        /// <param name="newCase">cCase object</param>
        /// <param name="partyType">string party type</param>
        /// <returns>cCaseParty case party object</returns>
        private cCaseParty GetCaseParty(cCase newCase, string partyType)
            {
            // Returns the first case party of the type, compared case-insensitively, or a new one
            // from CreateNew. The new one is not saved here; callers set PartyID and save it.
            if (newCase == null)
                {
                return null;
                }

            if (newCase.CaseParties != null)
                {
                foreach (cCaseParty party in newCase.CaseParties)
                    {
                    if (party.CasePartyType.ToLower() == partyType.ToLower())
                        {
                        return party;
                        }
                    }
                }
            return newCase.CaseParties.CreateNew(partyType);
            }
        /// <summary>
        /// findMatchingParty: this functioin tries to find a matching party
        /// </summary>
        /// <param name="newCase">cCase object newCase</param>
        /// <param name="partyDT">PartyDTO party dto object</param>
        /// <param name="partyType">string partyType party type</param>
        /// <returns>party id or 0</returns>
        private int FindMatchingParty(cCase newCase, PartyDTO partyDT, string partyType)
            {
            // Only the party type is compared. The first case party of that type supplies the ID,
            // and a null case or party list gives 0.
            if (newCase == null || newCase.CaseParties == null)
                {
                return 0;
                }

            foreach (cCaseParty party in newCase.CaseParties)
                {
                if (party.CasePartyType.ToLower() == partyType.ToLower())
                    {
                    return party.PartyID;
                    }
                }

            return 0;
            }

        /// <summary>
        /// findMatchingParty: this functioin tries to find a matching party
        /// </summary>
        /// <param name="partyDT">PartyDTO party dto object</param>
        /// <returns>party id or 0</returns>
        private int FindMatchingParty(PartyDTO partyDT)
            {
            // ln is passed by reference, as GetMatchingParty requires; four empty strings fill the
            // parameters between it and the SSN.
            cParty party = null;
            string ln = partyDT.LastName;

            party = _dataLayer.Globals.GetMatchingParty(partyDT.FirstName,
                                                        ref ln, 
                                                        "",
                                                        "",
                                                        "",
                                                        "",
                                                        partyDT.SSN,
                                                        partyDT.DriversLicenseNumber,
                                                        partyDT.Race,
                                                        partyDT.Gender,
                                                        partyDT.DOB
                                                        );

            if (party != null)
                {
                return party.PartyID;
                }

            return 0;
            }

        /// <summary>
        /// getOfficer: this function gets the officer
        /// </summary>
        /// <param name="jail">BookingDTO Jail object</param>
        /// <param name="AgencyID">agency id</param>
        /// <returns></returns>
        private int GetOfficer(BookingDTO jail,  int AgencyID)
            {
            //1 eCitationAgencyMap field 

            //2 agency id and active and badge number and last and first name   
            //3 active and badge number and last and first name          
            //4 active and badge number
            //5 active and last and first
            //6 add officier


            _officerRule = "NoMatch";

            // Officer name and badge come from the first charge only. A booking with no charges
            // leaves all three empty, so every rule that needs them returns 0.
            string badgeNumber = string.Empty;
            string ln = string.Empty;
            string fn = string.Empty;

            foreach (ChargeDTO charge in jail.Charges)
                {
                ln = charge.OfficerParsedLastName();
                fn = charge.OfficerParsedFirstName();
                badgeNumber = charge.ArrestingOfficerBadge;
                break;
                }

            int officerID = 0;

            if (officerID == 0)
                {
                officerID = GetOfficerByECitationMapField("");
                if (officerID > 0)
                    {
                    _officerRule = "GetOfficerByECitationMapField";
                    }
                }


            if (officerID == 0)
                {
                // Each rule runs only while nothing has matched, and the first rule that matches
                // names _officerRule. This one needs agency, active status, badge and both names
                // to match.
                officerID = GetOfficerByAgencyAndActiveBadgeNumberAndLastNameAndFirstName(AgencyID, badgeNumber, ln, fn);
                if (officerID > 0)
                    {
                    _officerRule = "GetOfficerByAgencyAndActiveBadgeNumberAndLastNameAndFirstName";
                    }
                }


            if (officerID == 0)
                {
                // Same as the agency rule, without the agency.
                officerID = GetOfficerByActiveBadgeNumberAndLastNameAndFirstName(badgeNumber, ln, fn); ;
                if (officerID > 0)
                    {
                    _officerRule = "GetOfficerByActiveBadgeNumberAndLastNameAndFirstName";
                    }
                }


            if (officerID == 0)
                {
                // Badge alone; the first active officer with that badge, by highest PartyID, wins.
                officerID = GetOfficerByActiveBadgeNumber(badgeNumber);
                if (officerID > 0)
                    {
                    _officerRule = "GetOfficerByActiveBadgeNumber";
                    }
                }


            if (officerID == 0)
                {
                // Names alone, among active officers.
                officerID = GetOfficerByActiveLastNameAndFirstName(ln, fn);
                if (officerID > 0)
                    {
                    _officerRule = "GetOfficerByActiveLastNameAndFirstName";
                    }
                }


            if (officerID == 0)
                {
                if ((JailServiceSettingSingleton.GetInstance().GetServiceSetting("addofficerifnotfound") ?? "").Trim().ToLower() == "true")
                    {
                    // With addofficerifnotfound "true", the seeded default, an active officer
                    // party is created under the resolved agency with the parsed badge. Its name
                    // is stored exactly as parsed, not uppercased.
                    cParty officer = new cParty(_dataLayer.DataBase, Globals);
                    officer.PrimaryPartyType = "OFF";
                    officer.BadgeNumber = badgeNumber;
                    officer.StateIDNumber = "";
                    officer.eCitationAgencyMap = "";
                    officer.AgencyID = AgencyID;                   
                    officer.Active = true;
                    officer.ShowInBatchScan = true;
                    officer.Save();

                    cPartyName name = officer.PartyNames.CreateNew();
                    name.FirstName = fn;
                    name.MiddleName = "";
                    name.LastOrBusinessName = ln;
                    name.SuffixName = "";
                    name.PartyNameType = (short)(cPartyName.PartyNameTypes.name);
                    name.Save();
                    // The new party's ID is returned and logged as the
                    // "NoMatch-AddOfficerIfNotFound" rule.
                    officerID = officer.PartyID;

                    if (officerID > 0)
                        {
                        _officerRule = "NoMatch-AddOfficerIfNotFound";
                        }
                    }
                }


            return officerID;
            }

        /// <summary>
        /// Matches either eCitationAgencyMap or StateIDNumber, trimmed and case-insensitively. A
        /// blank input returns 0.
        /// </summary>
        private int GetOfficerByECitationMapField(string mapfield)
            {
            if ((mapfield ?? "").Trim() == string.Empty)
                {
                return 0;
                }

            foreach (cParty party in _dataLayer.Globals.PartyOfficers.OrderByDescending(t => t.PartyID).ToList())
                {
                if (party.eCitationAgencyMap.Trim().ToLower() == mapfield.Trim().ToLower() || party.StateIDNumber.Trim().ToLower() == mapfield.Trim().ToLower())
                    {
                    return party.PartyID;
                    }
                }

            return 0;
            }

        /// <summary>
        /// Badge, last name and first name must all be non-blank. Officers are scanned from the
        /// highest PartyID down, and a name matches if any of the party's names, newest PartyNameID
        /// first, has the same trimmed, case-insensitive last and first name.
        /// </summary>
        private int GetOfficerByAgencyAndActiveBadgeNumberAndLastNameAndFirstName(int AgencyID, string badgeNumber, string lastName, string firstName)
            {
            if ((badgeNumber ?? "").Trim() == string.Empty || (lastName ?? "").Trim() == string.Empty || (firstName ?? "").Trim() == string.Empty)
                {
                return 0;
                }

            foreach (cParty party in _dataLayer.Globals.PartyOfficers.OrderByDescending(t => t.PartyID).ToList())
                {
                if (party.BadgeNumber.Trim().ToLower() == badgeNumber.Trim().ToLower()
                    && party.Active == true
                    && party.AgencyID == AgencyID)
                    {

                    foreach (cPartyName name in party.PartyNames.OrderByDescending(t => t.PartyNameID).ToList())
                        {
                        if ((name.LastOrBusinessName ?? "").Trim().ToLower() == (lastName ?? "").Trim().ToLower())
                            {
                            if ((name.FirstName ?? "").Trim().ToLower() == (firstName ?? "").Trim().ToLower())
                                {
                                return party.PartyID;
                                }
                            }
                        }
                    }
                }

            return 0;
            }

        /// <summary>
        /// Same search as the agency rule, without the agency check.
        /// </summary>
        private int GetOfficerByActiveBadgeNumberAndLastNameAndFirstName(string badgeNumber, string lastName, string firstName)
            {
            if ((badgeNumber ?? "").Trim() == string.Empty || (lastName ?? "").Trim() == string.Empty || (firstName ?? "").Trim() == string.Empty)
                {
                return 0;
                }

            foreach (cParty party in _dataLayer.Globals.PartyOfficers.OrderByDescending(t => t.PartyID).ToList())
                {
                if (party.BadgeNumber.Trim().ToLower() == badgeNumber.Trim().ToLower()
                    && party.Active == true)
                    {

                    foreach (cPartyName name in party.PartyNames.OrderByDescending(t => t.PartyNameID).ToList())
                        {
                        if ((name.LastOrBusinessName ?? "").Trim().ToLower() == (lastName ?? "").Trim().ToLower())
                            {
                            if ((name.FirstName ?? "").Trim().ToLower() == (firstName ?? "").Trim().ToLower())
                                {
                                return party.PartyID;
                                }
                            }
                        }
                    }
                }

            return 0;
            }

        /// <summary>
        /// Needs a non-blank badge; names are not checked.
        /// </summary>
        private int GetOfficerByActiveBadgeNumber(string badgeNumber)
            {
            if ((badgeNumber ?? "").Trim() == string.Empty)
                {
                return 0;
                }

            foreach (cParty party in _dataLayer.Globals.PartyOfficers.OrderByDescending(t => t.PartyID).ToList())
                {
                if (party.BadgeNumber.Trim().ToLower() == badgeNumber.Trim().ToLower()
                    && party.Active == true)
                    {
                    return party.PartyID;
                    }
                }

            return 0;
            }

        /// <summary>
        /// Needs both names; badge and agency are ignored.
        /// </summary>
        private int GetOfficerByActiveLastNameAndFirstName(string lastName, string firstName)
            {
            if ((lastName ?? "").Trim() == string.Empty || (firstName ?? "").Trim() == string.Empty)
                {
                return 0;
                }

            foreach (cParty party in _dataLayer.Globals.PartyOfficers.OrderByDescending(t => t.PartyID).ToList())
                {
                if (party.Active == true)
                    {
                    foreach (cPartyName name in party.PartyNames.OrderByDescending(t => t.PartyNameID).ToList())
                        {
                        if ((name.LastOrBusinessName ?? "").Trim().ToLower() == (lastName ?? "").Trim().ToLower())
                            {
                            if ((name.FirstName ?? "").Trim().ToLower() == (firstName ?? "").Trim().ToLower())
                                {
                                return party.PartyID;
                                }
                            }
                        }
                    }
                }

            return 0;
            }
       
        /// <summary>
        /// getStatute: this function gets the statute
        /// </summary>
        /// <param name="statuteNumber">statute number</param>
        /// <param name="description">offense description</param>
        /// <param name="stateCode">state statute code</param>
        /// <param name="violationCode">violation code</param>
        /// <param name="agencyID">agency id</param>
        /// <returns>cStatute statute object</returns>
        private cStatute GetStatute(string statuteNumber, string description, string stateCode, string violationCode, int agencyID)
            {
            // Reset on every call, so the rule logged later comes from the last statute looked up
            // for the booking.
            _statuteRule = "NoMatch";
            cStatute state = null;

            //1 active and state statute code
            //2 active and statute number and violation code
            //3 active and statute number
            //4 active and has violation code
            //5 user code
            //6 active and description match
            //7 agency statute table and agencyid and statute code and violation code
            //8 agency statute table and agencyid and statute code
            //9 agency statute table and agencyid and violation code
            //10 agency statute table and agencyid and description
            //11 agency statute table and statute code and violation code
            //12 agency statute table and statute code
            //13 agency statute table and violation code
            //14 agency statute table and description


            // statute can have any characters in it so strip out parentheses, periods and spaces
            statuteNumber = statuteNumber.Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "");
            // ImportJailData always passes empty state and violation codes. For these calls, rules
            // 1, 2, 4, 7, 9, 11 and 13 return null, and matching rests on statute number and
            // description. Stripping turns "12-3(a).4" into "12-3a4".
            stateCode = stateCode.Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "");
            violationCode = violationCode.Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "");

            //1
            if (state == null)
                {
                // Rules are tried in order until one returns a statute. The name of that rule goes
                // into _statuteRule.
                state = GetStatuteByActiveStateStatuteCode(stateCode);
                if (state != null)
                    {
                    _statuteRule = "GetStatuteByActiveStateStatueCode";
                    }
                }
            //2
            if (state == null)
                {
                // Needs both statute number and violation code.
                state = GetStatuteByActiveStatueNumberAndViolationCode(statuteNumber, violationCode);
                if (state != null)
                    {
                    _statuteRule = "GetStatuteByActiveStatueNumberAndViolationCode";
                    }
                }
            //3
            if (state == null)
                {
                // Statute number alone, among active statutes.
                state = GetStatuteByActiveStatueNumber(statuteNumber);
                if (state != null)
                    {
                    _statuteRule = "GetStatuteByActiveStatueNumber";
                    }
                }
            //4
            if (state == null)
                {
                state = GetStatuteByActiveViolationCode(violationCode);
                if (state != null)
                    {
                    _statuteRule = "GetStatuteByActiveViolationCode";
                    }
                }
            //5
            if (state == null)
                {
                // Reuses the statute number as the user-defined code.
                state = GetStatuteByActiveUserDefinedCode(statuteNumber);
                if (state != null)
                    {
                    _statuteRule = "GetStatuteByActiveUserDefinedCode";
                    }
                }
            //6
            if (state == null)
                {
                // Description rules compare the whole trimmed text case-insensitively, without
                // stripping punctuation.
                state = GetStatuteByActiveDescription(description);
                if (state != null)
                    {
                    _statuteRule = "GetStatuteByActiveDescription";
                    }
                }
            //7
            if (state == null)
                {
                // Rules 7 to 14 use the agency statute table. The first matching row, newest
                // AgencyStatuteID first, is mapped to a statute by StatuteID. Rules 7 to 10 also
                // require the row's AgencyID to equal agencyID, which is 0 when no agency was
                // resolved.
                state = GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteCodeAndViolationCode(agencyID, statuteNumber, violationCode);
                if (state != null)
                    {
                    _statuteRule = "GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteCodeAndViolationCode";
                    }
                }
            //8
            if (state == null)
                {
                state = GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteCode(agencyID, statuteNumber);
                if (state != null)
                    {
                    _statuteRule = "GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteCode";
                    }
                }
            //9
            if (state == null)
                {
                state = GetStatuteFromAgencyStatuteTableByAgencyIDAndViolationCode(agencyID, violationCode);
                if (state != null)
                    {
                    _statuteRule = "GetStatuteFromAgencyStatuteTableByAgencyIDAndViolationCode";
                    }
                }
            //10
            if (state == null)
                {
                state = GetStatuteFromAgencyStatuteTableByAgencyIDAndDescription(agencyID, description);
                if (state != null)
                    {
                    _statuteRule = "GetStatuteFromAgencyStatuteTableByAgencyIDAndDescription";
                    }
                }
            //11
            if (state == null)
                {
                // Rules 11 to 14 repeat 7 to 10 across all agencies.
                state = GetStatuteFromAgencyStatuteTableByStatuteCodeAndViolationCode(statuteNumber, violationCode);
                if (state != null)
                    {
                    _statuteRule = "GetStatuteFromAgencyStatuteTableByStatuteCodeAndViolationCode";
                    }
                }
            //12
            if (state == null)
                {
                state = GetStatuteFromAgencyStatuteTableByStatuteCode(statuteNumber);
                if (state != null)
                    {
                    _statuteRule = "GetStatuteFromAgencyStatuteTableByStatuteCode";
                    }
                }
            //13
            if (state == null)
                {
                state = GetStatuteFromAgencyStatuteTableByViolationCode(violationCode);
                if (state != null)
                    {
                    _statuteRule = "GetStatuteFromAgencyStatuteTableByViolationCode";
                    }
                }
            //14
            if (state == null)
                {
                state = GetStatuteFromAgencyStatuteTableByDescription(description);
                if (state != null)
                    {
                    _statuteRule = "GetStatuteFromAgencyStatuteTableByDescription";
                    }
                }

            // No rule matched. The stripped codes and the description are added as an issue, and
            // null is returned. ImportJailData then gives the charge statute ID 0 and the case
            // falls back to the configured court type.
            if (state == null)
                {

                if (_importIssues != string.Empty)
                    {
                    _importIssues += "\r\n\r\n";
                    }

                _importIssues = _importIssues + "Could Not Find Statute with Code=" + statuteNumber + " and StateCode=" + stateCode + " and Description=" + description;





                return null;
                }

            return state;
            }

        /// <summary>
        /// Needs both values. Statutes are scanned newest StatuteID first.
        /// </summary>
        private cStatute GetStatuteByActiveStatueNumberAndViolationCode(string statuteNumber, string violationCode)
            {
            if ((statuteNumber ?? "").Trim() == string.Empty || (violationCode ?? "").Trim() == string.Empty)
                {
                return null;
                }

            // Table values are trimmed, lowercased and stripped like the input; the input was
            // already stripped by GetStatute, so here it is only trimmed and lowercased.
            foreach (cStatute state in _dataLayer.Globals.Statutes.OrderByDescending(t => t.StatuteID).ToList())
                {
                if ((state.StatuteNumber ?? "").Trim().ToLower().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "") == (statuteNumber ?? "").Trim().ToLower())
                    {
                    if ((state.ViolationCode ?? "").Trim().ToLower().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "") == (violationCode ?? "").Trim().ToLower()
                        && state.Active == true)
                        {
                        return state;
                        }
                    }
                }

            return null;
            }

        /// <summary>
        /// Only active statutes match; the first by highest StatuteID wins.
        /// </summary>
        private cStatute GetStatuteByActiveStatueNumber(string statuteNumber)
            {
            if ((statuteNumber ?? "").Trim() == string.Empty)
                {
                return null;
                }

            foreach (cStatute state in _dataLayer.Globals.Statutes.OrderByDescending(t => t.StatuteID).ToList())
                {
                if ((state.StatuteNumber ?? "").Trim().ToLower().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "") == (statuteNumber ?? "").Trim().ToLower()
                    && state.Active == true)
                    {
                    return state;
                    }
                }

            return null;
            }

        /// <summary>
        /// Violation code alone, among active statutes.
        /// </summary>
        private cStatute GetStatuteByActiveViolationCode(string violationCode)
            {
            if ((violationCode ?? "").Trim() == string.Empty)
                {
                return null;
                }

            foreach (cStatute state in _dataLayer.Globals.Statutes.OrderByDescending(t => t.StatuteID).ToList())
                {
                if ((state.ViolationCode ?? "").Trim().ToLower().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "") == (violationCode ?? "").Trim().ToLower()
                    && state.Active == true)
                    {
                    return state;
                    }
                }

            return null;
            }

        /// <summary>
        /// State code alone, among active statutes.
        /// </summary>
        private cStatute GetStatuteByActiveStateStatuteCode(string stateStatuteCode)
            {
            if ((stateStatuteCode ?? "").Trim() == string.Empty)
                {
                return null;
                }

            foreach (cStatute state in _dataLayer.Globals.Statutes.OrderByDescending(t => t.StatuteID).ToList())
                {
                if ((state.StateCode ?? "").Trim().ToLower().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "") == (stateStatuteCode ?? "").Trim().ToLower()
                    && state.Active == true)
                    {
                    return state;
                    }
                }

            return null;
            }

        /// <summary>
        /// Compares the statute's UserDefinedCode with the same stripping.
        /// </summary>
        private cStatute GetStatuteByActiveUserDefinedCode(string code)
            {
            if ((code ?? "").Trim() == string.Empty)
                {
                return null;
                }

            foreach (cStatute state in _dataLayer.Globals.Statutes.OrderByDescending(t => t.StatuteID).ToList())
                {
                if ((state.UserDefinedCode ?? "").Trim().ToLower().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "") == (code ?? "").Trim().ToLower()
                    && state.Active == true)
                    {
                    return state;
                    }
                }

            return null;
            }

        /// <summary>
        /// Compares against StatuteShortDescription among active statutes.
        /// </summary>
        private cStatute GetStatuteByActiveDescription(string description)
            {
            if ((description ?? "").Trim() == string.Empty)
                {
                return null;
                }

            foreach (cStatute state in _dataLayer.Globals.Statutes.OrderByDescending(t => t.StatuteID).ToList())
                {
                if ((state.StatuteShortDescription ?? "").Trim().ToLower() == (description ?? "").Trim().ToLower()
                    && state.Active == true)
                    {
                    return state;
                    }
                }

            return null;
            }

        /// <summary>
        /// Agency statute rows are not filtered by an active flag, unlike rules 1 to 6.
        /// </summary>
        private cStatute GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteCodeAndViolationCode(int agencyID, string statuteNumber, string violationCode)
            {
            if ((statuteNumber ?? "").Trim() == string.Empty || (violationCode ?? "").Trim() == string.Empty)
                {
                return null;
                }

            cAgencyStatute match = null;

            foreach (cAgencyStatute state in _dataLayer.Globals.AgencyStatutes.OrderByDescending(t => t.AgencyStatuteID).ToList())
                {
                if ((state.AgencyStatuteCode ?? "").Trim().ToLower().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "") == (statuteNumber ?? "").Trim().ToLower())
                    {
                    if ((state.ViolationCode ?? "").Trim().ToLower().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "") == (violationCode ?? "").Trim().ToLower()
                        && state.AgencyID == agencyID)
                        {
                        match = state;
                        break;
                        }
                    }
                }

            // A matched row with StatuteID 0, or with an ID missing from Statutes, yields null,
            // and the next rule is tried.
            if (match != null && match.StatuteID > 0)
                {
                cStatute statute = _dataLayer.Globals.Statutes.GetByID(match.StatuteID);
                if (statute != null)
                    {
                    return statute;
                    }

                return null;
                }

            return null;
            }

        /// <summary>
        /// Statute code and agency; the first row by highest AgencyStatuteID wins.
        /// </summary>
        private cStatute GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteCode(int agencyID, string statuteNumber)
            {
            if ((statuteNumber ?? "").Trim() == string.Empty)
                {
                return null;
                }

            cAgencyStatute match = null;

            foreach (cAgencyStatute state in _dataLayer.Globals.AgencyStatutes.OrderByDescending(t => t.AgencyStatuteID).ToList())
                {
                if ((state.AgencyStatuteCode ?? "").Trim().ToLower().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "") == (statuteNumber ?? "").Trim().ToLower()
                    && state.AgencyID == agencyID)
                    {
                    match = state;
                    break;
                    }
                }

            if (match != null && match.StatuteID > 0)
                {
                cStatute statute = _dataLayer.Globals.Statutes.GetByID(match.StatuteID);
                if (statute != null)
                    {
                    return statute;
                    }

                return null;
                }

            return null;
            }

        /// <summary>
        /// Violation code and agency.
        /// </summary>
        private cStatute GetStatuteFromAgencyStatuteTableByAgencyIDAndViolationCode(int agencyID, string violationCode)
            {
            if ((violationCode ?? "").Trim() == string.Empty)
                {
                return null;
                }

            cAgencyStatute match = null;

            foreach (cAgencyStatute state in _dataLayer.Globals.AgencyStatutes.OrderByDescending(t => t.AgencyStatuteID).ToList())
                {
                if ((state.ViolationCode ?? "").Trim().ToLower().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "") == (violationCode ?? "").Trim().ToLower()
                    && state.AgencyID == agencyID)
                    {
                    match = state;
                    break;
                    }
                }

            if (match != null && match.StatuteID > 0)
                {
                cStatute statute = _dataLayer.Globals.Statutes.GetByID(match.StatuteID);
                if (statute != null)
                    {
                    return statute;
                    }

                return null;
                }

            return null;
            }

        /// <summary>
        /// Description and agency, compared trimmed and case-insensitively.
        /// </summary>
        private cStatute GetStatuteFromAgencyStatuteTableByAgencyIDAndDescription(int agencyID, string description)
            {
            if ((description ?? "").Trim() == string.Empty)
                {
                return null;
                }

            cAgencyStatute match = null;

            foreach (cAgencyStatute state in _dataLayer.Globals.AgencyStatutes.OrderByDescending(t => t.AgencyStatuteID).ToList())
                {
                if ((state.AgencyStatuteDescription ?? "").Trim().ToLower() == (description ?? "").Trim().ToLower()
                    && state.AgencyID == agencyID)
                    {
                    match = state;
                    break;
                    }
                }

            if (match != null && match.StatuteID > 0)
                {
                cStatute statute = _dataLayer.Globals.Statutes.GetByID(match.StatuteID);
                if (statute != null)
                    {
                    return statute;
                    }

                return null;
                }

            return null;
            }

        /// <summary>
        /// Both codes, any agency.
        /// </summary>
        private cStatute GetStatuteFromAgencyStatuteTableByStatuteCodeAndViolationCode(string statuteNumber, string violationCode)
            {
            if ((statuteNumber ?? "").Trim() == string.Empty || (violationCode ?? "").Trim() == string.Empty)
                {
                return null;
                }

            cAgencyStatute match = null;

            foreach (cAgencyStatute state in _dataLayer.Globals.AgencyStatutes.OrderByDescending(t => t.AgencyStatuteID).ToList())
                {
                if ((state.AgencyStatuteCode ?? "").Trim().ToLower().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "") == (statuteNumber ?? "").Trim().ToLower())
                    {
                    if ((state.ViolationCode ?? "").Trim().ToLower().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "") == (violationCode ?? "").Trim().ToLower())
                        {
                        match = state;
                        break;
                        }
                    }
                }

            if (match != null && match.StatuteID > 0)
                {
                cStatute statute = _dataLayer.Globals.Statutes.GetByID(match.StatuteID);
                if (statute != null)
                    {
                    return statute;
                    }

                return null;
                }

            return null;
            }

        /// <summary>
        /// Statute code, any agency.
        /// </summary>
        private cStatute GetStatuteFromAgencyStatuteTableByStatuteCode(string statuteNumber)
            {
            if ((statuteNumber ?? "").Trim() == string.Empty)
                {
                return null;
                }

            cAgencyStatute match = null;

            foreach (cAgencyStatute state in _dataLayer.Globals.AgencyStatutes.OrderByDescending(t => t.AgencyStatuteID).ToList())
                {
                if ((state.AgencyStatuteCode ?? "").Trim().ToLower().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "") == (statuteNumber ?? "").Trim().ToLower())
                    {
                    match = state;
                    break;
                    }
                }

            if (match != null && match.StatuteID > 0)
                {
                cStatute statute = _dataLayer.Globals.Statutes.GetByID(match.StatuteID);
                if (statute != null)
                    {
                    return statute;
                    }

                return null;
                }

            return null;
            }

        /// <summary>
        /// Violation code, any agency.
        /// </summary>
        private cStatute GetStatuteFromAgencyStatuteTableByViolationCode(string violationCode)
            {
            if ((violationCode ?? "").Trim() == string.Empty)
                {
                return null;
                }

            cAgencyStatute match = null;

            foreach (cAgencyStatute state in _dataLayer.Globals.AgencyStatutes.OrderByDescending(t => t.AgencyStatuteID).ToList())
                {
                if ((state.ViolationCode ?? "").Trim().ToLower().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "") == (violationCode ?? "").Trim().ToLower())
                    {
                    match = state;
                    break;
                    }
                }

            if (match != null && match.StatuteID > 0)
                {
                cStatute statute = _dataLayer.Globals.Statutes.GetByID(match.StatuteID);
                if (statute != null)
                    {
                    return statute;
                    }

                return null;
                }

            return null;
            }

        /// <summary>
        /// Description, any agency; the last rule tried.
        /// </summary>
        private cStatute GetStatuteFromAgencyStatuteTableByDescription(string description)
            {
            if ((description ?? "").Trim() == string.Empty)
                {
                return null;
                }

            cAgencyStatute match = null;

            foreach (cAgencyStatute state in _dataLayer.Globals.AgencyStatutes.OrderByDescending(t => t.AgencyStatuteID).ToList())
                {
                if ((state.AgencyStatuteDescription ?? "").Trim().ToLower() == (description ?? "").Trim().ToLower())
                    {
                    match = state;
                    break;
                    }
                }

            if (match != null && match.StatuteID > 0)
                {
                cStatute statute = _dataLayer.Globals.Statutes.GetByID(match.StatuteID);
                if (statute != null)
                    {
                    return statute;
                    }

                return null;
                }

            return null;
            }

        /// <summary>
        /// WriteToLog: this function writes the the service log
        /// </summary>
        /// <param name="action">string action</param>
        public void WriteToLog(string action)
            {
            // Shorthand for an information entry with empty parameters and info.
            WriteLog(action, "", "", ActionResultType.INFORMATION);
            }

        /// <summary>
        /// WriteLog: this function writes the the service log
        /// </summary>
        /// <param name="action">string action</param>
        /// <param name="parameters">string parameters</param>
        /// <param name="info">string info</param>
        /// <param name="result">ActionResultType result</param>
        public void WriteLog(string action, string parameters, string info, ActionResultType result)
            {

           

                // With SkipLogging exactly "true" after trimming (case-sensitive), every entry
                // except errors is dropped. Each call opens one log entry and closes it at once.
                if ((JailServiceSettingSingleton.GetInstance().GetServiceSetting("SkipLogging") ?? "").Trim()=="true" && result!=ActionResultType.ERROR)
                {
                return;
                }


            //start our own function to support this
            if (Log == null)
                {
                // The ServiceLog is created on first use, from the registry connection string
                // under the "Jail Service" name, and reused until Dispose.
                Log = new ServiceLog(JailServiceSettingSingleton.GetInstance().GetConnectionStringFromRegistry(), "Jail Service");
                }

            // Actions longer than 100 characters are cut to their first 100. A null action passes
            // through unchanged.
            if (action != null && action.Length > 100)
                {
                action = action.Substring(0, 100);
                }



            Log.CreateEntry(action, parameters, info);
            // The cast converts by underlying value, so SUCCESS through ERROR map to values 0
            // through 3 of ServiceLog.ActionResultType, in that order.
            Log.CloseEntry((ServiceLog.ActionResultType)result, "", "");
            }

        /// <summary>
        /// StartLog: this function starts the log
        /// </summary>
        /// <param name="action">string action</param>
        /// <param name="parameters">string parameters</param>
        /// <param name="info">string info</param>
        public void StartLog(string action, string parameters, string info)
            {
            //start our own function to support this
            if (Log == null)
                {
                // Opens an entry without closing it and without checking SkipLogging. CloseLog
                // uses Log without creating it, so StartLog or WriteLog must run before it.
                Log = new ServiceLog(JailServiceSettingSingleton.GetInstance().GetConnectionStringFromRegistry(), "Jail Service");
                }

            if (action != null && action.Length > 100)
                {
                action = action.Substring(0, 100);
                }


            // The entry stays open until CloseLog supplies the result.
            Log.CreateEntry(action, parameters, info);
            }

        /// <summary>
        /// CloseLog: this function closes the log
        /// </summary>
        /// <param name="result">ActionResultType result</param>
        /// <param name="info">string info</param>
        /// <param name="error">string error</param>
        public void CloseLog(ActionResultType result, string info, string error)
            {
            // Closes the entry that StartLog opened, with the result converted by value as in
            // WriteLog.
            Log.CloseEntry((ServiceLog.ActionResultType)result, info, error);
            }

        /// <summary>
        /// Null until the first entry is written; created by WriteLog or StartLog.
        /// </summary>
        private ServiceLog Log;

        /// <summary>
        /// ActionResultType Enum definition
        /// </summary>
        public enum ActionResultType
            {
            /// <summary>
            /// Declaration order fixes the values 0 to 3 used by the casts in WriteLog and
            /// CloseLog. The aliases below share those values, so each compares equal to its base
            /// member.
            /// </summary>
            SUCCESS,
            WARNING,
            INFORMATION,
            ERROR,
            // the spellings the hosts and the payment readers use (012, 046, 035, 043)
            Success = SUCCESS, Warning = WARNING, Alert = WARNING, Information = INFORMATION, info = INFORMATION,
            Error = ERROR, error = ERROR, Failure = ERROR
            }

        /// <summary>
        /// Dispose
        /// </summary>
        public void Dispose()
            {
            // Releases the service log if one was created.
            if (Log != null)
                {
                Log.Dispose();
                }

            }

        }
    }
