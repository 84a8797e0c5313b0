/*
 * Reads pipe-delimited per-case collection payment files from a configured network share, an FTP
 * server, or both, and turns each accepted line into a PaymentDTO. GetPaymentRecords calls
 * GetPaymentData, which calls GetDataFromUNC and then GetDataFromFTP. Each file goes line by line
 * through GetPaymentsFromData, which uses GetBelbenixEntityFromString and
 * ConvertFromBelbenixEntity. Accepted files are copied to the outbox and deleted at their source,
 * and rejected files get the .ERROR suffix. Settings are looked up by DAOPrefix plus a suffix, so
 * DAOPrefix has to be set before the first call.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using FileHelpers;
using SydeRen;
using CitationDataReader;
using FENRIZA.AppServices.FTP;

namespace DalnoTo
{
    /// <summary>
    /// Keeps no state between calls apart from DAOPrefix and the log delegate; every
    /// GetPaymentRecords call rereads all of its settings.
    /// </summary>
    public class BelbenixPaymentPPDAL : IPaymentDAO_WithLogging, IPaymentDAO
    {
        /// <summary>
        /// Files renamed with this suffix are passed over by the share loop on later runs, whatever
        /// the casing of the suffix.
        /// </summary>
        public const string cError = ".ERROR";

        #region IPaymentDAO_WithLogging

        /// <summary>
        /// When no delegate is assigned, WriteToLog is a no-op and processing still runs.
        /// </summary>
        public delegateTypeWriteToLog _delegateWriteToLog { get; set; }
        public void WriteToLog(string action, string parameters, string info, ProcessPayments.ActionResultType result)
        {
            if (_delegateWriteToLog != null)
            {
                _delegateWriteToLog(action, parameters, info, result);
            }
        }

        #endregion

        #region IPaymentDAO

        /// <summary>
        /// Prefix for every per-source setting key, e.g. a prefix of X reads X_uncFile and
        /// X_ftpURL.
        /// </summary>
        public string DAOPrefix { get; set; }
        /// <summary>
        /// Each call scans the sources afresh; accepted files were already deleted at their source,
        /// so their records are not returned twice.
        /// </summary>
        public List<PaymentDTO> GetPaymentRecords()
        {
            return GetPaymentData();
        }

        #endregion

        #region private routines


        /// <summary>
        /// Gets payment data from the defined path
        /// </summary>
        /// <returns></returns>
        private List<PaymentDTO> GetPaymentData()
        {
            List<PaymentDTO> lst = new List<PaymentDTO>();
            List<PaymentDTO> lstTemp = null;


            // TryParse leaves the flag false for a missing or unparsable value, so a source runs
            // only when its setting parses as true; share records precede FTP records when both
            // run.
            string unc = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_UseUNCToGetData");
            bool bUNC = false;
            bool.TryParse(unc, out bUNC);
            if (bUNC == true)
            {
                lstTemp = GetDataFromUNC();
                lst = CombineData(lst, lstTemp);
            }

            string ftp = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_UseFTPToGetData");
            bool bFTP = false;
            bool.TryParse(ftp, out bFTP);
            if (bFTP == true)
            {
                lstTemp = GetDataFromFTP();
                lst = CombineData(lst, lstTemp);
            }

            return lst;
        }
        /// <summary>
        /// Write the data to the outbox directory
        /// </summary>
        /// <param name="data"></param>
        /// <param name="filePrefix"></param>
        private void WriteDataToOutBox(string data, string filePrefix)
        {
            // Null, empty or whitespace-only content writes nothing.
            if ((data ?? "").Trim() == "")
            {
                return;
            }

            string strOutbox = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_OutBox");
            // An empty _OutBox setting means no outbox copy is kept.
            if (strOutbox != string.Empty)
            {
                // The trailing backslash makes the concatenated name a file inside the folder,
                // e.g. D:\Out becomes D:\Out\.
                if ((strOutbox.Substring(strOutbox.Length - 1, 1)) != "\\")
                {
                    strOutbox = strOutbox + "\\";
                }

                // The copy is named after the source file with _data_ and a timestamp to the
                // millisecond appended, e.g. pay.txt_data_<yyyy-MM-dd HH-mm-ss-fff>.txt, so copies
                // of the same source name made at different moments get separate files.
                using (StreamWriter sw = new StreamWriter(strOutbox + filePrefix + "_data_" + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt"))
                {
                    sw.WriteLine(data);
                }
            }
        }
        /// <summary>
        /// Adds the newly retrieved list to the end of the current list
        /// </summary>
        /// <param name="data"></param>
        /// <param name="add"></param>
        /// <returns></returns>
        private List<PaymentDTO> CombineData(List<PaymentDTO> data, List<PaymentDTO> add)
        {
            // The returned list is the same object passed in as data, grown in place.
            foreach (PaymentDTO dto in add)
            {
                data.Add(dto);
            }
            return data;
        }
        /// <summary>
        /// Gets the data from the UNC directory
        /// </summary>
        /// <returns></returns>
        private List<PaymentDTO> GetDataFromUNC()
        {
            List<PaymentDTO> lst = new List<PaymentDTO>();
            List<PaymentDTO> lstTemp = null;
            string data = string.Empty;
            string AllFilesData = string.Empty;
            string FileandDrive = string.Empty;

            // The credential settings are read every time but are used only when _uncUseSecurity
            // parses as true.
            string uncUserName = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_uncUserName");
            string uncDomain = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_uncDomain");
            string uncPassword = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_uncPassword");
            string unc = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_uncFile");
            string uncSecurity = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_uncUseSecurity");
            string uncFileFilter = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_uncFileFilter");

            bool bSecurity = false;
            bool.TryParse(uncSecurity, out bSecurity);

            // A path without a trailing backslash gets one before the directory checks and
            // Path.Combine.
            if ((unc.Substring(unc.Length - 1, 1)) != "\\")
            {
                unc = unc + "\\";
            }

            // This first check runs under the service's own account, so it is made only when no
            // impersonation is configured; the secured branch checks again after impersonating.
            if (bSecurity == false && !System.IO.Directory.Exists(unc))
            {
                this.WriteToLog("GetDataFromUNC", "Invalid directory", unc, ProcessPayments.ActionResultType.Error);
                return new List<PaymentDTO>();
            }

            // The secured branch does its listing, reading, deleting and renaming inside the using
            // block, so the Impersonator is disposed on every exit, including the early return.
            if (bSecurity == true)
            {
                Impersonator imp = new Impersonator(uncUserName, uncDomain, uncPassword);
                using (imp)
                {
                    if (!System.IO.Directory.Exists(unc))
                    {
                        this.WriteToLog("GetDataFromUNC", "uncSecurity", "Not available on this OS", ProcessPayments.ActionResultType.Error);
                        return new List<PaymentDTO>();
                    }

                    DirectoryInfo Folder = new DirectoryInfo(unc);
                    FileInfo[] Files = null;
                    // An empty filter setting lists all files; otherwise it is the search pattern,
                    // e.g. *.txt.
                    if (uncFileFilter.Length > 0)
                    {
                        Files = Folder.GetFiles(uncFileFilter);
                    }
                    else
                    {
                        Files = Folder.GetFiles();
                    }

                    foreach (FileInfo file in Files)
                    {
                        // Names under three characters are skipped silently.
                        if (file.Name.Length >= 3)
                        {
                            if ((file.Name.ToUpper().EndsWith(cError) == false))
                            {
                                //check for exclusive write access to file, indicating it is completely written, or if any locks exist on the file
                                try
                                {
                                    // The probe handle is released before the file is read below,
                                    // so the read itself runs without this handle open.
                                    using (file.Open(FileMode.Open, FileAccess.ReadWrite, FileShare.None)) { } // open exclusive file
                                }
                                catch (IOException)
                                {
                                    continue; //I found that IO exception is thrown when there is a lock on a file in either process read or write
                                }

                                if (AllFilesData != string.Empty)
                                {
                                    AllFilesData += "\n";
                                }

                                data = string.Empty;
                                // The full share path built here becomes FileName on every DTO
                                // from this file.
                                FileandDrive = Path.Combine(unc, file.Name);

                                // The whole file is read into one string.
                                data = File.ReadAllText(FileandDrive);

                                lstTemp = GetPaymentsFromData(data, FileandDrive);
                                // A single bad line empties the list (see GetPaymentsFromData), so
                                // a partly invalid file goes down this branch and is renamed to
                                // .ERROR on the share, after its outbox copy is written.
                                if (lstTemp.Count > 0)
                                {
                                    lst = CombineData(lst, lstTemp);
                                    AllFilesData += data;

                                    // Writing the outbox copy before the delete means the source
                                    // is removed only after the copy call returns.
                                    this.WriteDataToOutBox(data, file.Name);
                                    File.Delete(FileandDrive);
                                }
                                else
                                {
                                    // Reached when the file has no line with a positive case id,
                                    // or when any line failed to parse.
                                    this.WriteToLog("GetDataFromUNC()", "0 payment records in file", FileandDrive, ProcessPayments.ActionResultType.Warning);
                                    try
                                    {
                                        this.WriteDataToOutBox(data, file.Name);
                                        // File.Move throws if the .ERROR target already exists;
                                        // the catch only logs, so the source stays and is found
                                        // again on the next run.
                                        File.Move(FileandDrive, FileandDrive + cError);
                                    }
                                    catch (Exception ex)
                                    {
                                        this.WriteToLog("GetDataFromUNC()", "", ex.Message, ProcessPayments.ActionResultType.Error);
                                    }
                                }
                            }
                        }
                    }
                }
            }
            else
            {
                // Same per-file steps as the secured branch, under the service's own account.
                DirectoryInfo Folder = new DirectoryInfo(unc);
                FileInfo[] Files = null;
                if (uncFileFilter.Length > 0)
                {
                    Files = Folder.GetFiles(uncFileFilter);
                }
                else
                {
                    Files = Folder.GetFiles();
                }

                foreach (FileInfo file in Files)
                {
                    if (file.Name.Length >= 3)
                    {
                        if ((file.Name.ToUpper().EndsWith(cError) == false))
                        {
                            //check for exclusive write access to file, indicating it is completely written, or if any locks exist on the file
                            try
                            {
                                using (file.Open(FileMode.Open, FileAccess.ReadWrite, FileShare.None)) { } // open exclusive file
                            }
                            catch (IOException)
                            {
                                continue; //I found that IO exception is thrown when there is a lock on a file in either process read or write
                            }

                            if (AllFilesData != string.Empty)
                            {
                                AllFilesData += "\n";
                            }

                            data = string.Empty;
                            FileandDrive = Path.Combine(unc, file.Name);

                            data = File.ReadAllText(FileandDrive);

                            lstTemp = GetPaymentsFromData(data, FileandDrive);
                            // An empty list here also marks the file as rejected; it is copied to
                            // the outbox and renamed.
                            if (lstTemp.Count > 0)
                            {
                                lst = CombineData(lst, lstTemp);
                                AllFilesData += data;

                                this.WriteDataToOutBox(data, file.Name);
                                File.Delete(FileandDrive);
                            }
                            else
                            {
                                this.WriteToLog("GetDataFromUNC()", "0 payment records in file", FileandDrive, ProcessPayments.ActionResultType.Warning);
                                try
                                {
                                    this.WriteDataToOutBox(data, file.Name);
                                    File.Move(FileandDrive, FileandDrive + cError);
                                }
                                catch (Exception ex)
                                {
                                    this.WriteToLog("GetDataFromUNC()", "", ex.Message, ProcessPayments.ActionResultType.Error);
                                }
                            }
                        }
                    }
                }
            }
            return lst;
        }
        /// <summary>
        /// Gets the data from the FTP directory
        /// </summary>
        /// <returns></returns>
        private List<PaymentDTO> GetDataFromFTP()
        {
            List<PaymentDTO> lst = new List<PaymentDTO>();
            List<PaymentDTO> lstTemp = null;
            string data = string.Empty;
            string AllFilesData = string.Empty;

            string ftpURL = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_ftpURL");
            // With a blank _ftpURL no FTP work is done, and an empty list is returned.
            if (string.IsNullOrEmpty(ftpURL.Trim()) == false)
            {
                string ftpUserName = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_ftpUserName");
                string ftpPassword = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_ftpPassword");
                string ftpPath = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_ftpFilePath");
                string ftpFilter = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_ftpFileFilter");
                bool ftpUsePassive = true;
                // Passive mode ends up true only when _ftpUsePassive parses as true; a missing or
                // bad value sets it to false.
                if (bool.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_ftpUsePassive"), out ftpUsePassive) == false)
                {
                    ftpUsePassive = false;
                }
                string ftpCert = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_ftpCertificate");
                string ftpSecureType = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_ftpSecureType");
                string ftpSshKey = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_ftpSshKey");
                bool ftpSecure = false;
                // A missing or unparsable _ftpSecure gives false.
                bool.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_ftpSecure"), out ftpSecure);
                string ftpPort = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_ftpPort");
                int iFTPPort = 0;
                // An unparsable or missing port is passed to FTPSettings.Create as 0.
                int.TryParse(ftpPort, out iFTPPort);

                FTPSettings ftpSetting = FTPSettings.Create(ftpURL, ftpUserName, ftpPassword, ftpSshKey, ftpSecure, ftpUsePassive, ftpSecureType, ftpCert, iFTPPort, false, null, "");

                // The filter setting is passed through as the file filter; each item returned
                // carries Data, FileName and FileNameandPath.
                var list = FTPWrap.Download(ftpSetting, ftpPath, "", "", ftpFilter);
                foreach (var file in list)
                {
                    // ftpPath and FileName are concatenated directly, e.g. in/ and a.txt give
                    // in/a.txt, so a path setting without a trailing slash runs the two together.
                    lstTemp = GetPaymentsFromData(file.Data, ftpPath + file.FileName);
                    if ((lstTemp != null) && (lstTemp.Count > 0))
                    {
                        lst = CombineData(lst, lstTemp);
                        AllFilesData += data;

                        // The outbox copy comes before the remote delete by full path.
                        this.WriteDataToOutBox(file.Data, file.FileName);

                        FTPWrap.Delete(ftpSetting, file.FileNameandPath);
                    }
                    else
                    {
                        // Rejected FTP files are logged at Error level and get no outbox copy,
                        // unlike rejected share files.
                        this.WriteToLog("GetDataFromFTP()", "Renamed to .ERROR", ftpPath + file.FileName, ProcessPayments.ActionResultType.Error);
                        try
                        {
                            // The source uses Path.Combine, while the target adds a leading slash
                            // and plain concatenation, e.g. ftpPath in/ and a.txt give in/a.txt
                            // and /in/a.txt.ERROR. A failed move is only logged, and the file is
                            // left in place.
                            string sourceFile = Path.Combine(ftpPath, file.FileName);
                            string destinationFile = string.Format("/{0}{1}{2}", ftpPath, file.FileName, cError);
                            FTPWrap.MoveFile(ftpSetting, sourceFile, destinationFile);
                        }
                        catch (Exception ex)
                        {
                            this.WriteToLog("GetDataFromFTP()", "", ex.Message, ProcessPayments.ActionResultType.Error);
                        }
                    }
                }
            }
            return lst;
        }

        /// <summary>
        /// Gets payment information from string (from UNC or FTP) and combines into a collection
        /// </summary>
        /// <param name="data"></param>
        /// <param name="fileName"></param>
        /// <returns></returns>
        private List<PaymentDTO> GetPaymentsFromData(string data, string fileName)
        {
            List<PaymentDTO> lst = new List<PaymentDTO>();
            PaymentDTO dto = null;
            BelbenixCollectionEntity Belbenix = null;
            bool bErrorInLine = false;

            // Trimming drops blank lines at the start and end of the file.
            data = data.Trim();

            // Lines are split on CRLF or on LF alone.
            string[] lines = data.Split(new string[] { "\r\n", "\n" }, StringSplitOptions.None);
            foreach (string line in lines)
            {
                // Trailing whitespace is trimmed, and blank lines are ignored without counting as
                // errors.
                string s = line.TrimEnd();
                if (string.IsNullOrEmpty(s) == false)
                {
                    Belbenix = GetBelbenixEntityFromString(s);
                    // Only a null entity marks an error. A line that parses with case_id 0 or
                    // less, such as a header row with text in its first column, is left out
                    // quietly.
                    if (Belbenix != null)
                    {
                        if (Belbenix.case_id > 0)
                        {
                            dto = this.ConvertFromBelbenixEntity(Belbenix, fileName);
                            lst.Add(dto);
                        }
                    }
                    else
                    {
                        bErrorInLine = true;
                    }
                }
            }

            // One bad line clears every record gathered from the file, so the caller renames the
            // whole file to .ERROR.
            if (bErrorInLine == true)
            {
                lst.Clear();
            }

            return lst;
        }

        /// <summary>
        /// Converts a line from belbenix file to PaymentDTO
        /// </summary>
        /// <param name="Belbenix"></param>
        /// <param name="fileName"></param>
        /// <returns></returns>
        private PaymentDTO ConvertFromBelbenixEntity(BelbenixCollectionEntity Belbenix, string fileName)
        {
            PaymentDTO dto = new PaymentDTO();
            int paymentTypeID = 0;
            // The prefixed setting is used when it parses to a positive number; otherwise the
            // global PaymentTypeID is used, falling back to 0 if that fails too.
            int.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_PaymentTypeID"), out paymentTypeID);
            if (paymentTypeID <= 0)
            {
                int.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting("PaymentTypeID"), out paymentTypeID);
            }

            // payee_name goes to both DefendantName and PayerName, and tot_amt to both
            // PaymentAmount and TotalPayment; the citation and address fields are set to empty
            // strings.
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
            dto.PaymentAmount = Belbenix.tot_amt;
            dto.TotalPayment = Belbenix.tot_amt;
            dto.CollectionFee = Belbenix.col_fee;
            dto.PaymentDate = Belbenix.trans_date;
            dto.PaymentTypeID = paymentTypeID;
            dto.ReferenceNumber = Belbenix.chk_rte_num;
            // This Source tag marks per-case imports as distinct from the payment-plan ones.
            dto.Source = "cvCollection_Recv_PP";
            // Taken in local time for each record.
            dto.ImportDate = DateTime.Now;

            int partyID = 0;
            // The same prefixed-then-global fallback, ending at 0, sets ImportByUserID.
            int.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_partyID"), out partyID);
            if (partyID <= 0)
            {
                int.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting("partyID"), out partyID);
            }
            dto.ImportByUserID = partyID;

            return dto;
        }

        /// <summary>
        /// Gets the belbenix entity from the passed string
        /// </summary>
        /// <param name="record"></param>
        private BelbenixCollectionEntity GetBelbenixEntityFromString(string record)
        {
            // A new FileHelpers engine is created for every line.
            var engine = new FileHelperEngine<BelbenixCollectionEntity>();
            BelbenixCollectionEntity[] Belbenixs = null;

            try
            {
                //if the record doesn't have enough |, add them
                while (record.Count(f => f == '|') < BelbenixCollectionEntity.cNumberOfDataProperties)
                {
                    // Pipes are appended one at a time until the line has seven, e.g. "12|A|3"
                    // with two pipes gains five, so the eight fields line up and missing trailing
                    // columns are empty.
                    record = string.Format("{0}|", record);
                }
                // Any exception from parsing is swallowed by the empty catch, leaving the array
                // null.
                Belbenixs = engine.ReadString(record);
            }
            catch
            {
            }

            // Only a single parsed record is accepted; null or any other count returns null, which
            // marks the line as bad.
            if ((Belbenixs != null) && (Belbenixs.Length == 1))
            {
                return Belbenixs[0];
            }

            return null;
        }

        #endregion
    }
}
