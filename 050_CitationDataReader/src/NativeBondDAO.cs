/*
 * Collects bond records from files in a network folder and from an FTP directory, as turned on by
 * settings whose names start with DAOPrefix. Each source is handled file by file: the text is
 * parsed as bond XML, a copy goes to an outbox folder, and the source file is then deleted. Files
 * that cannot be read or downloaded are skipped and left in place. Files whose XML fails to parse
 * yield no records but are still copied and deleted. DAOPrefix must be set before GetBonds,
 * because every setting name is built from it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using System.IO;
using WelnoVel.FENRIZA.Utilities;
using SydeRen;

namespace CitationDataReader
{
    public class NativeBondDAO : IBondDataDAO
    {
        #region IBondDataDAO Members
        public string DAOPrefix { get; set; }
        
        public List<SydeRen.BondEntity> GetBonds()
        {
            return GetBondData();
        }

        /// <summary>
        /// Folder records come first in the list, then FTP records. A flag that does not parse as a
        /// bool counts as false and skips that source, so with both flags off the list is empty.
        /// </summary>
        private List<SydeRen.BondEntity> GetBondData()
        {
            List<SydeRen.BondEntity> records = new List<SydeRen.BondEntity>();
            List<SydeRen.BondEntity> added = null;
            string ftpData = string.Empty;
            string data = string.Empty;
            string useUNC = BondServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseUNCToGetData");
            bool bUseUNC = false;
            bool.TryParse(useUNC, out bUseUNC);
            string useFTP = BondServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseFTPToGetData");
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
            // Null, empty or whitespace-only content is not copied, so such source files leave
            // nothing in the outbox.
            if ((data??"").Trim() == "")
            {
                return;
            }

            string outBox = BondServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");

            // An empty outbox setting turns copying off, but callers still delete the source file
            // afterwards.
            if (outBox != string.Empty)
            {
                // A trailing backslash is added so the file name can be appended directly.
                if (outBox.Substring(outBox.Length - 1, 1) != @"\")
                {
                    outBox = outBox + @"\";
                }
                // The name is the source name plus a millisecond timestamp, e.g. "b1.xml" read at
                // 14:03:07.250 becomes "b1.xml_data_<yyyy-MM-dd> 14-03-07-250.txt", so copies of
                // same-named files do not overwrite each other.
                using (StreamWriter outFile = new StreamWriter(outBox + filePrefix + "_data_" + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt"))
                {
                    outFile.WriteLine(data);                    
                }
            }
            
        }

        private List<SydeRen.BondEntity> GetDataFromUNC()
        {
            List<SydeRen.BondEntity> records = new List<SydeRen.BondEntity>();
            List<SydeRen.BondEntity> temp = null;
            string oneData = string.Empty;
            string data = string.Empty;
            string userName = BondServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
            string domain = BondServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
            string password = BondServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");
            string pathToFiles = BondServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
            string strUseSecurity = BondServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");
            bool bUseSecurity = false;
            bool.TryParse(strUseSecurity, out bUseSecurity);

            // The folder setting must be non-empty, since its last character is read to decide
            // whether to add a trailing backslash.
            if (pathToFiles.Substring(pathToFiles.Length - 1, 1) != @"\")
            {
                pathToFiles = pathToFiles + @"\";
            }

            if (bUseSecurity)
            {
                // With security on, the listing, reads, outbox writes and deletes all run inside
                // the impersonation, which ends when the using block disposes it.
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
                        // A read failure skips the file without deleting it, so a later call picks
                        // it up again.
                        try { oneData = File.ReadAllText(pathToFiles + file.Name); } catch { continue; }
                        temp = GetBondRecordsFromData(oneData);
                        records = CombineData(records, temp);

                        // The copy is written before the delete, and an outbox write that throws
                        // leaves the method before the source file is removed.
                        WriteDataToOutBox(oneData, file.Name);
                        data = data + oneData;
                        File.Delete(pathToFiles + file.Name);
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
                    try { oneData = File.ReadAllText(pathToFiles + file.Name); } catch { continue; }
                    temp = GetBondRecordsFromData(oneData);
                    records = CombineData(records, temp);

                    WriteDataToOutBox(oneData, file.Name);
                    data = data + oneData;
                    File.Delete(pathToFiles + file.Name);
                }
            }

            return records;
        }

        private List<SydeRen.BondEntity> GetDataFromFTP()
        {
            List<SydeRen.BondEntity> records = new List<SydeRen.BondEntity>();
            List<SydeRen.BondEntity> temp = null;
            string ftpData = string.Empty;
            string data = string.Empty;
            string url = BondServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpURL");

            // A blank URL turns FTP reading off and returns an empty list.
            if (!string.IsNullOrEmpty(url.Trim()))
            {
                string userName = BondServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUserName");
                string password = BondServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPassword");
                string filePath = BondServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFilePath");
                bool usePassive = true;
                // TryParse sets usePassive to false when it fails, so the getValue check restores
                // passive mode. For example, "false" gives active mode, while an empty or
                // unreadable setting gives passive mode.
                bool getValue = Boolean.TryParse(BondServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUsePassive"), out usePassive);

                FTPclient ftpClient = new FTPclient(url, userName, password);
                ftpClient.UsePassive = getValue == true ? usePassive : true;

                // Entries are appended to this path, so it needs a trailing '/'; the setting must
                // be non-empty for the last-character check.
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
                    // A failed download skips the entry and leaves it on the server.
                    try { ftpData = ftpClient.DownloadToMemory(filePath + file); } catch { continue; }
                    temp = GetBondRecordsFromData(ftpData);
                    records = CombineData(records, temp);

                    WriteDataToOutBox(ftpData, file);
                    data = data + ftpData;
                    ftpClient.FtpDelete(filePath + file);
                }
            }

            return records;
        }

        private List<SydeRen.BondEntity> GetBondRecordsFromData(string xml)
        {
            List<SydeRen.BondEntity> records = new List<SydeRen.BondEntity>();
            
            try
            {
                // Null or blank text yields an empty list, and any parse exception is swallowed to
                // the same result, so one bad file does not stop the others.
                if (xml != null && xml.Trim() != string.Empty)
                {
                    records = SydeRen.BondEntities.LoadXML(xml).Bonds;
                }
            }
            catch
            {
                // do nothing
            }

            return records;
        }
        
        /// <summary>
        /// Appends add to data in place and returns data itself, keeping the order of both lists;
        /// add must not be null.
        /// </summary>
        private List<SydeRen.BondEntity> CombineData(List<SydeRen.BondEntity> data, List<SydeRen.BondEntity> add)
        {
            foreach (SydeRen.BondEntity cit in add)
            {
                data.Add(cit);
            }

            return data;
        }

        #endregion
    }
}
