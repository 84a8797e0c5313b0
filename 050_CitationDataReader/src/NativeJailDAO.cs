/*
 * Collects booking records from a network folder and from an FTP directory, as turned on by
 * settings whose names start with DAOPrefix. Each source file is then copied to an outbox under a
 * timestamped name and deleted. A file that cannot be read or downloaded is skipped and stays for
 * a later call. A parse error throws out of GetJailRecords before that source's copy-and-delete
 * pass, so all its files stay. The folder is handled fully before FTP starts.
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
    public class NativeJailDAO : BMJailInterface.IJailDataDAO
    {
        #region IJailDataDAO Members
        public string DAOPrefix { get; set; }
        
        public List<SydeRen.BookingDTO> GetJailRecords()
        {
            return  GetJailData();
        }

        /// <summary>
        /// Folder records come first in the list, then FTP records. A flag that does not parse as a
        /// bool counts as false and skips that source.
        /// </summary>
        private List<SydeRen.BookingDTO> GetJailData()
        {
            List<SydeRen.BookingDTO> records = new List<SydeRen.BookingDTO>();
            List<SydeRen.BookingDTO> added = null;
            string ftpData = string.Empty;
            string data = string.Empty;
            string useUNC = JailServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseUNCToGetData");
            bool bUseUNC = false;
            bool.TryParse(useUNC, out bUseUNC);
            string useFTP = JailServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseFTPToGetData");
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
            if ((data??"").Trim() == "")
            {
                return;
            }

            string outBox = JailServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");

            // An empty outbox setting turns copying off, but callers still delete the source
            // files.
            if (outBox != string.Empty)
            {
                if (outBox.Substring(outBox.Length - 1, 1) != @"\")
                {
                    outBox = outBox + @"\";
                }
                // The name is the source name plus a millisecond timestamp, e.g. "j1.xml" read at
                // 09:15:02.040 becomes "j1.xml_data_<yyyy-MM-dd> 09-15-02-040.txt".
                using (StreamWriter outFile = new StreamWriter(outBox + filePrefix + "_data_" + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt"))
                {
                    outFile.WriteLine(data);                    
                }
            }
            
        }

        /// <summary>
        /// Every file in the folder is read and parsed, then each is copied and deleted in turn.
        /// </summary>
        private List<SydeRen.BookingDTO> GetDataFromUNC()
        {
            List<SydeRen.BookingDTO> records = new List<SydeRen.BookingDTO>();
            List< SydeRen.BookingDTO > temp = null;
            string oneData = string.Empty;
            // parsed holds only files that were read and parsed, so skipped files are never copied
            // or deleted.
            List<KeyValuePair<string, string>> parsed = new List<KeyValuePair<string, string>>();
            string data = string.Empty;
            string userName = JailServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
            string domain = JailServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
            string password = JailServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");
            string pathToFiles = JailServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
            string strUseSecurity = JailServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");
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
                        // A read failure moves on before the file is added to parsed, so it stays
                        // in the folder.
                        try { oneData = File.ReadAllText(pathToFiles + file.Name); } catch { continue; }
                        // A parse error throws before any copy or delete, so every file
                        // stays in place.
                        temp = GetJailRecordsFromData(oneData);
                        records = CombineData(records, temp);

                        parsed.Add(new KeyValuePair<string, string>(file.Name, oneData));
                        data = data + oneData;
                    }

                    // If a write or delete throws here, the loop stops: earlier files are already
                    // moved, later ones stay, and the gathered records are not returned.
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
                    try { oneData = File.ReadAllText(pathToFiles + file.Name); } catch { continue; }
                    temp = GetJailRecordsFromData(oneData);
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

        private List<SydeRen.BookingDTO> GetDataFromFTP()
        {
            List<SydeRen.BookingDTO> records = new List<SydeRen.BookingDTO>();
            List<SydeRen.BookingDTO> temp = null;
            string ftpData = string.Empty;
            List<KeyValuePair<string, string>> parsed = new List<KeyValuePair<string, string>>();
            string data = string.Empty;
            string url = JailServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpURL");

            // A blank URL turns FTP reading off and returns an empty list.
            if (!string.IsNullOrEmpty(url.Trim()))
            {
                string userName = JailServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUserName");
                string password = JailServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPassword");
                string filePath = JailServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFilePath");
                bool usePassive = true;
                // TryParse sets usePassive to false when it fails, so the getValue check restores
                // passive mode. For example, "false" gives active mode, while an empty setting
                // gives passive mode.
                bool getValue = Boolean.TryParse(JailServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUsePassive"), out usePassive);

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
                    // A failed download skips the entry before it reaches parsed, so it is not
                    // deleted from the server.
                    try { ftpData = ftpClient.DownloadToMemory(filePath + file); } catch { continue; }
                    // A parse error throws before any FtpDelete, so every file stays on the server.
                    temp = GetJailRecordsFromData(ftpData);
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

        private List<SydeRen.BookingDTO> GetJailRecordsFromData(string xml)
        {
            List<SydeRen.BookingDTO> records = new List<SydeRen.BookingDTO>();

            // Null or blank text gives an empty list. Exceptions from LoadXML are not caught,
            // which is what lets a parse error keep every file in place.
            if (xml != null && xml.Trim() != string.Empty)
            {
                records = SydeRen.BookingsDTO.LoadXML(xml).Bookings;
            }

            return records;
        }
        
        /// <summary>
        /// Appends add to data in place and returns data itself, keeping the order of both lists;
        /// add must not be null.
        /// </summary>
        private List<SydeRen.BookingDTO> CombineData(List< SydeRen.BookingDTO > data,List<SydeRen.BookingDTO> add)
        {
            foreach (SydeRen.BookingDTO cit in add)
            {
                data.Add(cit);
            }

            return data;
        }

     
        #endregion
    }
}
