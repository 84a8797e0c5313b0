/*
 * Imports external payment records into court database tables and can also trigger payment
 * processing, as part of a service. The constructor builds the shared cGlobal from a registry
 * connection string, sets the current user from the partyID setting, then seeds default service
 * settings. It must run before anything else, because every import query goes through Globals.
 * ImportPaymentData(list, dao) logs counts and hands the list to ProcessRecords. ProcessRecords
 * skips records already present in selroVioPayment and passes the rest one at a time to the
 * private overload, which builds and runs an INSERT for the record's target table. Process hands
 * Globals to PaymentService when the ProcessPayments setting parses as true, and Dispose releases
 * the log and the data layer.
 */
using System;
using System.Collections.Generic;
using FENRIZA.AppServices.Logs;
using FENRIZA.Court.Business;
using FENRIZA.SharedRemoting;
using SydeRen;
using FENRIZA.AppServices.Database;

namespace CitationDataReader
{
    /// <summary>
    /// Owns one cGlobal and one lazily created ServiceLog for its lifetime. Settings are not cached
    /// here: each is read through ProcessPaymentsSettingSingleton at the moment it is needed, so
    /// the values in effect at that call are the ones used.
    /// </summary>
    public class ProcessPayments : IDisposable
    {
        /// <summary>
        /// Result levels passed to WriteLog and CloseLog. They are cast to
        /// ServiceLog.ActionResultType by underlying integer value, so the order SUCCESS=0,
        /// WARNING=1, INFORMATION=2, ERROR=3 decides which ServiceLog value each one becomes.
        /// </summary>
        public enum ActionResultType
        {
            SUCCESS,
            WARNING,
            INFORMATION,
            /// <summary>
            /// WriteLog compares against this value to decide whether an entry ignores the
            /// SkipLogging setting.
            /// </summary>
            ERROR,
            // the spellings the hosts and the payment readers use (012, 046, 035, 043)
            Success = SUCCESS, Warning = WARNING, Alert = WARNING, Information = INFORMATION, info = INFORMATION,
            /// <summary>
            /// Failure and both spellings of error share ERROR's value, so WriteLog's ERROR test
            /// covers them too and they are written even when SkipLogging is on.
            /// </summary>
            Error = ERROR, error = ERROR, Failure = ERROR
        }

        #region Private Vars
        /// <summary>
        /// Stays null until the first WriteLog or StartLog call creates it; CloseLog and Dispose
        /// rely on that.
        /// </summary>
        private ServiceLog Log;        
        #endregion

        private string _importIssues = string.Empty;

        #region Settings

        private string _mode = "Live";

        #endregion

        /// <summary>
        /// Setup order matters: the data layer must exist before the user lookup, and both must
        /// exist before InitSettings runs SQL through Globals.
        /// </summary>
        public ProcessPayments()
        {
            // Any failure while building Globals or validating the user is rethrown, so no
            // half-built instance is returned to the caller.
            try
            {
                ProcessPaymentsSettingSingleton settings = ProcessPaymentsSettingSingleton.GetInstance();
                string cs = settings.GetConnectionStringFromRegistry();
                ProcessPaymentsSettingSingleton instance = ProcessPaymentsSettingSingleton.GetInstance();
                string appname = instance.SettingGroup();
                // The party ID comes from the partyID service setting. If it is missing or not
                // numeric, TryParse leaves partyId at 0, and 0 is what ValidateUserInfo then
                // receives.
                string partyString = instance.GetServiceSetting("partyID");
                int partyId = 0;
                int.TryParse(partyString, out partyId);

                Globals = new cGlobal();
                Globals.DataLayer = new CourtDataLayer(true, cs, false, 0);
                // Loads application settings for the group name returned by SettingGroup. This
                // must happen after DataLayer is assigned, since loading goes through it.
                Globals.Load(appname, false);

                //Security
                using (UserSecurity security = new UserSecurity())
                {
                    // Points the security object at the same database the data layer uses, so the
                    // validated user is set on the connection that later imports run under.
                    security.SetDB(Globals.DataLayer.DataBase);
                    // The validated user becomes the database's CurrentUser; the security object
                    // is disposed right after, while the user assignment stays.
                    Globals.DataLayer.DataBase.CurrentUser = security.ValidateUserInfo(partyId);
                }
                // Marks Globals as running from the payment service before any payment work,
                // including PaymentService.ProcessPayments in Process, reads it.
                Globals.IsRunningFromPaymentSerivce = true;
                // Runs last because its SQL goes through Globals.Database, which only exists after
                // the steps above.
                InitSettings();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Public entry point for one batch from one external source. dao is the source's number
        /// and selects the "&lt;dao&gt;_" prefixed settings used further down. A null list logs a
        /// count of 0 and returns true without importing.
        /// </summary>
        public bool ImportPaymentData(List<SydeRen.PaymentDTO> records, int dao)
        {
            bool result = true;
            int recordCount = 0;
            if (records != null)
            {
                recordCount = records.Count;
            }
            int daoCount=0;
            // daoCount is only used for the log text. A missing or non-numeric setting becomes ""
            // after the null check and parses to 0, so the message then says "0 External Data
            // Sources".
            int.TryParse((ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting("daoCount") ?? "").Trim().ToLower(), out daoCount);
            // The plural suffix follows the count: 1 gives "1 Payment Record", 3 gives "3 Payment
            // Records".
            WriteLog("Payment Import - Found " + recordCount.ToString() + " Payment Record" + ((recordCount == 1) ? "" : "s") + " to Import from " +daoCount + " External Data Source" + ((daoCount == 1) ? "" : "s"), "", "", ActionResultType.INFORMATION);
            // result starts true, so the non-short-circuit & simply yields ProcessRecords' result;
            // ProcessRecords always runs.
            result = result & ProcessRecords(records, dao);

            // The finish message is written only when at least one record was supplied, so an
            // empty or null batch logs just the "Found 0" line.
            if ((records != null) && (records.Count > 0))
            {
                WriteLog("Payment Import - Finished Importing " + recordCount.ToString() + " Payment Record" + ((recordCount == 1) ? "" : "s"), "", "", ActionResultType.INFORMATION);
            }

            return result;
        }

        /// <summary>
        /// Runs payment processing only when the ProcessPayments setting parses as a boolean true.
        /// Boolean.TryParse ignores case and surrounding whitespace, so "True" also counts. Any
        /// other value, including the 'false' seeded by InitSettings, does nothing.
        /// </summary>
        public void Process()
        {
            string processPayment = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting("ProcessPayments");
            bool process = false;
            System.Boolean.TryParse(processPayment, out process);

            if (process)
            {
                WriteLog("Processing Payments", "", "", ActionResultType.INFORMATION);
                PaymentService.ProcessPayments(Globals);
            }
        }

        /// <summary>
        /// Shared context holding the data layer and database for every query in this class. The
        /// constructor sets it, and Dispose disposes it together with its DataLayer.
        /// </summary>
        public cGlobal Globals{get;set;}

        #region private methods


        /// <summary>
        /// Idempotently creates the 'Payment Service' row in tblService and its default rows in
        /// tblServiceSetting. Each insert is guarded by IF NOT EXISTS, so values already stored are
        /// never overwritten and the script can run on every start. The "1_" keys follow the
        /// "&lt;dao&gt;_Name" pattern read elsewhere, for source number 1 matching the seeded
        /// daoCount of 1.
        /// </summary>
        private void InitSettings()
        {
            try
            {
            // Only ProcessPayments, PaymentTypeID, SkipLogging and
            // "<dao>_PaymentTypeID"/"<dao>_ImportTableName" style keys are read in this class. The
            // remaining seeded keys are used elsewhere. "1_PaymentTypeID" and "1_ImportTableName"
            // are not seeded, so source 1 falls back to the global PaymentTypeID and to the
            // record's own Source.
            string sql = @"


declare @payment_serviceID int 
  if not exists(select * from tblservice where servicename='Payment Service')
begin
INSERT INTO  [tblService]
           ([ServiceName]
           ,[ServiceDescription]
           ,[CreateByUserID]
           ,[CreateDate]
           ,[ModifyByUserID]
           ,[ModifyDate])
     VALUES
           ('Payment Service'
           ,'Service for importing Payment records'
           ,0
           ,getdate()
           ,0
           ,getdate())
end
 
set @payment_serviceID=(select serviceID from tblservice where servicename='Payment Service')

 if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='ProcessPayments')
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
           (@payment_serviceID
           ,'ProcessPayments'
           ,'false'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end

 if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='PaymentTypeID')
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
           (@payment_serviceID
           ,'PaymentTypeID'
           ,'0'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end

 if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='SkipLogging')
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
           (@payment_serviceID
           ,'SkipLogging'
           ,'false'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='PartyID')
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
           (@payment_serviceID
           ,'PartyID'
           ,'1'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end

 if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='CashierByID')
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
           (@payment_serviceID
           ,'CashierByID'
           ,'1'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 


 if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='daoCount')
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
           (@payment_serviceID
           ,'daoCount'
           ,'1'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='1_dao')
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
           (@payment_serviceID
           ,'1_dao'
           ,'selroVioPaymentDAO.dll;selroVioPaymentDAO.selroVioPaymentDAL'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='1_OutBox')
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
           (@payment_serviceID
           ,'1_OutBox'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='1_UseFTPToGetData')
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
           (@payment_serviceID
           ,'1_UseFTPToGetData'
           ,'false'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='1_ftpURL')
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
           (@payment_serviceID
           ,'1_ftpURL'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='1_ftpUserName')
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
           (@payment_serviceID
           ,'1_ftpUserName'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='1_ftpPassword')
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
           (@payment_serviceID
           ,'1_ftpPassword'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='1_ftpFilePath')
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
           (@payment_serviceID
           ,'1_ftpFilePath'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
  if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='1_ftpUsePassive')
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
           (@payment_serviceID
           ,'1_ftpUsePassive'
           ,'true'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
 
 
 if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='1_UseUNCToGetData')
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
           (@payment_serviceID
           ,'1_UseUNCToGetData'
           ,'false'
           ,0
           ,getdate()
           ,0
           ,getdate())
 end
  
 if not exists(select * from tblservicesetting where serviceid= @payment_serviceID and  settingname='1_uncFile')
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
           (@payment_serviceID
           ,'1_uncFile'
           ,''
           ,0
           ,getdate()
           ,0
           ,getdate())
 end


                      ";

            // A failure in this script does not stop construction, because the surrounding catch
            // discards it.
            Globals.Database.ExecuteNonQuery(sql);
            }
            catch { }
        }

        /// <summary>
        /// Makes a value usable inside a single-quoted T-SQL literal by doubling each single quote,
        /// so O'Brien becomes O''Brien. A null value becomes an empty literal.
        /// </summary>
        private static string SqlEscape(string value)
        {
            return (value ?? "").Replace("'", "''");
        }

        /// <summary>
        /// Imports each record unless it already matches a row in selroVioPayment by case, citation
        /// and reference number. A null list returns true without logging. The result is true only
        /// if every attempted import returned true. Skipped duplicates do not affect it, and an
        /// exception thrown by an import stops the loop and propagates to the caller.
        /// </summary>
        private bool ProcessRecords(List<PaymentDTO> records, int dao)
        {
            bool result = true;

            if (records == null)
            {
                return result;
            }
            string where;
            int counter = 0;
            foreach (PaymentDTO record in records)
            {
                // The counter is 1-based for the progress log, so a batch of 3 logs "1 of 3", "2
                // of 3", "3 of 3".
                counter++;
                this.WriteLog("Working on Payment # " + counter.ToString() +" of "+records.Count.ToString(), "", "", ActionResultType.INFORMATION);
                where = string.Format("WHERE [CaseNumber]='{0}' AND [CitationNumber]='{1}' AND [ReferenceNumber]='{2}'", SqlEscape(record.CaseNumber), SqlEscape(record.CitationNumber), SqlEscape(record.ReferenceNumber));

                // This pre-check always queries selroVioPayment, whichever table the record is
                // later written to. The per-table check inside ImportPaymentData runs in addition
                // to it.
                if (Convert.ToInt32(Globals.Database.ExecuteScalar(string.Format("SELECT COUNT(*) FROM selroVioPayment {0}", where))) == 0)
                {
                    // &= keeps a false from an earlier record while still processing the records
                    // after it.
                    result &= ImportPaymentData(record, true, dao);
                }
                else
                {
                    // The warning includes the WHERE clause itself, so the log shows which case,
                    // citation and reference numbers matched.
                    WriteLog("Ignored duplicate payment " + where, "", "", ActionResultType.WARNING);
                }
            }
            return result;

        }


        /// <summary>
        /// Writes one payment into the table named by payment.Source. The four cvCollection_Recv
        /// tables each have their own branch. Any other Source goes to a generic table, possibly
        /// replaced by the source's "&lt;dao&gt;_ImportTableName" setting. Every branch first
        /// counts matching rows and inserts only when there are none, returning true whether or not
        /// it inserted. false comes only from the generic branch when the override points back at a
        /// collection table.
        /// </summary>
        private bool ImportPaymentData(PaymentDTO payment, bool newRecord, int dao)
        {
            int paymentTypeId = 0;
            // Payment type lookup is per source first: dao 2 reads "2_PaymentTypeID". If that is
            // missing, non-numeric or not positive, the global "PaymentTypeID" setting is used.
            // This value feeds only the collection-table branches; the generic branch writes
            // payment.PaymentTypeID from the record.
            int.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(dao.ToString() + "_PaymentTypeID"), out paymentTypeId);

            if (paymentTypeId <= 0)
            {
                int.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting("PaymentTypeID"), out paymentTypeId);
            }

            string qry = string.Empty;
            if (payment.Source == "cvCollection_Recv")
            {
                // PaymentTypeId is included only when the table has that column, so the same code
                // works against tables with and without it. The column list and the value list
                // test the same flag and must stay in the same position.
                bool hasPaymentTypeIdColumn = Globals.TableNameColumnNameExists("cvCollection_Recv", "PaymentTypeId");
                qry = "INSERT INTO " + payment.Source;
                qry += " (case_id";
                qry += ",case_number";
                qry += ",cubs_number";
                qry += ",trans_date";
                qry += ",tot_amt";
                qry += ",col_fee";
                qry += ",payee_name";
                qry += ",chk_rte_num";
                qry += ",ins_by";
                qry += ",ins_prg";
                qry += ",ins_dttm";
                qry += ",upd_by";
                qry += ",upd_prg";
                qry += ",upd_dttm";
                if (hasPaymentTypeIdColumn)
                {
                    qry += ",PaymentTypeId";
                }
                qry += ",TransactionID)";
                qry += " VALUES ";
                // Values go in the same order as the column list above. CaseID is written as a
                // quoted literal, while the agency number and amounts are written unquoted.
                qry += "('" + payment.CaseID.ToString() + "'";
                qry += ",'" + payment.CaseNumber.Replace("'", "''") + "'";
                qry += "," + payment.CollectionAgencyNumber.ToString();
                // DateTime.MinValue marks a missing payment date and is written as SQL NULL. The
                // duplicate check below uses IS NULL for the same case so the two stay consistent.
                if (payment.PaymentDate == DateTime.MinValue)
                {
                    qry += ",NULL ";
                }
                else
                {
                    // The date is written to the minute with a 12-hour clock, e.g. 14:05 becomes
                    // "02:05 PM"; seconds are dropped, and the duplicate check compares the same
                    // text.
                    qry += ",'" + payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt") + "'";
                }
                qry += "," + payment.PaymentAmount.ToString();
                qry += "," + payment.CollectionFee.ToString();
                qry += ",'" + payment.PayerName.Replace("'", "''") + "'";
                qry += ",'" + payment.ReferenceNumber.Replace("'", "''") + "'";
                qry += "," + payment.ImportByUserID.ToString();
                // ins_prg and upd_prg get a fixed program tag per table: collrecv here, collrecvcj
                // for _CJ, and collrecvpp for both _PP and _PPCIV.
                qry += ",'collrecv'";
                qry += ",GetDate()";
                qry += "," + payment.ImportByUserID.ToString();
                qry += ",'collrecv'";
                qry += ",GetDate()";
                if (hasPaymentTypeIdColumn)
                {
                    qry += "," + paymentTypeId.ToString();
                }
                qry += "," + payment.TransactionID.ToString() + ")";

                // A row counts as a duplicate when case number, agency number, payment date and
                // total amount all match. WITH(NOLOCK) makes this read without taking shared
                // locks.
                string check = String.Format("SELECT COUNT(*) FROM cvCollection_Recv WITH(NOLOCK) WHERE [case_number]='{0}' AND [cubs_number]='{1}' AND {2} AND tot_amt={3}", SqlEscape(payment.CaseNumber), payment.CollectionAgencyNumber, (payment.PaymentDate == DateTime.MinValue) ? "[trans_date] IS NULL" : "[trans_date]='" + payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt") + "'", payment.PaymentAmount);
                if (Convert.ToInt32(Globals.Database.ExecuteScalar(check)) <= 0)
                {
                    // The insert runs only when no matching row exists. Otherwise the payment is
                    // skipped silently, still returning true.
                    Globals.Database.ExecuteNonQuery(qry);
                }
                return true;
            }
            else if (payment.Source == "cvCollection_Recv_CJ")
            {
                // Differs from the plain collection branch by also writing interest, filing fee
                // and clerk payment, and by taking tot_amt from TotalPayment instead of
                // PaymentAmount.
                bool hasPaymentTypeIdColumn = Globals.TableNameColumnNameExists("cvCollection_Recv_CJ", "PaymentTypeId");
                qry = "INSERT INTO " + payment.Source;
                qry += " (case_id";
                qry += ",case_number";
                qry += ",cubs_number";
                qry += ",trans_date";
                qry += ",tot_amt";
                qry += ",int_amt";
                qry += ",filing_fee";
                qry += ",clerk_pmt";
                qry += ",col_fee";
                qry += ",payee_name";
                qry += ",chk_rte_num";
                qry += ",ins_by";
                qry += ",ins_prg";
                qry += ",ins_dttm";
                qry += ",upd_by";
                qry += ",upd_prg";
                qry += ",upd_dttm";
                if (hasPaymentTypeIdColumn)
                {
                    qry += ",PaymentTypeId";
                }
                qry += ",TransactionID)";
                qry += " VALUES ";
                qry += "('" + payment.CaseID.ToString() + "'";
                qry += ",'" + payment.CaseNumber.Replace("'", "''") + "'";
                qry += "," + payment.CollectionAgencyNumber.ToString();
                if (payment.PaymentDate == DateTime.MinValue)
                {
                    qry += ",NULL ";
                }
                else
                {
                    qry += ",'" + payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt") + "'";
                }
                qry += "," + payment.TotalPayment.ToString();
                qry += "," + payment.InterestAmount.ToString();
                qry += "," + payment.FilingFee.ToString();
                qry += "," + payment.ClerkPayment.ToString();
                qry += "," + payment.CollectionFee.ToString();
                qry += ",'" + payment.PayerName.Replace("'", "''") + "'";
                qry += ",'" + payment.ReferenceNumber.Replace("'", "''") + "'";
                qry += "," + payment.ImportByUserID.ToString();
                qry += ",'collrecvcj'";
                qry += ",GetDate()";
                qry += "," + payment.ImportByUserID.ToString();
                qry += ",'collrecvcj'";
                qry += ",GetDate()";
                if (hasPaymentTypeIdColumn)
                {
                    qry += "," + paymentTypeId.ToString();
                }
                qry += "," + payment.TransactionID.ToString()+")";


                // The duplicate check compares tot_amt with TotalPayment as well, matching what
                // this branch inserts.
                string check = String.Format("SELECT COUNT(*) FROM cvCollection_Recv_CJ WITH(NOLOCK) WHERE [case_number]='{0}' AND [cubs_number]='{1}' AND {2} AND tot_amt={3}", SqlEscape(payment.CaseNumber), payment.CollectionAgencyNumber, (payment.PaymentDate == DateTime.MinValue) ? "[trans_date] IS NULL" : "[trans_date]='" + payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt") + "'", payment.TotalPayment);
                if (Convert.ToInt32(Globals.Database.ExecuteScalar(check)) <= 0)
                {
                    Globals.Database.ExecuteNonQuery(qry);
                }
                return true;
            }
            else if (payment.Source == "cvCollection_Recv_PP")
            {
                // Same columns and values as the plain cvCollection_Recv branch, written to the
                // _PP table.
                bool hasPaymentTypeIdColumn = Globals.TableNameColumnNameExists("cvCollection_Recv_PP", "PaymentTypeId");
                qry = "INSERT INTO " + payment.Source;
                qry += " (case_id";
                qry += ",case_number";
                qry += ",cubs_number";
                qry += ",trans_date";
                qry += ",tot_amt";
                qry += ",col_fee";
                qry += ",payee_name";
                qry += ",chk_rte_num";
                qry += ",ins_by";
                qry += ",ins_prg";
                qry += ",ins_dttm";
                qry += ",upd_by";
                qry += ",upd_prg";
                qry += ",upd_dttm";
                if (hasPaymentTypeIdColumn)
                {
                    qry += ",PaymentTypeId";
                }
                qry += ",TransactionID)";
                qry += " VALUES ";
                qry += "('" + payment.CaseID.ToString() + "'";
                qry += ",'" + payment.CaseNumber.Replace("'", "''") + "'";
                qry += "," + payment.CollectionAgencyNumber.ToString();
                if (payment.PaymentDate == DateTime.MinValue)
                {
                    qry += ",NULL ";
                }
                else
                {
                    qry += ",'" + payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt") + "'";
                }
                qry += "," + payment.PaymentAmount.ToString();
                qry += "," + payment.CollectionFee.ToString();
                qry += ",'" + payment.PayerName.Replace("'", "''") + "'";
                qry += ",'" + payment.ReferenceNumber.Replace("'", "''") + "'";
                qry += "," + payment.ImportByUserID.ToString();
                qry += ",'collrecvpp'";
                qry += ",GetDate()";
                qry += "," + payment.ImportByUserID.ToString();
                qry += ",'collrecvpp'";
                qry += ",GetDate()";
                if (hasPaymentTypeIdColumn)
                {
                    qry += "," + paymentTypeId.ToString();
                }
                qry += "," + payment.TransactionID.ToString() + ")";
                string check = String.Format("SELECT COUNT(*) FROM cvCollection_Recv_PP WITH(NOLOCK) WHERE [case_number]='{0}' AND [cubs_number]='{1}' AND {2} AND tot_amt={3}", SqlEscape(payment.CaseNumber), payment.CollectionAgencyNumber, (payment.PaymentDate == DateTime.MinValue) ? "[trans_date] IS NULL" : "[trans_date]='" + payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt") + "'", payment.PaymentAmount);
                if (Convert.ToInt32(Globals.Database.ExecuteScalar(check)) <= 0)
                {
                    Globals.Database.ExecuteNonQuery(qry);
                }
                return true;
            }
            else if (payment.Source == "cvCollection_Recv_PPCIV")
            {
                // Like the _PP branch, plus a paymentplan_id column. It is placed before
                // PaymentTypeId in both the column and value lists.
                bool hasPaymentTypeIdColumn = Globals.TableNameColumnNameExists("cvCollection_Recv_PPCIV", "PaymentTypeId");
                qry = "INSERT INTO " + payment.Source;
                qry += " (case_id";
                qry += ",case_number";
                qry += ",cubs_number";
                qry += ",trans_date";
                qry += ",tot_amt";
                qry += ",col_fee";
                qry += ",payee_name";
                qry += ",chk_rte_num";
                qry += ",ins_by";
                qry += ",ins_prg";
                qry += ",ins_dttm";
                qry += ",upd_by";
                qry += ",upd_prg";
                qry += ",upd_dttm";
                qry += ",paymentplan_id";
                if (hasPaymentTypeIdColumn)
                {
                    qry += ",PaymentTypeId";
                }
                qry += ",TransactionID)";
                qry += " VALUES ";
                qry += "('" + payment.CaseID.ToString() + "'";
                qry += ",'" + payment.CaseNumber.Replace("'", "''") + "'";
                qry += "," + payment.CollectionAgencyNumber.ToString();
                if (payment.PaymentDate == DateTime.MinValue)
                {
                    qry += ",NULL ";
                }
                else
                {
                    qry += ",'" + payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt") + "'";
                }
                qry += "," + payment.PaymentAmount.ToString();
                qry += "," + payment.CollectionFee.ToString();
                qry += ",'" + payment.PayerName.Replace("'", "''") + "'";
                qry += ",'" + payment.ReferenceNumber.Replace("'", "''") + "'";
                qry += "," + payment.ImportByUserID.ToString();
                qry += ",'collrecvpp'";
                qry += ",GetDate()";
                qry += "," + payment.ImportByUserID.ToString();
                qry += ",'collrecvpp'";
                qry += ",GetDate()";
                // PaymentPlanID is always written here, in the position matching paymentplan_id in
                // the column list.
                qry += "," + payment.PaymentPlanID.ToString();
                if (hasPaymentTypeIdColumn)
                {
                    qry += "," + paymentTypeId.ToString();
                }
                qry += "," + payment.TransactionID.ToString() + ")";
                string check = String.Format("SELECT COUNT(*) FROM cvCollection_Recv_PPCIV WITH(NOLOCK) WHERE [case_number]='{0}' AND [cubs_number]='{1}' AND {2} AND tot_amt={3}", SqlEscape(payment.CaseNumber), payment.CollectionAgencyNumber, (payment.PaymentDate == DateTime.MinValue) ? "[trans_date] IS NULL" : "[trans_date]='" + payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt") + "'", payment.PaymentAmount);
                if (Convert.ToInt32(Globals.Database.ExecuteScalar(check)) <= 0)
                {
                    Globals.Database.ExecuteNonQuery(qry);
                }
                return true;
            }
            else
            {
                // A blank Source defaults to selroVioPayment, the same table ProcessRecords checks
                // for duplicates.
                if (string.IsNullOrWhiteSpace(payment.Source))
                {
                    payment.Source = "selroVioPayment";
                }
                // A non-empty "<dao>_ImportTableName" setting overrides the table even when the
                // record named its own. Example: dao 1 with the setting "MyPayments" sends a
                // selroVioPayment record to MyPayments.
                string useTable = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(dao.ToString() + "_ImportTableName");
                if (!string.IsNullOrWhiteSpace(useTable))
                {
                    payment.Source = useTable;
                }
                // If the override names one of the four collection tables, this branch returns
                // false without inserting, because the collection-specific branches were already
                // passed over. A blank Source with the override set to cvCollection_Recv therefore
                // imports nothing.
                if (payment.Source != "cvCollection_Recv" && payment.Source != "cvCollection_Recv_CJ" && payment.Source != "cvCollection_Recv_PP" && payment.Source != "cvCollection_Recv_PPCIV")
                {
                    // The table must have a CaseNumber column, otherwise InvalidOperationException
                    // is thrown. It is not caught here or in ProcessRecords, so it ends the whole
                    // batch.
                    if (!Globals.TableNameColumnNameExists(payment.Source, "CaseNumber"))
                    {
                        throw new InvalidOperationException("Payment import table not found: " + payment.Source);
                    }
                    qry = "INSERT INTO " + payment.Source;
                    qry += " (CaseNumber";
                    qry += ",CitationNumber";
                    qry += ",PaymentDate";
                    qry += ",DefendantName";
                    qry += ",PaymentAmount";
                    qry += ",ReferenceNumber";
                    qry += ",PayerName";
                    qry += ",PayerAddress1";
                    qry += ",PayerAddress2";
                    qry += ",PayerCity";
                    qry += ",PayerState";
                    qry += ",PayerZip";
                    qry += ",FileName";
                    qry += ",ImportDate";
                    qry += ",ImportByUserID";
                    qry += ",PaymentTypeID";
                    qry += ",CaseID";
                    // The three optional columns are added only when the table has them. The value
                    // list below repeats the same three tests in the same order, so the column and
                    // value lists stay the same length.
                    if (Globals.TableNameColumnNameExists(payment.Source, "SchoolElected"))
                    {
                        qry += ",SchoolElected";
                    }
                    if (Globals.TableNameColumnNameExists(payment.Source, "ConvenienceFee"))
                    {
                        qry += ",ConvenienceFee";
                    }
                    if (Globals.TableNameColumnNameExists(payment.Source, "PaymentPlanID"))
                    {
                        qry += ",PaymentPlanID";
                    }
                    qry += ",TransactionID)";
                    qry += " VALUES ";
                    // The string fields are called with Replace directly, so each must be non-null
                    // or a NullReferenceException stops the import.
                    qry += "('" + payment.CaseNumber.Replace("'", "''") + "'";
                    qry += ",'" + payment.CitationNumber.Replace("'", "''") + "'";
                    if (payment.PaymentDate == DateTime.MinValue)
                    {
                        qry += ",NULL ";
                    }
                    else
                    {
                        qry += ",'" + payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt") + "'";
                    }
                    qry += ",'" + payment.DefendantName.Replace("'", "''") + "'";
                    qry += "," + payment.PaymentAmount.ToString();
                    qry += ",'" + payment.ReferenceNumber.Replace("'", "''") + "'";
                    qry += ",'" + payment.PayerName.Replace("'", "''") + "'";
                    qry += ",'" + payment.PayerAddress1.Replace("'", "''") + "'";
                    qry += ",'" + payment.PayerAddress2.Replace("'", "''") + "'";
                    qry += ",'" + payment.PayerCity.Replace("'", "''") + "'";
                    qry += ",'" + payment.PayerState.Replace("'", "''") + "'";
                    qry += ",'" + payment.PayerZip.Replace("'", "''") + "'";
                    qry += ",'" + payment.FileName.Replace("'", "''") + "'";
                    // ImportDate uses the same MinValue-to-NULL rule and the same minute-precision
                    // format as PaymentDate.
                    if (payment.ImportDate == DateTime.MinValue)
                    {
                        qry += ",NULL ";
                    }
                    else
                    {
                        qry += ",'" + payment.ImportDate.ToString("MM/dd/yyyy hh:mm tt") + "'";
                    }
                    qry += "," + payment.ImportByUserID.ToString();
                    qry += "," + payment.PaymentTypeID.ToString();
                    qry += "," + payment.CaseID.ToString();
                    if (Globals.TableNameColumnNameExists(payment.Source, "SchoolElected"))
                    {
                        qry += "," + payment.SchoolElected.ToString();
                    }
                    if (Globals.TableNameColumnNameExists(payment.Source, "ConvenienceFee"))
                    {
                        qry += "," + payment.ConvenienceFee.ToString();
                    }
                    if (Globals.TableNameColumnNameExists(payment.Source, "PaymentPlanID"))
                    {
                        qry += "," + payment.PaymentPlanID.ToString();
                    }
                    qry += "," + payment.TransactionID.ToString()+")";

                    // Duplicates are matched by case, citation and reference number against the
                    // chosen table. These are the same keys ProcessRecords used against
                    // selroVioPayment.
                    string check = String.Format("SELECT COUNT(*) FROM {0} WHERE [CaseNumber]='{1}' AND [CitationNumber]='{2}' AND [ReferenceNumber]='{3}'", payment.Source, SqlEscape(payment.CaseNumber), SqlEscape(payment.CitationNumber), SqlEscape(payment.ReferenceNumber));
                    if (Convert.ToInt32(Globals.Database.ExecuteScalar(check)) <= 0)
                    {
                        Globals.Database.ExecuteNonQuery(qry);
                    }
                    return true;
                }
                return false;
            }
        }//end of function ImportPaymentData


        /// <summary>
        /// Wraps a rollback exception in a general Exception and throws it, keeping the rollback
        /// exception available as InnerException.
        /// </summary>
        private void RollBackHandler(cRollBackException pex)
        {
            throw new Exception("RollBackHandler Exception", pex);
        }
        #endregion
        #region Log Action
        /// <summary>
        /// Shorthand for a one-off INFORMATION entry with empty parameters and info, so SkipLogging
        /// can suppress it.
        /// </summary>
        public void WriteToLog(string action)
        {
            WriteLog(action, "", "", ActionResultType.INFORMATION);
        }

        /// <summary>
        /// Writes one complete entry, opened and closed at once. When SkipLogging is exactly "true"
        /// after trimming, every level except ERROR is dropped. The comparison is case-sensitive,
        /// so "True" does not suppress anything. The setting is re-read on every call, so a change
        /// applies to the next message.
        /// </summary>
        public void WriteLog(string action, string parameters, string info, ActionResultType result)
        {
            string skipLog = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting("SkipLogging");
            if ((skipLog ?? "").Trim() == "true" && result != ActionResultType.ERROR)
            {
                return;
            }

            if (Log == null)
            {
                // The log is created on first use with the registry connection string and the name
                // "Payment Service", matching the service row that InitSettings seeds.
                Log = new ServiceLog(ProcessPaymentsSettingSingleton.GetInstance().GetConnectionStringFromRegistry(), "Payment Service");
            }
            Log.CreateEntry(action, parameters, info);
            Log.CloseEntry((ServiceLog.ActionResultType)result, "", "");
        }

        /// <summary>
        /// Opens an entry and leaves it open for CloseLog to finish. Unlike WriteLog it ignores
        /// SkipLogging.
        /// </summary>
        public void StartLog(string action, string parameters, string info)
        {
            if (Log == null)
            {
                Log = new ServiceLog(ProcessPaymentsSettingSingleton.GetInstance().GetConnectionStringFromRegistry(), "Payment Service");
            }
            Log.CreateEntry(action, parameters, info);

        }

        /// <summary>
        /// Log must already exist, through an earlier StartLog or WriteLog call; otherwise Log is
        /// null and this call throws.
        /// </summary>
        public void CloseLog(ActionResultType result, string info, string error)
        {
            Log.CloseEntry((ServiceLog.ActionResultType)result, info, error);
        }


        #endregion

        #region IDisposable Members

        /// <summary>
        /// Disposes the log first, then the data layer, then Globals itself. Each step checks for
        /// null, so an instance with no log or no Globals can still be disposed.
        /// </summary>
        public void Dispose()
        {
            if (Log != null)
            {
                ((DataModuleCore)Log).Dispose();
            }

            if (Globals != null)
            {
                if (Globals.DataLayer != null)
                {
                    // The data layer is disposed explicitly before Globals.Dispose is called.
                    Globals.DataLayer.Dispose();
                }
                Globals.Dispose();
            }
        }

        #endregion
    }
}
