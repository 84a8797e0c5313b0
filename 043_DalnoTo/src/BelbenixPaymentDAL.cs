/*
 * Reads payment records from files on a network share and from an FTP server, and turns each
 * pipe-delimited line of eight fields into a PaymentDTO. GetPaymentRecords runs GetPaymentData,
 * which appends share results and then FTP results; each source is enabled by its own prefixed
 * setting. Each file's text goes through GetPaymentsFromData, which parses lines with
 * GetBelbenixEntityFromString and maps them with ConvertFromBelbenixEntity. A file that yields
 * records is written to the OutBox when one is set and deleted from its source; a file that yields
 * none is renamed with .ERROR. All setting keys start with DAOPrefix, so it must be set before the
 * first call.
 */
using SydeRen;
using CitationDataReader;
using FENRIZA.AppServices.FTP;
using System;
using System.Collections.Generic;
using System.IO;
using System.Security.Principal;
using static System.Net.Mime.MediaTypeNames;
using FileHelpers;
using static CitationDataReader.ProcessPayments;
using System.Linq;

namespace DalnoTo
{
    /// <summary>
    /// Holds only the log callback and DAOPrefix as state. Every other value is read from
    /// ProcessPaymentsSettingSingleton each time it is needed.
    /// </summary>
    public class BelbenixPaymentDAL : IPaymentDAO_WithLogging
    {
        /// <summary>
        /// Suffix added to files that yielded no records. The share scan compares names
        /// upper-cased, so any letter case of this suffix is skipped.
        /// </summary>
        public const string cError = ".ERROR";

        #region OnWriteToLog

        /// <summary>
        /// When no callback is assigned, WriteToLog does nothing.
        /// </summary>
        public delegateTypeWriteToLog _delegateWriteToLog
        {
            get;
            set;
        }

        public void WriteToLog(string action, string parameters, string info, ActionResultType result)
        {
            if (_delegateWriteToLog != null)
            {
                _delegateWriteToLog(action, parameters, info, result);
            }
        }

        #endregion

        /// <summary>
        /// Prepended to every setting key; for example, prefix "P" reads "P_UseUNCToGetData" and
        /// "P_ftpURL".
        /// </summary>
        public string DAOPrefix
        {
            get;
            set;
        }

        public List<PaymentDTO> GetPaymentRecords()
        {
            return GetPaymentData();
        }

        /// <summary>
        /// Share results always precede FTP results. A missing or unparsable flag leaves that
        /// source off, and the result is an empty list rather than null.
        /// </summary>
        private List<PaymentDTO> GetPaymentData()
        {
            List<PaymentDTO> data = new List<PaymentDTO>();

            List<PaymentDTO> temp = null;

            string bUseUncToGetData = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseUNCToGetData");
            bool isUseUncToGetData = false;
            bool.TryParse(bUseUncToGetData, out isUseUncToGetData);
            if (isUseUncToGetData == true)
            {
                temp = GetDataFromUNC();
                data = CombineData(data, temp);
            }

            string bUseFtpToGetData = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseFTPToGetData");
            bool isUseFtpToGetData = false;
            bool.TryParse(bUseFtpToGetData, out isUseFtpToGetData);
            if (isUseFtpToGetData == true)
            {
                temp = GetDataFromFTP();
                data = CombineData(data, temp);
            }

            return data;
        }

        /// <summary>
        /// Saves the text of a processed file before the source is deleted. Null or blank text is
        /// not written, and an empty _OutBox setting turns the copy off. The file name is the
        /// source name plus "_data_", a millisecond timestamp and ".txt".
        /// </summary>
        private void WriteDataToOutBox(string data, string filePrefix)
        {
            if ((data ?? "").Trim() == "")
            {
                return;
            }

            string requestFileOutbox = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            if (requestFileOutbox != string.Empty)
            {
                if (requestFileOutbox.Substring(requestFileOutbox.Length - 1, 1) != "\\")
                {
                    requestFileOutbox += "\\";
                }
                //Write to out box folder
                using (StreamWriter w1 = new StreamWriter(requestFileOutbox + filePrefix +
                    "_data_" + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt"))
                {
                    w1.WriteLine(data);
                }
            }
        }

        /// <summary>
        /// Adds every item of add to data and returns data itself, not a new list. A null add
        /// throws at the foreach.
        /// </summary>
        private List<PaymentDTO> CombineData(List<PaymentDTO> data, List<PaymentDTO> add)
        {
            foreach (PaymentDTO a in add)
            {
                data.Add(a);
            }
            return data;
        }

        /// <summary>
        /// Processes every eligible file in the share folder. A file with at least one record is
        /// copied to the OutBox and deleted. A file that yields no records is logged and
        /// renamed with .ERROR, so it is not retried.
        /// </summary>
        private List<PaymentDTO> GetDataFromUNC()
        {
            List<PaymentDTO> fromData = new List<PaymentDTO>();
            List<PaymentDTO> tempData = null;

            string data1 = string.Empty;
            string TotalData = string.Empty;
            string FileName1 = string.Empty;

            string uncUserName = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
            string uncDomain = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
            string uncPassword = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");
            // _uncFile gets a trailing backslash below, so the setting can be given with or
            // without one.
            string uncFile = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
            string uncSecurity = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");
            string uncFileFilter = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFileFilter");

            bool isUncSecurity = false;
            bool.TryParse(uncSecurity, out isUncSecurity);

            if (uncFile.Substring(uncFile.Length - 1, 1) != "\\")
            {
                uncFile += "\\";
            }
            // When not impersonating, a missing folder is logged and gives an empty list. When
            // impersonating, the check waits for the impersonated scope.
            if (isUncSecurity == false && !Directory.Exists(uncFile))
            {
                WriteToLog("GetDataFromUNC", "Invalid directory", uncFile, ActionResultType.Failure);
                return new List<PaymentDTO>();
            }

            if (isUncSecurity == true)
            {
                // The using block ends the Impersonator scope on every way out, including the
                // early return below.
                using (new Impersonator(uncUserName, uncDomain, uncPassword))
                {
                    // Repeated here because the earlier check is skipped whenever impersonation is
                    // on.
                    if (!Directory.Exists(uncFile))
                    {
                        WriteToLog("GetDataFromUNC", "uncSecurity", "Not available on this OS", ActionResultType.Failure);
                        return new List<PaymentDTO>();
                    }
                    DirectoryInfo d = new DirectoryInfo(uncFile);

                    FileInfo[] Files;
                    // A non-empty filter becomes the GetFiles search pattern; an empty one lists
                    // all files at the top level of the folder.
                    if (uncFileFilter.Length > 0)
                    {
                        Files = d.GetFiles(uncFileFilter);
                    }
                    else
                    {
                        Files = d.GetFiles(); //Getting All files
                    }
                    foreach (FileInfo file in Files)
                    {
                        // Skips names shorter than three characters and names already ending in
                        // .ERROR, so files set aside on earlier runs are not read again.
                        if (file.Name.Length >= 3 && file.Name.ToUpper().EndsWith(cError) == false)
                        {
                            try
                            {
                                // A probe: opening the file without sharing fails with an
                                // IOException if another process holds it. The file is then
                                // skipped and left for a later run.
                                using (FileStream fs = file.Open(FileMode.Open, FileAccess.ReadWrite, FileShare.None))
                                {
                                    // File isn't locked :)
                                }
                            }
                            catch (IOException)
                            {
                                // File is locked...
                                continue;
                            }
                            if (TotalData != string.Empty)
                            {
                                TotalData += "\n";
                            }
                            data1 = string.Empty;
                            FileName1 = Path.Combine(uncFile, file.Name);
                            // The whole file is read as one string; a read error is not caught
                            // here and propagates to the caller.
                            data1 = File.ReadAllText(FileName1);
                            tempData = GetPaymentsFromData(data1, FileName1);
                            // The OutBox copy is written first and the source deleted after, so
                            // the text is kept before the file is removed.
                            if (tempData.Count > 0)
                            {
                                fromData = CombineData(fromData, tempData);
                                TotalData += data1;
                                WriteDataToOutBox(data1, file.Name);
                                File.Delete(FileName1);
                            }
                            else
                            {
                                WriteToLog("GetDataFromUNC()", "0 payment records in file", FileName1, ActionResultType.Alert);
                                try
                                {
                                    // The renamed file stays in the folder and, because of the
                                    // suffix test above, is skipped on later scans. If the rename
                                    // throws, the failure is logged and the file keeps its name.
                                    File.Move(FileName1, FileName1 + cError);
                                }
                                catch (Exception ex)
                                {
                                    WriteToLog("GetDataFromUNC()", "", ex.Message, ActionResultType.Failure);
                                }
                            }
                        }
                    }
                }
            }
            else
            {
                // The same scan run under the service's own account, with the same rename of
                // zero-record files.
                DirectoryInfo d = new DirectoryInfo(uncFile);

                FileInfo[] Files;
                if (uncFileFilter.Length > 0)
                {
                    Files = d.GetFiles(uncFileFilter);
                }
                else
                {
                    Files = d.GetFiles(); //Getting All files
                }
                foreach (FileInfo file in Files)
                {
                    if (file.Name.Length >= 3 && file.Name.ToUpper().EndsWith(cError) == false)
                    {
                        try
                        {
                            using (FileStream fs = file.Open(FileMode.Open, FileAccess.ReadWrite, FileShare.None))
                            {
                                // File isn't locked :)
                            }
                        }
                        catch (IOException)
                        {
                            // File is locked...
                            continue;
                        }
                        if (TotalData != string.Empty)
                        {
                            TotalData += "\n";
                        }
                        data1 = string.Empty;
                        FileName1 = Path.Combine(uncFile, file.Name);
                        data1 = File.ReadAllText(FileName1);
                        tempData = GetPaymentsFromData(data1, FileName1);
                        if (tempData.Count > 0)
                        {
                            fromData = CombineData(fromData, tempData);
                            TotalData += data1;
                            WriteDataToOutBox(data1, file.Name);
                            File.Delete(FileName1);
                        }
                        else
                        {
                            WriteToLog("GetDataFromUNC()", "0 payment records in file", FileName1, ActionResultType.Alert);
                            try
                            {
                                File.Move(FileName1, FileName1 + cError);
                            }
                            catch (Exception ex)
                            {
                                WriteToLog("GetDataFromUNC()", "", ex.Message, ActionResultType.Failure);
                            }
                        }
                    }
                }
            }
            return fromData;
        }

        /// <summary>
        /// Does nothing unless _ftpURL is non-blank. It builds one FTPSettings from the prefixed
        /// settings and uses it for the listing from FTPWrap.Download and for each delete and move.
        /// Each file's Data is parsed directly; it is never read from local disk.
        /// </summary>
        private List<PaymentDTO> GetDataFromFTP()
        {
            List<PaymentDTO> fromData = new List<PaymentDTO>();
            List<PaymentDTO> tempData = null;

            string data1 = string.Empty;
            string totalData = string.Empty;

            string ftpURL = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpURL");
            if (!string.IsNullOrEmpty(ftpURL.Trim()) == true)
            {
                string ftpUserName = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUserName");
                string ftpPassword = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPassword");
                string ftpFilePath = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFilePath");

                string ftpFilter = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFileFilter");

                bool ftpUsePassive = true;
                // A failed parse sets ftpUsePassive to false, so a missing value means active mode
                // despite the initial true.
                if (bool.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUsePassive"), out ftpUsePassive) == false)
                {
                    ftpUsePassive = false;
                };
                string ftpCertificate = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpCertificate");
                string ftpSecureType = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpSecureType");
                string ftpSshKey = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpSshKey");
                bool ftpSecure = false;
                bool.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpSecure"), out ftpSecure);

                string ftpPort = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPort");
                int ftpPort1 = 0;
                // A missing or unparsable port stays 0 when it is handed to FTPSettings.Create.
                int.TryParse(ftpPort, out ftpPort1);

                FTPSettings fTPSettings = FTPSettings.Create(ftpURL, ftpUserName, ftpPassword, ftpSshKey, ftpSecure,
                    ftpUsePassive, ftpSecureType, ftpCertificate, ftpPort1, false, null, "");

                FTPFile[] aFtpFile = FTPWrap.Download(fTPSettings, ftpFilePath, "", "", ftpFilter).ToArray();
                foreach (var a in aFtpFile)
                {
                    // ftpFilePath and the file name are joined by plain concatenation for the
                    // DTO's FileName, so "in/" plus "b.txt" gives "in/b.txt".
                    tempData = GetPaymentsFromData(a.Data, ftpFilePath + a.FileName);
                    if (tempData != null && tempData.Count > 0)
                    {
                        fromData = CombineData(fromData, tempData);
                        totalData += data1;
                        WriteDataToOutBox(a.Data, a.FileName);
                        // The remote delete uses FileNameandPath as returned by the download, not
                        // a path built here.
                        FTPWrap.Delete(fTPSettings, a.FileNameandPath);
                    }
                    else
                    {
                        WriteToLog("GetDataFromFTP()", "Renamed to .ERROR", ftpFilePath + a.FileName, ActionResultType.Failure);
                        try
                        {
                            string FileName1 = Path.Combine(ftpFilePath, a.FileName);
                            // The move source is built with Path.Combine and the target with a
                            // leading slash. Path "in/" and "b.txt" give target "/in/b.txt.ERROR".
                            string FileName2 = string.Format("/{0}{1}{2}", ftpFilePath, a.FileName, cError);

                            FTPWrap.MoveFile(fTPSettings, FileName1, FileName2);
                        }
                        catch (Exception ex)
                        {
                            // A failed move is logged, the file keeps its name, and the loop goes
                            // on to the next file.
                            WriteToLog("GetDataFromFTP()", "", ex.Message, ActionResultType.Failure);
                        }
                    }
                }
            }
            return fromData;
        }

        /// <summary>
        /// All or nothing per file: one line that fails to parse empties the whole result. Lines
        /// with case_id of 0 or less are skipped and do not count as an error. Lines split on
        /// "\r\n" or on a bare "\n".
        /// </summary>
        private List<PaymentDTO> GetPaymentsFromData(string data, string fileName)
        {
            List<PaymentDTO> payments = new List<PaymentDTO>();
            PaymentDTO paydata = null;
            BelbenixCollectionEntity x = null;
            bool isError = false;
            // Trimming the whole text first removes leading and trailing blank lines, so a
            // trailing line break adds no empty entry.
            data = data.Trim();
            string[] aPaymentsData = data.Split(new string[] { "\r\n", "\n" }, System.StringSplitOptions.None);
            foreach (string apayment in aPaymentsData)
            {
                // Blank lines, after trailing whitespace is removed, are skipped without setting
                // the error flag.
                string paymentStr = apayment.TrimEnd();

                if (string.IsNullOrEmpty(paymentStr) == false)
                {
                    x = GetBelbenixEntityFromString(paymentStr);
                    if (x != null)
                    {
                        if (x.case_id > 0)
                        {
                            paydata = ConvertFromBelbenixEntity(x, fileName);
                            payments.Add(paydata);
                        }
                    }
                    else
                    {
                        // Parsing continues after a failure; the flag only causes the clear below.
                        isError = true;
                    }
                }
            }
            if (isError == true)
            {
                // An empty result is what makes the callers rename the file with .ERROR, even when
                // other lines were valid.
                payments.Clear();
            }
            return payments;
        }

        /// <summary>
        /// Builds a PaymentDTO from one parsed line. Payment type and importing user read the
        /// prefixed setting first and fall back to the unprefixed key when the value is missing,
        /// unparsable or not positive; if both fail, the value is 0. Settings are read again for
        /// each line.
        /// </summary>
        private PaymentDTO ConvertFromBelbenixEntity(BelbenixCollectionEntity Belbenix, string fileName)
        {
            PaymentDTO dto = new PaymentDTO();

            int j = 0;
            int.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_PaymentTypeID"), out j);
            if (j <= 0)
            {
                int.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting("PaymentTypeID"), out j);
            }

            dto.CaseID = Belbenix.case_id;
            dto.CaseNumber = Belbenix.case_number;
            dto.CollectionAgencyNumber = Belbenix.cubs_number;
            dto.CitationNumber = string.Empty;
            dto.DefendantName = Belbenix.payee_name;
            dto.FileName = fileName;
            dto.PayerAddress1 = string.Empty;
            dto.PayerAddress2 = string.Empty;
            dto.PayerCity = string.Empty;
            dto.PayerName = Belbenix.payee_name;
            dto.PayerState = string.Empty;
            dto.PayerZip = string.Empty;
            // PaymentAmount and TotalPayment both take tot_amt. This mapping sets no interest,
            // filing fee or clerk fields.
            dto.PaymentAmount = Belbenix.tot_amt;
            dto.TotalPayment = Belbenix.tot_amt;
            dto.CollectionFee = Belbenix.col_fee;
            dto.PaymentDate = Belbenix.trans_date;
            dto.PaymentTypeID = j;
            dto.ReferenceNumber = Belbenix.chk_rte_num;
            dto.Source = "cvCollection_Recv";
            // Local time at conversion, so lines of one file can carry slightly different import
            // times.
            dto.ImportDate = DateTime.Now;

            int i = 0;
            int.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_partyID"), out i);
            if (i <= 0)
            {
                int.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting("partyID"), out i);
            }

            dto.ImportByUserID = i;

            return dto;
        }

        /// <summary>
        /// Parses one line with a new FileHelpers engine into a BelbenixCollectionEntity. It
        /// returns null on any exception or when the result is not exactly one record.
        /// </summary>
        private BelbenixCollectionEntity GetBelbenixEntityFromString(string record)
        {
            var engine = new FileHelperEngine<BelbenixCollectionEntity>();
            BelbenixCollectionEntity[] result = null;
            try
            {

                // Appends '|' until there are seven separators, that is eight fields, so a line
                // missing trailing fields still has the field count. For example, "5|C1", with one
                // pipe, gets six more. Longer lines are left unchanged.
                while (record.Count(f => f == '|') < (8-1))
                {
                    record = string.Format("{0}|", record);
                }
                result = engine.ReadString(record);
            }
            catch
            {
                //was some issue with formatting
            }
            // Exactly one record must come back; anything else counts as a failed line, which
            // empties the whole file's result.
            if (result != null && result.Length == 1)
            {
                return result[0];
            }
            return null;
        }
    }
}
