/*
 * Imports citations into the court database. The constructor reads the connection string, settings
 * group and party ID from CitationServiceSettingSingleton. It then builds a CourtDataLayer,
 * attaches a validated user and a rollback handler, resets globals, and seeds default service
 * settings. ImportCitations saves each incoming citation as an import record marked ready, then
 * reads back the records waiting to be processed and passes them to ProcessCitations.
 * ProcessCitations sends each record to ImportCitation, UpdateCitation or DeleteCitation according
 * to its AddRecord, UpdateRecord and DeleteRecord flags. Results from those calls are joined with
 * a logical AND, so one failure makes the whole run report false.
 */
using FENRIZA.AppServices.Logs;
using FENRIZA.Court.Business;
using FENRIZA.SharedRemoting;
using System;
using System.Collections.Generic;
using System.Data.Common;
using System.Linq;
using RalvaTor;



namespace CitationDataReader
{
    public partial class CitationImport : IDisposable
    {
        /// <summary>
        /// Created once in the constructor. Its DataBase gets the current user and the rollback
        /// hook, and its Globals are reset and flagged for the citation service before any import
        /// runs.
        /// </summary>
        private FENRIZA.Court.Business.CourtDataLayer _dataLayer;
        /// <summary>
        /// Total count and 1-based position of the record being processed. ProcessCitations resets
        /// and uses them for progress log lines, so they are only meaningful during that call.
        /// </summary>
        int _cnt, _pos;
        private ServiceLog Log;

        private string _importIssues = string.Empty;
        /// <summary>
        /// Starts as "Live"; the trailing note lists the two values it is meant to hold.
        /// </summary>
        string _mode = "Live"; //Test or Live
        string _statuteRule = "";
        string _officerRule = "";


        /// <summary>
        /// Order matters here: the data layer must exist before UserSecurity can be given its
        /// DataBase. InitSettings runs last, once the user and globals are in place.
        /// </summary>
        public CitationImport()
        {
            try
            {
                

                // Every setting in this class comes through the singleton, so the registry
                // connection string and the settings group here describe the same service
                // instance.
                string connstr = CitationServiceSettingSingleton.GetInstance().GetConnectionStringFromRegistry();
                string SettingGroup = CitationServiceSettingSingleton.GetInstance().SettingGroup();
                string partyIDstr = CitationServiceSettingSingleton.GetInstance().GetServiceSetting("partyID");

                int CurrentUserPartyID = 0;
                // If partyID is missing or not a number, TryParse leaves CurrentUserPartyID at 0,
                // and the user is validated with 0. For example, "abc" gives 0 and "42" gives 42.
                int.TryParse(partyIDstr, out CurrentUserPartyID);
                

                _dataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, connstr, false, 0);


                // Set before the user is validated and before globals are cleared, so those steps
                // run against the configured settings group.
                _dataLayer.SettingsGroup = SettingGroup;





                UserSecurity _userSecurity = new UserSecurity();
                _userSecurity.SetDB(_dataLayer.DataBase);
                // The user returned by ValidateUserInfo becomes the database's current user for
                // all later work through this data layer.
                _dataLayer.DataBase.CurrentUser = _userSecurity.ValidateUserInfo(CurrentUserPartyID);
                // Any rollback the database signals reaches RollBackHandler. That handler throws,
                // so a rollback stops the current import step with an exception.
                _dataLayer.DataBase.delRollBack += new RollBackDelegate(RollBackHandler);

            


                _dataLayer.Globals.ClearGlobals("");
                // Set after ClearGlobals, so the reset cannot undo the citation-service flag.
                _dataLayer.Globals.IsRunningFromCitationSerivce = true;

                // Failures inside InitSettings are swallowed there, so the constructor still
                // completes if seeding the default settings fails.
                InitSettings();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Builds per-source setting keys as DAOPrefix + "_" + name. A prefix of "1" reads
        /// "1_skipwarnings". If the prefix is null, the key becomes "_skipwarnings".
        /// </summary>
        public string DAOPrefix { get; set; }


        #region public CitationImport



        /// <summary>
        /// Returns only the result of ProcessCitations. Saving the incoming records does not change
        /// it. A null list skips the save loop but still processes whatever import records are
        /// already waiting.
        /// </summary>
        public bool ImportCitations(List<CitationEntity> citations)
        {
            bool status = true;
            if (citations != null)
            {

                int cc = citations.Count;
                int daocount = 0;
                // daoCount is used only in the log message below. A null setting becomes "" and
                // parses to 0, and so does any text that is not an integer.
                int.TryParse((CitationServiceSettingSingleton.GetInstance().GetServiceSetting("daoCount") ?? "").Trim().ToLower(), out daocount);
                
                // With 3 citations and daoCount 1 the message reads "Found 3 Citations to Import
                // from 1 External Data Source". The trailing "s" is added whenever the count is
                // not 1, including 0.
                WriteLog("Citation Import - Found " + cc.ToString() + " Citation" + (cc != 1 ? "s" : "") + " to Import from " + daocount.ToString() + " External Data Source" + (daocount != 1 ? "s" : ""), "", "", ActionResultType.INFORMATION);

                bool skipwarnings ;
                // Reads the skip-warnings flag for the current source prefix. bool.TryParse
                // ignores case, and a missing or unparsable value leaves it false, so warnings are
                // then imported.
                bool.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_skipwarnings"), out skipwarnings);
                
                // z counts every citation, but i only advances for ones that are saved. With 3
                // citations and one skipped warning, the log shows "1 of 3" and "2 of 3" and never
                // "3 of 3".
                int z = citations.Count;
                int i = 1;
                foreach (var c in citations)
                {
                    //Skip Warnings if instructed to do so
                    if (c.Warning && skipwarnings)
                        continue;



                    WriteLog("Working on Citation # " + i.ToString() + " of " + z.ToString() + "  " + c.CitationNumber, "", "", ActionResultType.INFORMATION);
                    // Marks the record as waiting before it is saved. ProcessCitations later saves
                    // skipped criminal records with 3 instead.
                    c.ReadyToProcess = 1;

                    SaveCitationImportRecord(c);
                    i++;
                }
                
            }
            else
            {
                WriteLog("No Citations were found to import from web service.", "", "", ActionResultType.INFORMATION);
            }

            // Runs whether or not new citations arrived. Records saved by this call and any left
            // waiting from earlier runs are all picked up here.
            var citationsToProcess = GetCitationsToProcess();

            WriteLog("Citation Import - Found in tblCitationImport" + citationsToProcess.Count().ToString() + " Citation" + (citationsToProcess.Count() != 1 ? "s" : "") + " to Process from Case Lists", "", "", ActionResultType.INFORMATION);
            // Uses &= so a false from any add, update or delete keeps the overall result false.
            status &= ProcessCitations(citationsToProcess);

            // The closing log line is written only when at least one record was processed.
            if (citationsToProcess != null && citationsToProcess.Count > 0)
            {
                WriteLog("Citation Import - Finished Processing " + citationsToProcess.Count().ToString() + " Citation" + (citationsToProcess.Count() != 1 ? "s" : ""), "", "", ActionResultType.INFORMATION);
            }

            return status; 
        }






        #endregion public CitationImport end



        #region private CitationImport


        /// <summary>
        /// Seeds the Citation Service row and its default settings in a single SQL batch. Each
        /// INSERT is guarded by IF NOT EXISTS, so values that already exist are never overwritten
        /// and the batch can be rerun on every start.
        /// </summary>
        private void InitSettings()
        {
            try
            {
                string sql = string.Empty;
                // The service row is inserted first and its ID is read back into
                // @CitationServiceID, which every setting insert then uses. Pairs such as
                // skipcriminal and Skipcriminal differ only in case. Whether both rows can exist
                // depends on the database collation. The keys starting with "1_" follow the same
                // prefix-underscore form that ImportCitations builds from DAOPrefix.
                sql = @"




DECLARE @CitationServiceID INT

IF NOT EXISTS(SELECT * FROM tblService WITH(NOLOCK) WHERE ServiceName='Citation Service')
BEGIN
INSERT INTO  [tblService]
           ([ServiceName]
           ,[ServiceDescription]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           ('Citation Service'
           ,'Service for importing citations'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
SET @CitationServiceID=(SELECT ServiceID FROM tblService WITH(NOLOCK) WHERE ServiceName='Citation Service')
  
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='CourtTypeID')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'CourtTypeID'
           ,'0'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END

IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='PartyID')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'PartyID'
           ,'0'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='Agency')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'Agency'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='Jurisdiction')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'Jurisdiction'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='defaultbranchid')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'defaultbranchid'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='skipcriminal')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'skipcriminal'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='skipautoschedule')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'skipautoschedule'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='SkipLogging')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'SkipLogging'
           ,'false'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='skippartymatch')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'skippartymatch'
           ,'false'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='useofficertofindagency')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'useofficertofindagency'
           ,'false'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='Skipcriminal')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'Skipcriminal'
           ,'false'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='Skipautoschedule')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'Skipautoschedule'
           ,'false'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='Addofficerifnotfound')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'Addofficerifnotfound'
           ,'false'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='daoCount')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'daoCount'
           ,'1'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_dao')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_dao'
           ,'FHPDAO.dll;FHPDAO.FHPDAL'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_OutBox')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_OutBox'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_UseFTPToGetData')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_UseFTPToGetData'
           ,'false'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_ftpURL')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_ftpURL'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_ftpUserName')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_ftpUserName'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_ftpPassword')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_ftpPassword'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_ftpFilePath')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_ftpFilePath'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_ftpUsePassive')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_ftpUsePassive'
           ,'true'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_UseUNCToGetData')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_UseUNCToGetData'
           ,'false'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
  
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_uncFile')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_uncFile'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_defaultagency')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_defaultagency'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
 
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_useagency')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_useagency'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
  
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_defaultjurisdiction')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_defaultjurisdiction'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END
  
IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_usejurisdiction')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_usejurisdiction'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END

IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_courttypeid')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_courttypeid'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END

IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_DefaultAddressType')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_DefaultAddressType'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END

IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_ImageUncFile')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_ImageUncFile'
           ,''
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END

IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_ImageUpdateLimitDays')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_ImageUpdateLimitDays'
           ,'0'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END

IF NOT EXISTS (SELECT * FROM tblServiceSetting WITH(NOLOCK) WHERE ServiceID=@CitationServiceID AND SettingName='1_ReprocessImagesFromOutbox')
BEGIN
INSERT INTO [tblServiceSetting]
           ([ServiceID]
           ,[SettingName]
           ,[SettingValue]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           (@CitationServiceID
           ,'1_ReprocessImagesFromOutbox'
           ,'False'
           ,0
           ,GETDATE()
           ,0
           ,GETDATE())
END";


                
                // Runs through Globals.Database, as written, rather than through
                // _dataLayer.DataBase.
                Globals.Database.ExecuteNonQuery(sql);
            }
            catch
            {

                // Any failure is ignored. Settings that were never seeded are then simply absent,
                // and the TryParse reads elsewhere fall back to false or 0.
                ;
            }
        }

        /// <summary>
        /// Returns true for a null or empty list. Otherwise returns the AND of the ImportCitation,
        /// UpdateCitation and DeleteCitation results for the records that are not skipped.
        /// </summary>
        private bool ProcessCitations(List<CitationEntity> citations)
        {
            bool status = true;



            // Read on each call. The seeded lowercase default is '', which bool.TryParse rejects,
            // so criminal citations are processed until this is set to true (in any case).
            string skipCriminalStr = CitationServiceSettingSingleton.GetInstance().GetServiceSetting("skipcriminal");
            bool skipCriminal = false;
            bool.TryParse(skipCriminalStr, out skipCriminal);


            // Returns before the counters are reset, so _cnt and _pos keep their values from the
            // previous call.
            if (citations == null)
            {
                return status;
            }
            // Feeds the "# x of y" log lines. _pos is incremented before logging, so the first
            // record shows as 1.
            _cnt = citations.Count();
            _pos = 0;
            foreach (var c in citations)
            {
                _pos++;
                WriteLog("Working on Citation # " + _pos.ToString() + " of " + _cnt.ToString() + "  " + c.CitationNumber, "", "", ActionResultType.INFORMATION);

                // A skipped criminal citation is saved back with ReadyToProcess 3 and never
                // reaches the add, update or delete calls below. Because it is skipped, it does
                // not affect status.
                if (skipCriminal && c.CriminalIndicator)
                {
                    WriteLog("Skipping Citation # " + _pos.ToString() + " because skipcriminal is on.", "", "", ActionResultType.INFORMATION);
                    c.ReadyToProcess = 3;
                    SaveCitationImportRecord(c);
                    continue;
                }


                // These three checks are independent, not else-if. A record whose AddRecord and
                // UpdateRecord both return true is imported and then updated, in that order, and
                // DeleteRecord is still checked afterward.
                if (c.AddRecord() == true)
                {
                    status &= ImportCitation(c,true);
                }
                
                if (c.UpdateRecord() == true)
                {
                    status &= UpdateCitation(c);
                }
                if (c.DeleteRecord() == true)
                {
                    status &= DeleteCitation(c);
                }

                
            }

            return status;



        }

        /// <summary>
        /// Wraps the rollback exception as the inner exception, so the original rollback detail is
        /// kept for whoever catches it.
        /// </summary>
        private void RollBackHandler(cRollBackException pex)
        {
            throw new Exception("RollBackHandler Exception", pex);
        }





        

        #endregion "CitationImport private end"




        
    }
}
