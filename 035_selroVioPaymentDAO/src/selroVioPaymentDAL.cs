/*
 * Gathers payment records from files in a network directory and from an FTP server, each source
 * switched on by its own boolean setting, and returns them as one list of PaymentDTO. Every
 * setting key is built from DAOPrefix, so it must be set before GetPaymentRecords is called. Each
 * file's text is split into lines, and each line is normalised into a quoted comma-delimited
 * record, parsed by FileHelpers into a selroVioPaymentEntity and mapped to a PaymentDTO. A file is
 * all-or-nothing: if any non-blank line fails to parse, none of its records are kept and the file
 * is renamed with a .ERROR suffix. A file that yields records is copied to an outbox directory and
 * then deleted from its source, so calling again does not return the same records.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using SydeRen;
using selroVioPaymentDAO;
using FENRIZA.AppServices;
using CitationDataReader;
using FENRIZA.AppServices.FTP;

namespace selroVioPaymentDAO
{
    /// <summary>
    /// Serves as both the plain and the logging payment source; the logging side only forwards
    /// messages to a delegate the caller may supply.
    /// </summary>
    public class selroVioPaymentDAL: IPaymentDAO_WithLogging, IPaymentDAO
    {
        /// <summary>
        /// Suffix that marks rejected files; the directory scans skip names ending in it after
        /// upper-casing them, and the unique-name loop strips and re-adds it by length.
        /// </summary>
        public const string cError = ".ERROR";
        #region IPaymentDAO_WithLogging Members
        /// <summary>
        /// May be left null, in which case WriteToLog drops every message.
        /// </summary>
        public delegateTypeWriteToLog _delegateWriteToLog { get; set; }
        public void WriteToLog(string action, string parameters, string info, ProcessPayments.ActionResultType result)
        {
            if (_delegateWriteToLog != null) { _delegateWriteToLog(action, parameters, info, result); }            
        }

        /// <summary>
        /// Prefix of every setting key, e.g. with prefix "X" the directory comes from "X_uncFile";
        /// payment type and party ID also fall back to unprefixed keys.
        /// </summary>
        public string DAOPrefix { get; set; }
        #endregion

        #region IPaymentDAO Members

        /// <summary>
        /// Each call reads the sources again and consumes what it reads, because accepted files are
        /// deleted and rejected ones renamed.
        /// </summary>
        public List<SydeRen.PaymentDTO> GetPaymentRecords()
        {
            return GetPaymentData();
        }
        #endregion

        /// <summary>
        /// Reads the directory first and FTP second, concatenating both results with no duplicate
        /// removal; a missing or unparseable switch setting counts as false, so that source is
        /// skipped.
        /// </summary>
        private List<PaymentDTO> GetPaymentData()
        {
            List<PaymentDTO> data = new List<PaymentDTO>();

            List<PaymentDTO> addData = null;
            var useUNC = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseUNCToGetData");
            bool boolUseUNC = false;
            bool.TryParse(useUNC, out boolUseUNC);
            if (boolUseUNC)
            {
                addData = GetDataFromUNC();
                data = CombineData(data, addData);
            }
            // -- FTP
            var useFTP = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseFTPToGetData");
            bool boolUseFTP = false;
            bool.TryParse(useFTP, out boolUseFTP);
            if (boolUseFTP)
            {
                addData = GetDataFromFTP();
                data = CombineData(data, addData);
            }

            return data;
        }

        /// <summary>
        /// Saves a copy of accepted raw text; blank text is ignored and nothing is written when the
        /// outbox setting is an empty string.
        /// </summary>
        private void WriteDataToOutBox(string data, string filePrefix)
        {
            // -- VALIDATE
            if ((data ?? "").Trim() == "") { return; }
            //
            var outboxPath = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            if (outboxPath != String.Empty)
            {
                // Source file "a.csv" becomes "a.csv_data_" plus a timestamp down to milliseconds
                // plus ".txt", so two copies of the same name a second apart still get distinct
                // names.
                var fileName = filePrefix + "_data_" + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt";
                using (StreamWriter outputFile = new StreamWriter(Path.Combine(outboxPath, fileName)))
                {
                    outputFile.WriteLine(data);
                }
            }
        }

        /// <summary>
        /// Appends in place and returns the same list, so the first argument is changed as well.
        /// </summary>
        private List<PaymentDTO> CombineData(List<PaymentDTO> data, List<PaymentDTO> add)
        {
            foreach (PaymentDTO p in add) { data.Add(p); } // COMBINE	
            return data;
        }

        /// <summary>
        /// Both branches below run the same per-file steps; with security on, the existence check
        /// and all file access run under the impersonated identity.
        /// </summary>
        private List<PaymentDTO> GetDataFromUNC()
        {
            List<PaymentDTO> data = new List<PaymentDTO>();
            List<PaymentDTO> addData = null;
            string fileData = string.Empty;
            string fileLogData = string.Empty;

            // -- get directory
            var uncUserName = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
            var uncDomain = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
            var uncPassword = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");
            var uncDirectory = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
            var uncUSESecurity = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");
            bool bUseSecurity = false;
            bool.TryParse(uncUSESecurity, out bUseSecurity);

            // Adds the trailing backslash the later path joins expect, e.g. "\\host\share" becomes
            // "\\host\share\".
            if (uncDirectory.Substring(uncDirectory.Length - 1, 1) != @"\") { uncDirectory += @"\"; }
            // Without impersonation the directory can be checked right away; a missing one is
            // logged and gives an empty result.
            if (!bUseSecurity && !Directory.Exists(uncDirectory))
            {
                WriteToLog("GetDataFromUNC", "Invalid directory", uncDirectory, ProcessPayments.ActionResultType.Error);
                return new List<PaymentDTO>();
            }

            if (bUseSecurity)
            {
                // Disposing the impersonator at the end of the using block restores the service
                // identity, early returns included.
                using (new Impersonator(uncUserName, uncDomain, uncPassword))
                {
                    // Checked inside the impersonation because the service account may see the
                    // share differently from the impersonated user.
                    if (!Directory.Exists(uncDirectory))
                    {
                        // Directory not visible to the impersonated user: logged, and an empty
                        // list returned.
                        WriteToLog("GetDataFromUNC", "uncSecurity", "Not available on this OS", ProcessPayments.ActionResultType.Error);
                        return new List<PaymentDTO>();
                    }
                    //
                    var dirInfo = new DirectoryInfo(uncDirectory);
                    foreach (FileInfo fileInfo in dirInfo.GetFiles())
                    {
                        // Names shorter than three characters and files already marked .ERROR are
                        // passed over.
                        if (fileInfo.Name.Length >= 3 && !fileInfo.Name.ToUpper().EndsWith(cError))
                        {          // Only a file
                                   // ...check for file being used
                            try
                            {
                                // Opening with FileShare.None fails with IOException while another
                                // process still holds the file, for example while it is being
                                // written; the handle is closed at once so the file can be read
                                // below.
                                using (fileInfo.Open(FileMode.Open, FileAccess.ReadWrite, FileShare.None))
                                {
                                }
                            }
                            catch (IOException)
                            {
                                // A busy file is left where it is for a later run.
                                continue;
                            }
                            // SET
                            if (fileLogData != string.Empty) { fileLogData += "\n"; }
                            //
                            fileData = string.Empty;
                            // Full path, used for reading, logging, the file name stored on each
                            // record, and the delete or rename.
                            string filePath = Path.Combine(uncDirectory, fileInfo.Name);
                            fileData = File.ReadAllText(filePath);
                            addData = GetPaymentsFromData(fileData, filePath);
                            // A non-empty result means every non-blank line parsed; an empty one
                            // means the file is rejected.
                            if (addData.Count > 0)
                            {
                                data = CombineData(data, addData);
                                fileLogData += fileData;
                                // The outbox copy is written before the delete, so if writing the
                                // copy throws, the source file stays in place.
                                WriteDataToOutBox(fileData, fileInfo.Name);
                                File.Delete(filePath);
                            }
                            else
                            {
                                // File is bad! Change the extension to .ERROR!
                                WriteToLog("GetDataFromUNC", "Renamed to .ERROR", filePath, ProcessPayments.ActionResultType.Error);
                                // "p.csv" becomes "p.csv.ERROR"; if that name is taken, the loop
                                // strips the suffix and appends a random number from 0 to 99998,
                                // giving e.g. "p.csv42.ERROR", until the name is free.
                                string newFileName = RenameFileForError(filePath);
                                while (File.Exists(newFileName))
                                {
                                    Random ran = new Random();
                                    newFileName = newFileName.Substring(0, newFileName.Length - cError.Length);
                                    newFileName = newFileName + ran.Next(0, 99999).ToString() + cError;                                    
                                }
                                // The renamed file ends in .ERROR, so later scans skip it.
                                File.Move(filePath, newFileName);
                            }
                        } // ... ignore .ERROR files
                    }
                }
            }
            else
            {
                // REPEAT -- needed for outside the impersonator
                var dirInfo = new DirectoryInfo(uncDirectory);
                //
                foreach (FileInfo fileInfo in dirInfo.GetFiles())
                {
                    // Same filter, busy-file probe, parse, and accept or reject steps as the
                    // impersonated branch, run under the service identity.
                    if (fileInfo.Name.Length >= 3 && !fileInfo.Name.ToUpper().EndsWith(cError))
                    {          // Only a file
                               // ...check for file being used
                        try
                        {
                            // Exclusive open used only to detect a file still in use.
                            using (fileInfo.Open(FileMode.Open, FileAccess.ReadWrite, FileShare.None))
                            {
                            }
                        }
                        catch (IOException)
                        {
                            continue;
                        }
                        // SET
                        if (fileLogData != string.Empty) { fileLogData += "\n"; }
                        //
                        fileData = string.Empty;
                        string filePath = Path.Combine(uncDirectory, fileInfo.Name);
                        fileData = File.ReadAllText(filePath);
                        addData = GetPaymentsFromData(fileData, filePath);
                        // Accepted files are merged, copied to the outbox and deleted; rejected
                        // ones are renamed below.
                        if (addData.Count > 0)
                        {
                            data = CombineData(data, addData);
                            fileLogData += fileData;
                            WriteDataToOutBox(fileData, fileInfo.Name);
                            File.Delete(filePath);
                        }
                        else
                        {
                            // File is bad! Change the extension to .ERROR!
                            WriteToLog("GetDataFromUNC", "Renamed to .ERROR", filePath, ProcessPayments.ActionResultType.Error);
                            // Same collision loop as above: random digits go before .ERROR until
                            // no file has that name.
                            string newFileName = RenameFileForError(filePath);
                            while (File.Exists(newFileName))
                            {
                                Random ran = new Random();
                                newFileName = newFileName.Substring(0, newFileName.Length - cError.Length);
                                newFileName = newFileName + ran.Next(0, 99999).ToString() + cError;
                            }
                            File.Move(filePath, newFileName);
                        }
                    } // ... ignore .ERROR files
                }
            }
            return data;
        }

        /// <summary>
        /// Adds .ERROR unless the path already ends with it in any letter case: "a.txt" becomes
        /// "a.txt.ERROR", while "a.error" comes back unchanged.
        /// </summary>
        private string RenameFileForError(string filePath)
        {
            string result = filePath;
            if (!result.EndsWith(cError, StringComparison.CurrentCultureIgnoreCase))
            {
                result += cError;
            }
            return result;
        }

        /// <summary>
        /// Downloads the matching files from the configured FTP location and processes each one
        /// like a directory file, except that the server copy is deleted or moved through FTPWrap.
        /// </summary>
        private List<PaymentDTO> GetDataFromFTP()
        {
            List<PaymentDTO> data = new List<PaymentDTO>();
            List<PaymentDTO> addData = null;
            string fileData = string.Empty;
            string fileLogData = string.Empty;

            // -- DOWNLOAD
            string ftpURL = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpURL");
            // -- SAFETY
            if (string.IsNullOrEmpty(ftpURL.Trim())) { return data; }

            // Credentials, remote folder and name filter come from settings; all are passed
            // through to the FTP helpers unchanged.
            string ftpuserName = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUserName");
            string ftppassword = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPassword");
            string ftpFilePath = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFilePath");
            string ftpFileFilter = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFileFilter");
            bool usePassive = true;
            // A missing or unparseable passive-mode setting gives false; a parseable one gives its
            // value.
            if (!bool.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUsePassive"), out usePassive))
            { usePassive = false; }
            string ftpCertificate = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpCertificate");
            string ftpsecureType = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpSecureType");
            string ftpsshKey = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpSshKey");
            bool ftpisSecure = false;
            var ftpSecureSetting = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpSecure");
            bool.TryParse(ftpSecureSetting, out ftpisSecure);
            int ftpport = 0;
            var ftpPortSetting = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPort");
            // Port stays 0 when the setting is missing or not a number.
            int.TryParse(ftpPortSetting, out ftpport);

            var ftpSetting = FENRIZA.AppServices.FTP.FTPSettings.Create(ftpURL, ftpuserName, ftppassword, ftpsshKey, ftpisSecure, usePassive, ftpsecureType, ftpCertificate, ftpport, false, null, "");
            var ftpDownloadList= FTPWrap.Download(ftpSetting, ftpFilePath, "", "", ftpFileFilter);
            foreach (FTPFile ftpFile in ftpDownloadList)
            {
                // Folder and name are joined with no separator, e.g. folder "in/" and name "a.csv"
                // give "in/a.csv", which becomes the FileName stored on each record.
                addData = GetPaymentsFromData(ftpFile.Data, ftpFilePath + ftpFile.FileName);
                // Null is also treated as a rejected file.
                if (addData != null && addData.Count > 0)
                {
                    data = CombineData(data, addData);
                    fileLogData +=  fileData;
                    WriteDataToOutBox(ftpFile.Data, ftpFile.FileName);
                    // Deletion uses the full server path reported for the downloaded file.
                    FTPWrap.Delete(ftpSetting, ftpFile.FileNameandPath);
                }
                else
                {
                    WriteToLog("GetDataFromFTP()", "Renamed to .ERROR", ftpFilePath + ftpFile.FileName, ProcessPayments.ActionResultType.Error);
                    try
                    {
                        // With folder "in/" and name "a.csv" the current path is "in/a.csv" and
                        // the target below is "/in/a.csv.ERROR".
                        string currentFileandPath = Path.Combine(ftpFilePath, ftpFile.FileName);
                        string newFileandPath = string.Format("/{0}{1}", ftpFilePath, ftpFile.FileName);
                        newFileandPath = RenameFileForError(newFileandPath);
                        FTPWrap.MoveFile(ftpSetting, currentFileandPath, newFileandPath);
                    }
                    catch (Exception exFtp)
                    {
                        // A failed move is only logged; the file stays on the server under its old
                        // name and the loop goes on with the next file.
                        WriteToLog("GetDataFromFTP()", "", exFtp.Message, ProcessPayments.ActionResultType.Error);
                    }
                }
            }

            return data;
        }

        /// <summary>
        /// Returns all records of one file, or an empty list if any non-blank line fails to parse;
        /// text that is empty or only blank lines also gives an empty list and so counts as
        /// rejected.
        /// </summary>
        private List<PaymentDTO> GetPaymentsFromData(string data, string fileName)
        {
            List<PaymentDTO> payments = new List<PaymentDTO>();
            PaymentDTO info = null;
            selroVioPaymentEntity selroVio = null;
            bool hasBadRecord = false;

            // Trimming the whole text first drops leading and trailing blank lines before
            // splitting.
            data = data.Trim();
            //
            string[] lines = data.Split(new string[] { "\n" }, StringSplitOptions.None);
            foreach (string l in lines)
            {
                // TrimEnd removes the "\r" left by CRLF line endings, since the split is on "\n"
                // only.
                var newLine = l.TrimEnd();
                if (!string.IsNullOrEmpty(newLine))
                {
                    selroVio = GetnCourtEntityFromString(newLine);
                    if (selroVio != null)
                    {
                        info = ConvertFromnCourtEntity(selroVio, fileName);
                        payments.Add(info);
                    }
                    else
                    {
                        hasBadRecord = true;
                    }
                }
            }
            // One bad line voids the whole file, so a partly valid file is never half imported.
            if (hasBadRecord)
            {
                payments.Clear();
            }
            // Return
            return payments;
        }

        /// <summary>
        /// Copies the parsed columns onto a new PaymentDTO and adds values that come from settings:
        /// payment type, importing user, source tag and import time.
        /// </summary>
        private PaymentDTO ConvertFromnCourtEntity(selroVioPaymentEntity selroVio, string fileName)
        {
            PaymentDTO info = new PaymentDTO();
            //
            int paymentTypeID = 0;
            // The prefixed setting wins; when it is missing, not a number or not positive, the
            // unprefixed "PaymentTypeID" is tried, and if both fail the value is 0.
            int.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_PaymentTypeID"), out paymentTypeID);
            if (paymentTypeID <= 0)
            { int.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(@"PaymentTypeID"), out paymentTypeID); }
            //
            info.CaseNumber = selroVio.CaseNumber;
            info.CitationNumber = selroVio.CitationNumber;
            info.DefendantName = selroVio.Defendant;
            info.FileName = fileName;
            info.PayerAddress1 = selroVio.PayerAddress1;
            info.PayerAddress2 = selroVio.PayerAddress2;
            info.PayerCity = selroVio.PayerCity;
            info.PayerName = selroVio.PayerName;
            info.PayerState = selroVio.PayerState;
            info.PayerZip = selroVio.PayerZip;
            info.PaymentAmount = selroVio.PaymentAmount;
            info.PaymentDate = selroVio.PaymentDate;
            info.PaymentTypeID = paymentTypeID;
            info.ReferenceNumber = selroVio.ReferenceNumber;
            info.Source = "selroVioPayment";
            // Local time at conversion, so records from one file can differ by a few milliseconds.
            info.ImportDate = DateTime.Now;
            info.PaymentPlanID = selroVio.PaymentPlanId;
            //
            if (!string.IsNullOrWhiteSpace(selroVio.SchoolElected))
            {
                // Only "true", "1", "false" and "0", in any letter case, set SchoolElected; any
                // other text leaves it unassigned.
                switch (selroVio.SchoolElected.ToLower())
                {
                    case "true": info.SchoolElected = 1; break;
                    case "1": info.SchoolElected = 1; break;
                    case "false": info.SchoolElected = 0; break;
                    case "0": info.SchoolElected = 0; break;
                }
            }
            info.ConvenienceFee = selroVio.ConvenienceFee;
            //
            int partyID = 0;
            // Same lookup order as the payment type: prefixed key first, then unprefixed
            // "partyID", otherwise 0.
            int.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_partyID"), out partyID);
            if (partyID <= 0)
            { int.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(@"partyID"), out partyID); }
            info.ImportByUserID =  partyID;
            //
            return info;
        }

        /// <summary>
        /// Splits a record on the three-character quote-comma-quote sequence, removes every
        /// remaining quote from each piece and wraps it in one pair of quotes, so every field
        /// reaches the parser in quoted form. A blank record gives null.
        /// </summary>
        private List<string> GetFieldsListFromString(string record)
        {
            List<string> fieldsList = null;
            //
            // REMOVE the qualifier
            // REPLACE any null date with two quotes.
            if (!string.IsNullOrWhiteSpace(record))
            {
                // The line "\"A\",\"B\",\"\"" splits into "\"A", "B" and "\"", which the loop
                // turns into "\"A\"", "\"B\"" and "\"\"". A line with no quotes stays one field,
                // so "a,b" becomes the single field "\"a,b\"".
                fieldsList = record.Split(new string[] { "\",\"" }, StringSplitOptions.None).ToList();
                for (var i = 0; i < fieldsList.Count(); i++)
                {
                    var field = fieldsList[i];
                    // Each
                    if (string.IsNullOrWhiteSpace(field))
                    {
                        // Blank pieces become an empty quoted field, which keeps the column count
                        // intact.
                        field = "\"\"";
                    }
                    else 
                    {
                        // Quotes inside a value are removed, not escaped, so field text never
                        // contains a quote.
                        field = field.Replace("\"", string.Empty);
                        field =string.Format("{0}{1}{0}","\"", field);
                    }                    
                    // Set
                    fieldsList[i] = field;
                }
            }
            return fieldsList;
        }

        /// <summary>
        /// Turns one line into an entity, or null when it cannot be read; any exception from
        /// normalising or parsing is swallowed and also gives null.
        /// </summary>
        private selroVioPaymentEntity GetnCourtEntityFromString(string record)
        {
            var engine = new FileHelpers.FileHelperEngine<selroVioPaymentEntity>();
            selroVioPaymentEntity[] res = null;
            try
            {
                var fields = GetFieldsListFromString(record);
                // Pads short records with empty quoted fields up to the column count, e.g. a
                // 14-field line gets two empty trailing fields, so lines that omit the last
                // columns still parse.
                while ( selroVioPaymentEntity.cNumberOfDataProperties > fields.Count())
                { fields.Add("\"\""); }
                record = string.Join(",", fields.ToArray());
                //
                res = engine.ReadString(record);
            }
            catch { }
            // The line must produce exactly one record; anything else counts as a bad line.
            if (res != null && res.Length == 1)
            {
                return res[0];
            }
            return null;
        }
    }

    /// <summary>
    /// FileHelpers maps the public fields in declaration order to comma-separated quoted columns;
    /// the 16 fields below match cNumberOfDataProperties.
    /// </summary>
    [FileHelpers.DelimitedRecord(",")]
    // -- the number must match the cNumberOfDataProperties
    public class selroVioPaymentEntity
    {
        /// <summary>
        /// Target count used when padding short records.
        /// </summary>
        public const int cNumberOfDataProperties = 16;
        //
        [FileHelpers.FieldQuoted]
        public string CaseNumber;
        [FileHelpers.FieldQuoted]
        public string CitationNumber;
        /// <summary>
        /// Date and time arrive in two columns and are combined by PaymentDate.
        /// </summary>
        [FileHelpers.FieldQuoted]
        public string PaymentDateIN1;
        [FileHelpers.FieldQuoted]
        public string PaymentDate2IN;
        [FileHelpers.FieldQuoted]
        public string Defendant;
        [FileHelpers.FieldQuoted]
        public string PaymentAmountIN;
        [FileHelpers.FieldQuoted]
        public string ReferenceNumber;
        [FileHelpers.FieldQuoted]
        public string PayerName;
        [FileHelpers.FieldQuoted]
        public string PayerAddress1;
        [FileHelpers.FieldQuoted]
        public string PayerAddress2;
        [FileHelpers.FieldQuoted]
        public string PayerCity;
        [FileHelpers.FieldQuoted]
        public string PayerState;
        [FileHelpers.FieldQuoted]
        public string PayerZip;
        [FileHelpers.FieldQuoted]
        public string SchoolElected;
        [FileHelpers.FieldQuoted]
        public string ConvFee;
        [FileHelpers.FieldQuoted]
        public string PaymentPlanID;

        /// <summary>
        /// 0 when the column is blank or not an integer.
        /// </summary>
        public int PaymentPlanId
        {
            get
            {
                int res = 0;
                if (!string.IsNullOrWhiteSpace(PaymentPlanID))
                {
                    int.TryParse(PaymentPlanID, out res);
                }
                return res;
            }
        }

        /// <summary>
        /// Joins the two date columns with a space and parses them in the current culture; text
        /// that does not parse gives DateTime.MinValue.
        /// </summary>
        public DateTime PaymentDate
        {
            get
            {
                DateTime date = DateTime.MinValue;
                DateTime.TryParse(this.PaymentDateIN1 + " " + this.PaymentDate2IN, out date);
                return date;
            }
        }

        /// <summary>
        /// Parsed in the current culture; text that does not parse gives 0.
        /// </summary>
        public decimal PaymentAmount
        {
            get
            {
                decimal result = 0.0M;
                decimal.TryParse(this.PaymentAmountIN, out result);
                return result;
            }
        }

        /// <summary>
        /// Same rules as PaymentAmount, applied to the ConvFee column.
        /// </summary>
        public decimal ConvenienceFee
        {
            get
            {
                decimal result = 0.0M;
                decimal.TryParse(this.ConvFee, out result);
                return result;
            }
        }
    }
}
