/*
 * Collects citation records from a network folder and from an FTP directory, as turned on by
 * settings whose names start with DAOPrefix. Each source file is then copied to an outbox and
 * deleted. Here no read, download or parse error is caught. A failure in a source throws out of
 * GetCitations before anything from that source is copied or deleted, so that batch stays for a
 * later run. The folder is handled fully before FTP starts, so its files are already moved if an
 * FTP error then escapes. Outbox names either keep the source name or get a timestamp, chosen by a
 * shared setting.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using System.IO;
using WelnoVel.FENRIZA.Utilities;

namespace CitationDataReader
{
    public class NativeDAO : RalvaTor.ICitationDataDAO
    {
        #region ICitationDataDAO Members

        public string DAOPrefix { get; set; }

        public List<RalvaTor.CitationEntity> GetCitations()
        {
            return  GetCitationData();
        }

        public string ValidateCitationData(string xmlCitation, byte[] pdfCitation, byte[] pdfAdditionalInfo, string securityKey, string courtCodes)
        {
            return new NotImplementedException().ToString();
        }

        /// <summary>
        /// Folder records come first in the list, then FTP records. A flag that does not parse as a
        /// bool counts as false and skips that source.
        /// </summary>
        private List<RalvaTor.CitationEntity> GetCitationData()
        {
            List<RalvaTor.CitationEntity> records = new List<RalvaTor.CitationEntity>();
            List<RalvaTor.CitationEntity> added = null;
            string ftpData = string.Empty;
            string data = string.Empty;
            string useUNC = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseUNCToGetData");
            bool bUseUNC = false;
            bool.TryParse(useUNC, out bUseUNC);
            string useFTP = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseFTPToGetData");
            bool bUseFTP = false;
            bool.TryParse(useFTP, out bUseFTP);

            if (bUseUNC)
            {
                // get data from network shared drive.
                added = GetDataFromUNC();
                records = CombineData(records, added);
            }


            if (bUseFTP)
            {
                // get data from ftp
                added = GetDataFromFTP();
                records = CombineData(records, added);
            }

            return records;
        }

        private void WriteDataToOutBox(string data, string filePrefix)
        {
            // Null, empty or whitespace-only content is not copied.
            if ((data ?? "").Trim() == "")
            {
                return;
            }

            string outBox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");

            // An empty outbox setting turns copying off, but callers still delete the source
            // files.
            if (outBox != string.Empty)
            {
                if (outBox.Substring(outBox.Length - 1, 1) != @"\")
                {
                    outBox = outBox + @"\";
                }

                // Keep the original file name when requested, so the file
                // and its status can be tracked.

                string KeepOriginalfilePath = CitationServiceSettingSingleton
                    .GetInstance().GetServiceSetting("KeepOriginalFileName");

                string filePath = outBox + filePrefix;
                // KeepOriginalFileName is read without DAOPrefix, so it applies to every prefix
                // sharing these settings, and it matches "true" in any case with spaces around it.
                // When it is set, the copy keeps the source name, so a later file with the same
                // name overwrites the earlier copy. Otherwise a millisecond timestamp keeps the
                // names apart.
                if (KeepOriginalfilePath.Trim().ToLower() == "true")
                {
                    // The test runs on the whole path, so a dot anywhere in the outbox path blocks
                    // the rename. Replace changes every "fcit", e.g. outbox "D:\out" and name
                    // "A12fcit" give "D:\out\A12.cit".
                    if (filePath.EndsWith("fcit") && !filePath.Contains("."))
                    {
                        filePath = filePath.Replace("fcit", ".cit");
                    }
                }
                else
                {
                    filePath = filePath + "_data_" + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt";
                }

                using (StreamWriter outFile = new StreamWriter(filePath))
                {
                    outFile.WriteLine(data);
                }
            }

        }

        /// <summary>
        /// Every file in the folder is read and parsed, then each is copied and deleted in turn.
        /// </summary>
        private List<RalvaTor.CitationEntity> GetDataFromUNC()
        {
            List<RalvaTor.CitationEntity> records = new List<RalvaTor.CitationEntity>();
            List<RalvaTor.CitationEntity> temp = null;
            string oneData = string.Empty;
            // parsed keeps each file's name and text, so copying and deleting can wait until every
            // file in the folder has parsed.
            List<KeyValuePair<string, string>> parsed = new List<KeyValuePair<string, string>>();
            string data = string.Empty;
            string userName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
            string domain = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
            string password = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");
            string pathToFiles = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
            string strUseSecurity = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");
            bool bUseSecurity = false;
            bool.TryParse(strUseSecurity, out bUseSecurity);

            // The folder setting must be non-empty, since its last character is read to add the
            // trailing backslash.
            if (pathToFiles.Substring(pathToFiles.Length - 1, 1) != @"\")
            {
                pathToFiles = pathToFiles + @"\";
            }

            if (bUseSecurity)
            {
                // The impersonation covers both the read pass and the copy-and-delete pass.
                using (Impersonator imp = new Impersonator(userName,
                                             domain,
                                             password))
                {

                    DirectoryInfo d = new DirectoryInfo(pathToFiles);
                    foreach (FileInfo file in d.GetFiles())
                    {
                        if (data != string.Empty)
                        {
                            data = data + "\n";
                        }
                        oneData = string.Empty;
                        // The read is not guarded either, so an unreadable file also throws out
                        // before any copy or delete.
                        oneData = File.ReadAllText(pathToFiles + file.Name);
                        // A parse error throws before any copy or delete, so every file
                        // stays and the rest of the folder is not read.
                        temp = GetCitationsFromData(oneData);
                        records = CombineData(records, temp);

                        parsed.Add(new KeyValuePair<string, string>(file.Name, oneData));
                        data = data + oneData;
                    }

                    // If a write or delete throws here, the loop stops: earlier files are already
                    // moved, later ones stay in the folder, and the gathered records are not
                    // returned.
                    foreach (KeyValuePair<string, string> one in parsed)
                    {
                        WriteDataToOutBox(one.Value, one.Key);
                        File.Delete(pathToFiles + one.Key);
                    }

                }
            }
            else
            {
                DirectoryInfo d = new DirectoryInfo(pathToFiles);
                foreach (FileInfo file in d.GetFiles())
                {
                    if (data != string.Empty)
                    {
                        data = data + "\n";
                    }
                    oneData = string.Empty;
                    oneData = File.ReadAllText(pathToFiles + file.Name);
                    temp = GetCitationsFromData(oneData);
                    records = CombineData(records, temp);

                    parsed.Add(new KeyValuePair<string, string>(file.Name, oneData));
                    data = data + oneData;
                }

                foreach (KeyValuePair<string, string> one in parsed)
                {
                    WriteDataToOutBox(one.Value, one.Key);
                    File.Delete(pathToFiles + one.Key);
                }
            }

            return records;
        }

        private List<RalvaTor.CitationEntity> GetDataFromFTP()
        {
            List<RalvaTor.CitationEntity> records = new List<RalvaTor.CitationEntity>();
            List<RalvaTor.CitationEntity> temp = null;
            string ftpData = string.Empty;
            List<KeyValuePair<string, string>> parsed = new List<KeyValuePair<string, string>>();
            string data = string.Empty;
            string url = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpURL");

            // A blank URL turns FTP reading off and returns an empty list.
            if (!string.IsNullOrEmpty(url.Trim()))
            {
                string userName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUserName");
                string password = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPassword");
                string filePath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFilePath");
                bool usePassive = true;
                // TryParse sets usePassive to false when it fails, so the getValue check restores
                // passive mode. For example, "false" gives active mode, while an empty setting
                // gives passive mode.
                bool getValue = Boolean.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUsePassive"), out usePassive);

                FTPclient ftpClient = new FTPclient(url, userName, password);
                ftpClient.UsePassive = getValue == true ? usePassive : true;

                if (filePath.Substring(filePath.Length - 1, 1) != "/")
                {
                    filePath = filePath + "/";
                }

                // Listed entries are joined to filePath, so they are used as names relative to
                // that directory.
                System.Collections.Generic.IEnumerable<string> list = ftpClient.ListDirectory(filePath);

                foreach (string file in list)
                {
                    if (data != string.Empty)
                    {
                        data = data + "\n";
                    }
                    ftpData = string.Empty;
                    // Download errors also escape, so no file on the server is deleted in that
                    // call.
                    ftpData = ftpClient.DownloadToMemory(filePath + file);
                    // A parse error throws before any FtpDelete, so every file stays on the server.
                    temp = GetCitationsFromData(ftpData);
                    records = CombineData(records, temp);

                    parsed.Add(new KeyValuePair<string, string>(file, ftpData));
                    data = data + ftpData;
                }

                // A write or delete failure here stops the loop with earlier entries already
                // removed from the server and later ones still present.
                foreach (KeyValuePair<string, string> one in parsed)
                {
                    WriteDataToOutBox(one.Value, one.Key);
                    ftpClient.FtpDelete(filePath + one.Key);
                }
            }

            return records;
        }

        private List<RalvaTor.CitationEntity> GetCitationsFromData(string xml)
        {
            List<RalvaTor.CitationEntity> records = new List<RalvaTor.CitationEntity>();

            // Null or blank text gives an empty list. Exceptions from LoadXML are not caught here,
            // and the two-pass callers rely on that to keep their files.
            if (xml != null && xml.Trim() != string.Empty)
            {
                records = RalvaTor.CitationEntities.LoadXML(xml).Citations;
            }

            return records;
        }

        /// <summary>
        /// Appends add to data in place and returns data itself, keeping the order of both lists;
        /// add must not be null.
        /// </summary>
        private List<RalvaTor.CitationEntity> CombineData(List<RalvaTor.CitationEntity> data, List<RalvaTor.CitationEntity> add)
        {
            foreach (RalvaTor.CitationEntity cit in add)
            {
                data.Add(cit);
            }

            return data;
        }
        #endregion
    }
}
