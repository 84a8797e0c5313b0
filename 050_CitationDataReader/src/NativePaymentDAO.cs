/*
 * Collects payment records from up to two sources, a shared folder and an FTP server, each
 * switched on by its own setting, and merges them into one list. Every setting key is DAOPrefix
 * plus a fixed suffix, read through ProcessPaymentsSettingSingleton, so that singleton must be
 * initialized first. Each source parses every matching file as payment XML, and only when all have
 * parsed does it copy each file's text to the out box and delete the file from the source. Folder
 * records come before FTP records.
 */
using SydeRen;
using System;
using System.Collections.Generic;
using System.IO;

namespace CitationDataReader
{
    public class NativePaymentDAO : IPaymentDAO
    {
        /// <summary>
        /// Set before GetPaymentRecords; a null prefix concatenates as empty, so the keys become
        /// _UseUNCToGetData and so on.
        /// </summary>
        public string DAOPrefix { get; set; }

        public List<PaymentDTO> GetPaymentRecords()
        {
            return GetPaymentData();
        }

        /// <summary>
        /// The result list is grown in place by CombineData; with both switches off it is returned
        /// empty.
        /// </summary>
        private List<PaymentDTO> GetPaymentData()
        {
            List<PaymentDTO> data = new List<PaymentDTO>();
            List<PaymentDTO> add = null;

            #region Get Data from UNC
            string useUNC = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseUNCToGetData");
            bool useUNCb = false;
            // bool.TryParse accepts only true or false in any case; any other value, empty
            // included, leaves the flag false and the source is skipped.
            bool.TryParse(useUNC,out useUNCb);
            if (useUNCb)
            {
                add = GetDataFromUNC();
                data = CombineData(data, add);
            }
            #endregion

            #region Get Data from FTP
            string useFTP = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseFTPToGetData");
            bool useFTPb = false;
            bool.TryParse(useFTP, out useFTPb);
            if (useFTPb)
            {
                add = GetDataFromFTP();
                data = CombineData(data, add);
            }
            #endregion

            return data;
        }

        private void WriteDataToOutBox(string data, string filePrefix)
        {
            // An empty _OutBox setting turns the copy off without error.
            string outBox = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            if (outBox != string.Empty)
            {
                // Adds a trailing backslash, so C:\out becomes C:\out\ before the file name is
                // appended.
                if (outBox.Substring(outBox.Length - 1, 1) != @"\") { outBox += @"\"; }
                // The name is the source file name, then _data_, then the local time in the
                // pattern yyyy-MM-dd HH-mm-ss-fff, so pay.xml gives pay.xml_data_ followed by that
                // stamp and .txt; StreamWriter overwrites, so two copies of one file in the same
                // millisecond keep only the last.
                using (StreamWriter sw = new StreamWriter(outBox + filePrefix + "_data_" + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt"))
                {
                    sw.WriteLine(data);
                }
            }

        }

        /// <summary>
        /// Reads and parses every matching file in the configured folder, then archives and
        /// deletes each, so each file is taken once.
        /// </summary>
        private List<PaymentDTO> GetDataFromUNC()
        {
            List<PaymentDTO> data = new List<PaymentDTO>();
            List<PaymentDTO> add = null;
            string buffer = string.Empty;
            string output = string.Empty;
            // Pairs each file name with its text so out-box copies and deletes can wait until
            // every file has parsed.
            List<KeyValuePair<string, string>> parsed = new List<KeyValuePair<string, string>>();

            #region Get Settings from Registry
            string uncUserName = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
            string uncDomain = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
            string uncPassword = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");
            string uncFile = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
            string useSecurity = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");
            string uncFilter = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFileFilter");

            bool useSecurityb = false;
            bool.TryParse(useSecurity,out useSecurityb);

            // An empty _uncFile setting makes this Substring throw ArgumentOutOfRangeException,
            // since the start index would be -1.
            if (uncFile.Substring(uncFile.Length - 1, 1) != @"\") { uncFile += @"\"; }

            #endregion

            #region Download from UNC
            if (useSecurityb)
            {
                // Listing, reading, out-box writes and deletes all run while the Impersonator
                // built from the configured user, domain and password is in scope; using disposes
                // it when the block ends, even on an exception.
                using (new Impersonator(uncUserName, uncDomain, uncPassword))
                {
                    DirectoryInfo dir = new DirectoryInfo(uncFile);
                    FileInfo[] fileInfo;
                    if (uncFilter.Length > 0)
                    {
                        // The folder filter is a GetFiles search pattern, so wildcards such as
                        // *.xml apply; the FTP filter further down is a plain suffix.
                        fileInfo = dir.GetFiles(uncFilter);
                    }
                    else
                    {
                        fileInfo = dir.GetFiles();
                    }
                    foreach (FileInfo file in fileInfo)
                    {
                        if (output != string.Empty) { output += "\n"; }
                        buffer = string.Empty;
                        // Every file is parsed before any is archived and deleted. If parsing
                        // throws, the loop stops and all the files stay in the folder.
                        buffer = File.ReadAllText(uncFile + file.Name);
                        add = GetPaymentRecordsFromData(buffer);
                        data = CombineData(data, add);
                        output += buffer;
                        parsed.Add(new KeyValuePair<string, string>(file.Name, buffer));
                    }
                    foreach (KeyValuePair<string, string> one in parsed)
                    {
                        WriteDataToOutBox(one.Value, one.Key);
                        File.Delete(uncFile + one.Key);
                    }
                }
            }
            else
            {
                // Same steps as the branch above, without the Impersonator scope.
                DirectoryInfo dir = new DirectoryInfo(uncFile);
                FileInfo[] fileInfo;
                if (uncFilter.Length > 0)
                {
                    fileInfo = dir.GetFiles(uncFilter);
                }
                else
                {
                    fileInfo = dir.GetFiles();
                }
                foreach (FileInfo file in fileInfo)
                {
                    if (output != string.Empty) { output += "\n"; }
                    buffer = string.Empty;
                    buffer = File.ReadAllText(uncFile + file.Name);
                    add = GetPaymentRecordsFromData(buffer);
                    data = CombineData(data, add);
                    output += buffer;
                    parsed.Add(new KeyValuePair<string, string>(file.Name, buffer));
                }
                foreach (KeyValuePair<string, string> one in parsed)
                {
                    WriteDataToOutBox(one.Value, one.Key);
                    // With an empty _OutBox setting no copy is made, yet the file is still
                    // deleted; if a copy throws, that file and the ones after it stay in the
                    // folder.
                    File.Delete(uncFile + one.Key);
                }
            }
            #endregion
            return data;
        }

        private List<PaymentDTO> GetDataFromFTP()
        {
            List<PaymentDTO> data = new List<PaymentDTO>();
            List<PaymentDTO> add = null;
            string buffer = string.Empty;
            string output = string.Empty;
            List<KeyValuePair<string, string>> parsed = new List<KeyValuePair<string, string>>();

            #region Get Settings from Registry
            string ftpUrl = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpURL");
            // A blank or whitespace-only URL skips FTP entirely and returns an empty list, even
            // when _UseFTPToGetData is true.
            if (!string.IsNullOrEmpty(ftpUrl.Trim()))
            {
                string ftpUserName = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUserName");
                string ftpPassword = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPassword");
                string ftpFilePath = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFilePath");
                string ftpFileFilter = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFileFilter");

                bool ftpUsePassive = true;
                // passiveSettingParsed records whether the setting parsed, since a failed TryParse leaves
                // ftpUsePassive false.
                bool passiveSettingParsed = bool.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUsePassive"), out ftpUsePassive);

                FTPclient ftpClient = new FTPclient(ftpUrl, ftpUserName, ftpPassword);
                ftpClient.UsePassive = (passiveSettingParsed ? ftpUsePassive : true);

                // Adds a trailing slash, so in becomes in/; an empty _ftpFilePath makes Substring
                // throw ArgumentOutOfRangeException.
                if (ftpFilePath.Substring(ftpFilePath.Length - 1, 1) != @"/") { ftpFilePath += @"/"; }

                bool getFile = true;

                #endregion
                #region Download from FTP
                // Each listed entry is joined to ftpFilePath for download and delete, so it is
                // used as a name relative to that folder.
                foreach (string file in ftpClient.ListDirectory(ftpFilePath))
                {
                    if (output != string.Empty) { output += "\n"; }
                    buffer = string.Empty;
                    getFile = true;

                    // With filter .xml, a.xml is taken while a.txt and a.XML are skipped, because
                    // EndsWith is case-sensitive.
                    if (ftpFileFilter.Length > 0)
                    {
                        //get only files that end in the given filter
                        if (!file.EndsWith(ftpFileFilter)) { getFile = false; }
                    }
                    if (getFile)
                    {
                        // A parse exception here ends the method before any server file is
                        // deleted.
                        buffer = ftpClient.DownloadToMemory(ftpFilePath + file);
                        add = GetPaymentRecordsFromData(buffer);
                        data = CombineData(data, add);
                        output += buffer;
                        parsed.Add(new KeyValuePair<string, string>(file, buffer));
                    }
                }
                foreach (KeyValuePair<string, string> one in parsed)
                {
                    WriteDataToOutBox(one.Value, one.Key);
                    ftpClient.FtpDelete(ftpFilePath + one.Key);
                }
                #endregion
            }
            return data;

        }

        private List<PaymentDTO> GetPaymentRecordsFromData(string xml)
        {
            List<PaymentDTO> data = new List<PaymentDTO>();
            // Null or whitespace-only text yields an empty list without parsing, so an empty file
            // adds no records.
            if (xml != null)
            {
                if (xml.Trim() != string.Empty)
                {
                    data = PaymentDTOs.LoadXML(xml).Payments;
                }
            }
            return data;
        }

        private List<PaymentDTO> CombineData(List<PaymentDTO> data, List<PaymentDTO> add)
        {
            // Appends in place and returns the same data list, so callers that reassign keep one
            // list; a null add throws NullReferenceException.
            foreach (PaymentDTO dto in add)
            {
                data.Add(dto);
            }
            return data;
        }

    }
}
