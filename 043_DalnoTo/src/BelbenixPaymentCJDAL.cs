/*
 * Reads court-judgment payment records from files on a network share and from an FTP server, and
 * turns each pipe-delimited line into a PaymentDTO. GetPaymentRecords calls GetPaymentData, which
 * checks two prefixed settings and appends the share results and then the FTP results into one
 * list. Both sources pass each file's text to GetPaymentsFromData, which parses every line with
 * GetBelbenixCJEntityFromString and maps it with ConvertFromBelbenixCJEntity. Every setting key is
 * DAOPrefix plus a suffix, so DAOPrefix must be set before the first call. A file that yields
 * records is written to the OutBox folder when one is configured, then deleted from its source.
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
    /// Court-judgment variant of the payment reader. Each line has 11 fields, including interest,
    /// filing fee and clerk payment. The fetch flow matches BelbenixPaymentDAL except for how
    /// unreadable share files are handled.
    /// </summary>
    public class BelbenixPaymentCJDAL : IPaymentDAO_WithLogging
    {
        /// <summary>
        /// Suffix for files set aside as yielding no records. The share scan upper-cases each name
        /// before testing it, so "pay.txt.error" is skipped as well as "pay.txt.ERROR".
        /// </summary>
        public const string cError = ".ERROR";

        #region OnWriteToLog

        /// <summary>
        /// Logging callback supplied by the caller. While it is null, WriteToLog drops every
        /// message without error.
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
        /// Start of every setting key this class reads. For example, a prefix "P" reads
        /// "P_uncFile", "P_ftpURL", "P_OutBox" and so on.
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
        /// Share records always come before FTP records in the combined list. A missing or
        /// unparsable flag setting leaves that flag false, so that source is skipped. With both
        /// flags off, the result is an empty list, never null.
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
        /// Keeps a copy of a processed file's text before its source is deleted. Null or blank text
        /// writes nothing, and an empty OutBox setting turns copying off. The name is the source
        /// name, "_data_", a timestamp to the millisecond and ".txt"; "pay.txt" gives
        /// "pay.txt_data_" plus the timestamp plus ".txt".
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
                // Adds a trailing backslash so the file name can be appended by plain
                // concatenation.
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
        /// Appends add to data in place and returns the same list instance. An empty add leaves
        /// data unchanged, and a null add throws at the foreach.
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
        /// Same flow as BelbenixPaymentDAL, with one difference: in the impersonated branch, a file
        /// with no records is deleted only if a matching ".ERROR" file already exists. Otherwise it
        /// stays and is read again on the next run. The plain branch renames it with .ERROR.
        /// </summary>
        private List<PaymentDTO> GetDataFromUNC()
        {
            List<PaymentDTO> fromData = new List<PaymentDTO>();
            List<PaymentDTO> tempData = null;

            string data1 = string.Empty;
            string TotalData = string.Empty;
            string FileName1 = string.Empty;

            // The user, domain and password are only used when _uncUseSecurity parses as true;
            // otherwise the service's own account reads the folder.
            string uncUserName = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
            string uncDomain = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
            string uncPassword = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");
            string uncFile = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
            string uncSecurity = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");
            string uncFileFilter = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFileFilter");

            bool isUncSecurity = false;
            bool.TryParse(uncSecurity, out isUncSecurity);

            if (uncFile.Substring(uncFile.Length - 1, 1) != "\\")
            {
                uncFile += "\\";
            }
            // A missing folder is logged as a Failure and yields an empty list rather than an
            // exception. When impersonating, the check is deferred to the block below.
            if (isUncSecurity == false && !Directory.Exists(uncFile))
            {
                WriteToLog("GetDataFromUNC", "Invalid directory", uncFile, ActionResultType.Failure);
                return new List<PaymentDTO>();
            }

            if (isUncSecurity == true)
            {
                // The using block ends the Impersonator scope on every exit, including the early
                // return inside it.
                using (new Impersonator(uncUserName, uncDomain, uncPassword))
                {
                    // Checked here because access may differ under the impersonated account.
                    if (!Directory.Exists(uncFile))
                    {
                        WriteToLog("GetDataFromUNC", "uncSecurity", "Not available on this OS", ActionResultType.Failure);
                        return new List<PaymentDTO>();
                    }
                    DirectoryInfo d = new DirectoryInfo(uncFile);

                    FileInfo[] Files;
                    // A non-empty filter is used as the GetFiles search pattern. An empty one
                    // lists every file directly in the folder, not in subfolders.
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
                        // Names shorter than three characters are skipped. So are names ending in
                        // .ERROR in any letter case, so files set aside earlier are not read
                        // again.
                        if (file.Name.Length >= 3 && file.Name.ToUpper().EndsWith(cError) == false)
                        {
                            try
                            {
                                // Opening with FileShare.None and closing at once works as a
                                // probe. If another process still holds the file, an IOException
                                // skips it, and the file is tried on a later run.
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
                            // The whole file is read as one string. A read failure here is not
                            // caught, so it leaves the method with an exception.
                            data1 = File.ReadAllText(FileName1);
                            tempData = GetPaymentsFromData(data1, FileName1);
                            // The OutBox copy is written before File.Delete, so the text is saved
                            // before the source file goes.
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

                                string FileNameError = FileName1 + cError;
                                if (File.Exists(FileNameError) == true)
                                {
                                    // A failed delete is logged as a Failure, and the scan carries
                                    // on with the next file.
                                    try
                                    {
                                        File.Delete(FileName1);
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
            }
            else
            {
                // The same scan as the impersonated branch, run under the service's own account.
                // It differs only in what it does with a file that has no records.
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
                        // In this branch, a file with no records is renamed with .ERROR, so it is
                        // kept and not read again.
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
                                // File.Move throws if the target exists, for example when a .ERROR
                                // file of that name is already there. That failure is logged, and
                                // the original file stays in place.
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
        /// Runs only when _ftpURL is not blank; otherwise it returns an empty list. One FTPSettings
        /// object, built from prefixed settings, is used for the listing, every delete and every
        /// move. The files come from FTPWrap.Download for ftpFilePath and ftpFilter. A file with
        /// records is copied to the OutBox and deleted remotely. A file without records is moved to
        /// its name plus .ERROR.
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
                // A missing or unparsable value leaves passive mode off; the initial true does not
                // survive a failed parse.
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
                // A missing or unparsable port leaves ftpPort1 at 0 when it is passed to
                // FTPSettings.Create.
                int.TryParse(ftpPort, out ftpPort1);

                FTPSettings fTPSettings = FTPSettings.Create(ftpURL, ftpUserName, ftpPassword, ftpSshKey, ftpSecure,
                    ftpUsePassive, ftpSecureType, ftpCertificate, ftpPort1, false, null, "");

                FTPFile[] aFtpFile = FTPWrap.Download(fTPSettings, ftpFilePath, "", "", ftpFilter).ToArray();
                foreach (var a in aFtpFile)
                {
                    // The name recorded on each PaymentDTO is ftpFilePath and the file name joined
                    // by plain concatenation. So "in/" and "a.txt" give "in/a.txt", but "in" and
                    // "a.txt" give "ina.txt".
                    tempData = GetPaymentsFromData(a.Data, ftpFilePath + a.FileName);
                    // Records found: copy the data to the OutBox, then delete the remote file.
                    if (tempData != null && tempData.Count > 0)
                    {
                        fromData = CombineData(fromData, tempData);
                        totalData += data1;
                        WriteDataToOutBox(a.Data, a.FileName);
                        // The delete uses FileNameandPath from the download result, not the name
                        // built on the line above.
                        FTPWrap.Delete(fTPSettings, a.FileNameandPath);
                    }
                    else
                    {
                        WriteToLog("GetDataFromFTP()", "Renamed to .ERROR", ftpFilePath + a.FileName, ActionResultType.Failure);
                        try
                        {
                            string FileName1 = Path.Combine(ftpFilePath, a.FileName);
                            // The source path comes from Path.Combine, while the target is
                            // formatted with a leading slash. With path "in/" and name "a.txt",
                            // the target is "/in/a.txt.ERROR".
                            string FileName2 = string.Format("/{0}{1}{2}", ftpFilePath, a.FileName, cError);

                            FTPWrap.MoveFile(fTPSettings, FileName1, FileName2);
                        }
                        catch (Exception ex)
                        {
                            // A failed move is only logged. The file keeps its name, so a later
                            // run can pick it up again.
                            WriteToLog("GetDataFromFTP()", "", ex.Message, ActionResultType.Failure);
                        }
                    }
                }
            }
            return fromData;
        }

        /// <summary>
        /// One unparseable line empties the result for the whole file. Lines with case_id of 0 or
        /// less are skipped silently. Lines split on "\r\n" or on a bare "\n".
        /// </summary>
        private List<PaymentDTO> GetPaymentsFromData(string data, string fileName)
        {
            List<PaymentDTO> payments = new List<PaymentDTO>();
            PaymentDTO paydata = null;
            BelbenixCollectionCJEntity x = null;
            bool isError = false;
            // Trimming first drops leading and trailing blank lines, so a final line break does
            // not produce an empty entry.
            data = data.Trim();
            string[] aPaymentsData = data.Split(new string[] { "\r\n", "\n" }, System.StringSplitOptions.None);
            foreach (string apayment in aPaymentsData)
            {
                // TrimEnd removes trailing whitespace before parsing. A line that is blank after
                // that is ignored and is not counted as an error.
                string paymentStr = apayment.TrimEnd();

                if (string.IsNullOrEmpty(paymentStr) == false)
                {
                    x = GetBelbenixCJEntityFromString(paymentStr);
                    if (x != null)
                    {
                        if (x.case_id > 0)
                        {
                            paydata = ConvertFromBelbenixCJEntity(x, fileName);
                            payments.Add(paydata);
                        }
                    }
                    else
                    {
                        // The loop keeps going after a failed line; the flag only decides the
                        // final clear.
                        isError = true;
                    }
                }
            }
            if (isError == true)
            {
                // An empty list tells GetDataFromUNC and GetDataFromFTP to treat the file as
                // having no records, even if earlier lines were valid.
                payments.Clear();
            }
            return payments;
        }

        /// <summary>
        /// Maps one parsed line to a PaymentDTO. Payment type and importing user use the prefixed
        /// setting first, and fall back to the unprefixed key when that value is missing,
        /// unparsable or not positive. For example, with "P_PaymentTypeID" absent and
        /// "PaymentTypeID" set to "3", the type is 3. Settings are read again for every line.
        /// </summary>
        private PaymentDTO ConvertFromBelbenixCJEntity(BelbenixCollectionCJEntity Belbenix, string fileName)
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
            // TotalPayment keeps the line total, while PaymentAmount takes the clerk payment, the
            // same value given to ClerkPayment.
            dto.TotalPayment = Belbenix.tot_amt;
            dto.InterestAmount = Belbenix.int_amt;
            dto.FilingFee = Belbenix.filing_fee;
            dto.PaymentAmount = Belbenix.clerk_pmt;
            dto.CollectionFee = Belbenix.col_fee;
            dto.ClerkPayment = Belbenix.clerk_pmt;
            dto.PaymentDate = Belbenix.trans_date;
            dto.PaymentTypeID = j;
            dto.ReferenceNumber = Belbenix.chk_rte_num;
            // Source marks these records as coming from the court-judgment reader; the plain
            // reader sets a different value.
            dto.Source = "cvCollection_Recv_CJ";
            dto.ImportDate = DateTime.Now;
            // The fee ids are set only when the matching amount is positive. Otherwise FilingFeeID
            // and InterestFeeID keep whatever value a new PaymentDTO starts with. An unparsable id
            // setting gives 0.
            if (dto.FilingFee > 0)
            {

                string SetupFilingFee = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_FilingFeeID");
                int SetupFilingFeeID = 0;
                int.TryParse(SetupFilingFee, out SetupFilingFeeID);

                dto.FilingFeeID = SetupFilingFeeID;
            }
            if (dto.InterestAmount > 0)
            {
                string SetupInterestFee = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_InterestFeeID");
                int SetupInterestFeeID = 0;
                int.TryParse(SetupInterestFee, out SetupInterestFeeID);
                dto.InterestFeeID = SetupInterestFeeID;
            }


            // The importing user follows the same prefixed-then-plain fallback as the payment
            // type; if both fail, it stays 0.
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
        /// Parses one line with a new FileHelpers engine. It returns null when parsing throws or
        /// does not give exactly one record, and GetPaymentsFromData counts that null as an error
        /// for the whole file.
        /// </summary>
        private BelbenixCollectionCJEntity GetBelbenixCJEntityFromString(string record)
        {
            var engine = new FileHelperEngine<BelbenixCollectionCJEntity>();
            BelbenixCollectionCJEntity[] result = null;
            try
            {

                // Pads with trailing '|' until the line has ten separators, that is eleven fields,
                // so lines that omit trailing fields can still be read. For example, "7|CN|X",
                // with two pipes, gets eight more. A line with more than ten separators is passed
                // on unchanged.
                while (record.Count(f => f == '|') < (11 - 1))
                {
                    record = string.Format("{0}|", record);
                }
                result = engine.ReadString(record);
            }
            catch
            {
                //was some issue with formatting
            }
            // Exactly one record must come back. Zero records, or more than one, count as
            // unparseable.
            if (result != null && result.Length == 1)
            {
                return result[0];
            }
            return null;
        }
    }
}
