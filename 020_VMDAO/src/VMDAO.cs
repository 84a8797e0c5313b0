/*
 * Pulls pipe-delimited citation files from a UNC share, an FTP folder, or both, copies every
 * fetched file to a configured outbox, deletes the source, and turns each line into a
 * CitationEntity. GetCitations drives the flow: GetCitationData reads the enable flags and gathers
 * file contents keyed by full path from GetDataFromUNC and GetDataFromFTP, both of which pass a
 * file listing to GetData. GetCitationsFromData then splits each file into CRLF lines, parses each
 * line into a VMEntity by VMFields position, and maps it with ConvertFromVM. PDF and TIF files are
 * only copied to the outbox, where ConvertFromVM later finds them by citation number, so GetData
 * must run before conversion. Every setting is read under the DAOPrefix key prefix.
 */
using System;
using System.Collections.Generic;
using RalvaTor;
using CitationDataReader;
using System.IO;
using System.Linq;
using System.Security;
using Svg;
using System.Drawing;
using System.Drawing.Imaging;

namespace VMDAO
{
    /// <summary>
    /// Field positions within one pipe-delimited record as parsed by GetVMFromString; values start
    /// at 1 because the parser prepends a pipe, leaving index 0 empty, and AppearanceTime, the
    /// highest, sets the minimum field count.
    /// </summary>
    public enum VMFields
    {
        RecordType = 1,
        CitationID = 2,
        CitationVersion = 3,
        ViolationType = 4,
        ViolationDate = 5,
        ViolationTime = 6,
        IssueDate = 7,
        AmountDue = 8,
        DueDate = 9,
        ViolationLocation = 10,
        BusNumber = 11,
        SectionCode = 12,
        OfficerID = 13,
        LastName = 14,
        FirstName = 15,
        MiddleName = 16,
        Address1 = 17,
        Address2 = 18,
        City = 19,
        State = 20,
        ZipCode = 21,
        VehiclePlateNumber = 22,
        VehiclePlateState = 23,
        VehicleYear = 24,
        VehicleMake = 25,
        VehicleModel = 26,
        VehicleColor = 27,
        VehicleVinNumber = 28,
        PinNumber = 29,
        AppearanceDate = 30,
        AppearanceTime = 31
    }

    /// <summary>
    /// A wider 45-position record layout that adds a case number and four groups of business
    /// indicator and name fields, numbered with the same 1-based convention as VMFields.
    /// </summary>
    public enum VMFields2
    {
        RecordType = 1,
        CitationID = 2,
        CitationVersion = 3,
        CaseNumber = 4,
        ViolationType = 5,
        ViolationDate = 6,
        ViolationTime = 7,
        IssueDate = 8,
        AmountDue = 9,
        DueDate = 10,
        ViolationLocation = 11,
        BusNumber = 12,
        SectionCode = 13,
        OfficerID = 14,
        BusinessIndicator1 = 15,
        LastName = 16,
        FirstName = 17,
        MiddleName = 18,
        BusinessIndicator2 = 19,
        LastName2 = 20,
        FirstName2 = 21,
        MiddleName2 = 22,
        BusinessIndicator3 = 23,
        LastName3 = 24,
        FirstName3 = 25,
        MiddleName3 = 26,
        BusinessIndicator4 = 27,
        LastName4 = 28,
        FirstName4 = 29,
        MiddleName4 = 30,
        Address1 = 31,
        Address2 = 32,
        City = 33,
        State = 34,
        ZipCode = 35,
        VehiclePlateNumber = 36,
        VehiclePlateState = 37,
        VehicleYear = 38,
        VehicleMake = 39,
        VehicleModel = 40,
        VehicleColor = 41,
        VehicleVinNumber = 42,
        PinNumber = 43,
        AppearanceDate = 44,
        AppearanceTime = 45
    }

    /// <summary>
    /// Citation source for the ICitationDataDAO contract; each instance reads its settings under
    /// its own DAOPrefix, so one class can serve several configured feeds.
    /// </summary>
    public class VMDAL : ICitationDataDAO
    {
        #region ICitationDataDAO Members

        /// <summary>
        /// Must be set before GetCitations is called, since every setting key is built from it,
        /// e.g. a prefix "VM" reads "VM_OutBox".
        /// </summary>
        public string DAOPrefix { get; set; }

        public List<CitationEntity> GetCitations()
        {
            return GetCitationData();
        }

        public string ValidateCitationData(string xmlCitation, byte[] pdfCitation, byte[] pdfAdditionalInfo, string securityKey, string courtCodes)
        {
            return new System.NotImplementedException().ToString();
        }

        #endregion

        /// <summary>
        /// When both UNC and FTP are enabled, the FTP result is merged into the UNC result, so
        /// records from both sources reach the citation list.
        /// </summary>
        private List<CitationEntity> GetCitationData()
        {
            var data = new Dictionary<string, string>();
            var strUseUNC = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseUNCToGetData");
            bool useUNC = false;
            // A missing or unparsable flag leaves useUNC false, so the UNC source is off unless
            // the setting parses as true.
            bool.TryParse(strUseUNC, out useUNC);
            if (useUNC)
            {
                data = GetDataFromUNC();
            }

            var strUseFTP = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseFTPToGetData");
            bool useFTP = false;
            bool.TryParse(strUseFTP, out useFTP);
            // ftp stays null unless FTP is enabled; GetDataFromFTP hands back the connected client
            // so conversion can receive it.
            FTPclient ftp = null;
            if (useFTP)
            {
                // Keys are full source paths, so an FTP entry replaces a UNC entry only when the
                // two paths match exactly.
                foreach (var kv in GetDataFromFTP(out ftp))
                    data[kv.Key] = kv.Value;
            }

            return GetCitationsFromData(data, useFTP, ftp);
        }

        private void WriteDataToOutBox(string data, string filePrefix, byte[] bytes = null)
        {
            // Nothing is written when there is neither text nor bytes.
            if (string.IsNullOrWhiteSpace(data) && bytes == null)
                return;

            var outBox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            if (outBox != string.Empty)
            {
                // Ensures a trailing backslash so filePrefix is appended as a file name, e.g.
                // "D:\out" becomes "D:\out\".
                if (outBox.Substring(outBox.Length - 1, 1) != @"\")
                    outBox += @"\";
                var filePath = outBox + filePrefix;
                // With KeepOriginalFileName set to "true" (trimmed, any case) the source name is
                // kept; only a path ending in "fcit" with no dot anywhere in it is renamed, with
                // every "fcit" replaced by ".cit", e.g. "D:\out\A12fcit" becomes "D:\out\A12.cit".
                if (CitationServiceSettingSingleton.GetInstance().GetServiceSetting("KeepOriginalFileName").Trim().ToLower() == "true")
                {
                    if (filePath.EndsWith("fcit") && !filePath.Contains("."))
                    {
                        filePath = filePath.Replace("fcit", ".cit");
                    }
                }
                else
                {
                    // Otherwise the copy gets a unique name: the source name, "_data_", a
                    // timestamp down to milliseconds and ".txt", e.g.
                    // "x.pdf_data_<timestamp>.txt".
                    filePath = filePath + "_data_" + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt";
                }

                // Bytes take priority over text when both are supplied.
                if (bytes != null)
                {
                    File.WriteAllBytes(filePath, bytes);
                }
                else if (!string.IsNullOrWhiteSpace(data))
                {
                    using (StreamWriter sw = new StreamWriter(filePath))
                    {
                        sw.WriteLine(data);
                    }
                }
            }
        }

        /// <summary>
        /// Splits a listing into image and text files, copies each to the outbox and deletes the
        /// source; only text contents are returned, keyed by mainPath combined with the name.
        /// mainPath must already end in a separator, and when useFTP is true ftp must be a
        /// connected client, as it then serves every read and delete.
        /// </summary>
        private Dictionary<string, string> GetData(IEnumerable<string> paths, string mainPath, bool useFTP = false, FTPclient ftp = null)
        {
            var data = new Dictionary<string, string>();

            var destination = string.Empty;
            // SVG files are dropped by a case-sensitive suffix test, so they stay at the source.
            paths = paths.Where(x => !x.EndsWith(".svg")).ToList();
            // PDF and TIF are matched ignoring case; every other remaining name is treated as
            // text.
            var imagePaths = paths.Where(x => x.EndsWith(".pdf", StringComparison.CurrentCultureIgnoreCase) || x.EndsWith(".tif", StringComparison.CurrentCultureIgnoreCase)).ToList();
            var rawTextPaths = paths.Where(x => !imagePaths.Contains(x)).ToList();

            string thisFullPath;
            foreach (var p in imagePaths)
            {
                thisFullPath = Path.Combine(mainPath, p);
                destination = string.Empty;
                byte[] additionalInfo = null;
                // Unlike text files, an exception from reading or archiving an image is not caught
                // here, so it leaves GetData and leaves that image and all later files in place.
                try
                {
                    if (useFTP)
                    {
                        using (var ms = ftp.DownloadToMemoryStream(thisFullPath))
                        {
                            additionalInfo = ms.ToArray();
                        }
                    }
                    else
                    {
                        additionalInfo = File.ReadAllBytes(thisFullPath);
                    }
                    // destination is empty here, so WriteDataToOutBox stores the raw bytes.
                    if (additionalInfo != null)
                    {
                        WriteDataToOutBox(destination, p, additionalInfo);
                    }
                }
                finally
                {
                    if (additionalInfo != null)
                    {
                        // Resizing to zero drops this local's reference to the file bytes before
                        // the next file is read.
                        Array.Resize(ref additionalInfo, 0);
                    }
                }
                // Deletion runs only after the copy succeeded; a failed delete is ignored, so the
                // file may be picked up again on the next run.
                try
                {
                    if (useFTP)
                    {
                        ftp.FtpDelete(thisFullPath);
                    }
                    else
                    {
                        File.Delete(thisFullPath);
                    }
                }
                catch { }
            }

            foreach (var p in rawTextPaths)
            {
                thisFullPath = Path.Combine(mainPath, p);
                destination = string.Empty;

                // An FTP download or file read that fails skips only that file, which stays at the
                // source for the next run; the rest of the batch continues.
                try
                {
                    destination = useFTP ? ftp.DownloadToMemory(thisFullPath) : File.ReadAllText(thisFullPath);
                }
                catch
                {
                    continue;
                }

                // Add throws on a duplicate key; names from one listing are distinct, so each
                // combined path appears once.
                data.Add(thisFullPath, destination);

                // The text is archived before the source is deleted, so a delete that fails still
                // leaves an outbox copy.
                WriteDataToOutBox(destination, p);

                try
                {
                    if (useFTP)
                    {
                        ftp.FtpDelete(thisFullPath);
                    }
                    else
                    {
                        File.Delete(thisFullPath);
                    }
                }
                catch { }
            }

            return data;
        }

        /// <summary>
        /// Reads the folder named by "_uncFile"; only files directly in that folder are listed, not
        /// subfolders.
        /// </summary>
        private Dictionary<string, string> GetDataFromUNC()
        {
            var destination = string.Empty;
            var data = new Dictionary<string, string>();
            var unc_username = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
            var unc_domain = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
            var unc_password = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");
            var unc_sourcePath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
            var strUNCUseSecurity = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");
            bool useUNCSecurity = false;
            bool.TryParse(strUNCUseSecurity, out useUNCSecurity);

            // Adds the trailing backslash that GetData relies on when combining names.
            if (unc_sourcePath.Substring(unc_sourcePath.Length - 1, 1) != @"\")
                unc_sourcePath += @"\";

            if (useUNCSecurity)
            {
                // The impersonation scope wraps GetData as well as the listing, so reads and
                // deletes also run under the configured account.
                using (new Impersonator(unc_username, unc_domain, unc_password))
                {
                    DirectoryInfo di = new DirectoryInfo(unc_sourcePath);
                    FileInfo[] files = di.GetFiles();

                    data = GetData(files.Select(x => x.Name), unc_sourcePath);
                }
            }
            else
            {
                DirectoryInfo di = new DirectoryInfo(unc_sourcePath);
                FileInfo[] files = di.GetFiles();

                data = GetData(files.Select(x => x.Name), unc_sourcePath);
            }
            return data;
        }

        /// <summary>
        /// Connects with the configured URL and credentials, lists "_ftpFilePath" and returns the
        /// contents of its text files; the client leaves through ftp so the caller can pass it on.
        /// </summary>
        private Dictionary<string, string> GetDataFromFTP(out FTPclient ftp)
        {
            var destination = string.Empty;
            var data = new Dictionary<string, string>();
            var ftpUrl = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpURL");
            var ftpUserName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUserName");
            var ftpPassword = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPassword");
            var ftpPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFilePath");

            bool ftpUsePassive = true;
            // Passive mode is used unless "_ftpUsePassive" parses as false.
            var ftpUsePassiveOk = bool.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUsePassive"), out ftpUsePassive);

            ftp = new FTPclient(ftpUrl, ftpUserName, ftpPassword);
            ftp.UsePassive = ftpUsePassiveOk ? ftpUsePassive : true;

            // A trailing slash is added so listed names combine into full FTP paths.
            if (ftpPath.Substring(ftpPath.Length - 1, 1) != @"/")
                ftpPath += @"/";

            var fileList = ftp.ListDirectory(ftpPath);
            data = GetData(fileList, ftpPath, true, ftp);
            return data;
        }

        /// <summary>
        /// Turns each CRLF-separated line of each file into one citation; lines that
        /// GetVMFromString rejects, such as a blank final line, are skipped.
        /// </summary>
        private List<CitationEntity> GetCitationsFromData(Dictionary<string, string> data, bool useFTP, FTPclient ftp)
        {
            bool getSignatures = false;
            // getSignatures is false unless the setting parses as true.
            if (!bool.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_getSignatures"), out getSignatures))
            {
                getSignatures = false;
            }

            var citations = new List<CitationEntity>();
            CitationEntity citation = null;
            VMEntity vmEntity = null;
            foreach (var item in data)
            {
                // Only the exact "\r\n" sequence separates records, so a file using bare line
                // feeds is treated as a single record.
                foreach (var record in item.Value.Split(new[] { "\r\n" }, StringSplitOptions.None))
                {
                    vmEntity = GetVMFromString(item.Key, record, getSignatures, useFTP, ftp);
                    if (vmEntity != null)
                    {
                        // The original line is kept as RawImportData.
                        citation = ConvertFromVM(vmEntity, record);
                        citations.Add(citation);
                    }
                }
            }

            return citations;
        }

        /// <summary>
        /// Maps a parsed record onto a CitationEntity, filling agency, jurisdiction and court type
        /// from settings and linking the newest matching PDF from the outbox.
        /// </summary>
        private CitationEntity ConvertFromVM(VMEntity vm, string rawData)
        {
            CitationEntity citation = new CitationEntity();

            citation.RawImportData = rawData;
            citation.UpdateType = "A";
            citation.CitationNumber = vm.CitationID;
            citation.CaseNumber = vm.CaseNumber;

            DateTime date = DateTime.MinValue;
            // Dates arrive as YYYYMMDD and are rearranged to MM/DD/YYYY before parsing with the
            // current culture; any other length leaves CitationDate unset, and a failed parse
            // stores DateTime.MinValue.
            if (vm.IssueDate.Length == 8)
            {
                DateTime.TryParse(vm.IssueDate.Substring(4, 2) + "/" + vm.IssueDate.Substring(6, 2) + "/" + vm.IssueDate.Substring(0, 4), out date);
                citation.CitationDate = date;
            }

            if (vm.ViolationDate.Length == 8)
            {
                // The violation time is appended after a space so the time of day is parsed along
                // with the date.
                DateTime.TryParse(vm.ViolationDate.Substring(4, 2) + "/" + vm.ViolationDate.Substring(6, 2) + "/" + vm.ViolationDate.Substring(0, 4) + " " + vm.ViolationTime, out date);
                citation.ViolationDate = date;
            }

            var defaultAgency = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_defaultagency") ?? "").Trim();
            var useAgency = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_useagency") ?? "").Trim();
            // A non-empty "_useagency" overrides the agency; "_defaultagency" applies only while
            // Agency is still the empty string.
            if (useAgency != string.Empty)
            {
                citation.Agency = useAgency;
            }

            if (citation.Agency == string.Empty)
            {
                citation.Agency = defaultAgency;
            }

            var defaultJurisdiction = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_defaultjurisdiction") ?? "").Trim();
            var useJurisdiction = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_usejurisdiction") ?? "").Trim();
            // Jurisdiction follows the same override-then-default rule as agency.
            if (useJurisdiction != string.Empty)
            {
                citation.JurisdictionNumber = useJurisdiction;
            }

            if (citation.JurisdictionNumber == string.Empty)
            {
                citation.JurisdictionNumber = defaultJurisdiction;
            }

            citation.OfficerBadgeNumber = vm.OfficerID;

            var defaultCourtID = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_courttypeid") ?? "").Trim();
            int courtTypeID = 0;
            Int32.TryParse(defaultCourtID, out courtTypeID);
            // The court type ID is set only when the setting parses to a positive integer.
            if (courtTypeID > 0)
            {
                citation.SecretDefaultCourtTypeID = courtTypeID;
            }

            citation.FirstName = vm.FirstName;
            citation.MiddleName = vm.MiddleName;
            citation.LastName = vm.LastName;
            // The two address lines are joined with a space and trimmed, so an empty second line
            // leaves no trailing space.
            citation.Address1 = (vm.Address1 + " " + vm.Address2).Trim();
            citation.State = vm.State;
            citation.City = vm.City;
            citation.Zip = vm.ZipCode;

            citation.VehicleYear = vm.VehicleYear;
            citation.VehicleMake = vm.VehicleMake;
            citation.VehicleModel = vm.VehicleModel;
            citation.VehicleColor = vm.VehicleColor;
            citation.VehicleTagNumber = vm.VehiclePlateNumber;
            citation.VehicleState = vm.VehiclePlateState;

            citation.ViolationLocation = vm.ViolationLocation;
            citation.StatuteNumber = vm.SectionCode;

            date = DateTime.MinValue;
            if (vm.AppearanceDate.Length == 8)
            {
                DateTime.TryParse(vm.AppearanceDate.Substring(4, 2) + "/" + vm.AppearanceDate.Substring(6, 2) + "/" + vm.AppearanceDate.Substring(0, 4) + " " + vm.AppearanceTime, out date);
                citation.CourtDate = date;
            }

            // The case fields are cleared and CreatePendingCase is set, so the CaseNumber copied
            // above is replaced by the empty string.
            citation.CaseID = 0;
            citation.CaseNumber = string.Empty;
            citation.CreatePendingCase = true;

            decimal amount = 0;
            // A non-numeric amount parses as 0; a numeric one is divided by 100, so "12550"
            // becomes 125.50.
            decimal.TryParse(vm.AmountDue, out amount);
            citation.FineAmount = amount / 100; //the amount maybe in pennies

            // When the location has a space after its first character, the text before the first
            // space becomes the latitude and the rest the longitude, e.g. "40.71 -74.00" gives
            // "40.71" and "-74.00"; otherwise neither is set.
            if (vm.ViolationLocation.IndexOf(" ") > 0)
            {
                citation.GPSLatitude = vm.ViolationLocation.Substring(0, vm.ViolationLocation.IndexOf(" "));
                citation.GPSLongitude = vm.ViolationLocation.Substring(vm.ViolationLocation.IndexOf(" ") + 1);
            }

            citation.ParkingMeterNumber = vm.BusNumber;

            citation.RoadCd = vm.PinNumber;
            citation.ArrestDeliveredTo = vm.VehicleVinNumber;

            // Matches outbox files named with the citation number followed by anything and ending
            // in .PDF; this relies on GetData having copied the images there already, and the most
            // recently created match wins.
            var pics = new DirectoryInfo(CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox"))
                            .GetFiles(citation.CitationNumber + "*.PDF")
                            .OrderByDescending(f => f.CreationTime)
                            .ToArray();

            if (pics.Count() > 0)
            {
                citation.CitationOtherImageFileName = pics[0].FullName;
            }

            return citation;
        }

        /// <summary>
        /// Prepends a pipe so split index n matches VMFields value n and index 0 is empty. A record
        /// needs at least 31 fields (30 pipes) or null is returned; extra fields are ignored, and
        /// properties outside the VMFields layout keep the constructor's empty strings.
        /// </summary>
        private VMEntity GetVMFromString(string path, string record, bool getSignatures = false, bool useFTP = false, FTPclient ftp = null)
        {
            VMEntity entry = new VMEntity();

            record = "|" + record;
            string[] citationData = record.Split(new[] { "|" }, StringSplitOptions.None);

            // Length must exceed 31, the AppearanceTime index: "A|B" becomes "|A|B", splits into 3
            // parts and is rejected.
            if (citationData.Length > (int)VMFields.AppearanceTime)
            {
                entry.RecordType = citationData[(int)VMFields.RecordType] ?? "";
                entry.CitationID = citationData[(int)VMFields.CitationID] ?? "";
                entry.CitationVersion = citationData[(int)VMFields.CitationVersion] ?? "";
                entry.ViolationType = citationData[(int)VMFields.ViolationType] ?? "";
                entry.ViolationDate = citationData[(int)VMFields.ViolationDate] ?? "";
                entry.ViolationTime = citationData[(int)VMFields.ViolationTime] ?? "";
                entry.IssueDate = citationData[(int)VMFields.IssueDate] ?? "";
                entry.AmountDue = citationData[(int)VMFields.AmountDue] ?? "";
                entry.DueDate = citationData[(int)VMFields.DueDate] ?? "";
                entry.ViolationLocation = citationData[(int)VMFields.ViolationLocation] ?? "";
                entry.BusNumber = citationData[(int)VMFields.BusNumber] ?? "";
                entry.SectionCode = citationData[(int)VMFields.SectionCode] ?? "";
                entry.OfficerID = citationData[(int)VMFields.OfficerID] ?? "";
                entry.LastName = citationData[(int)VMFields.LastName] ?? "";
                entry.FirstName = citationData[(int)VMFields.FirstName] ?? "";
                entry.MiddleName = citationData[(int)VMFields.MiddleName] ?? "";
                entry.Address1 = citationData[(int)VMFields.Address1] ?? "";
                entry.Address2 = citationData[(int)VMFields.Address2] ?? "";
                entry.City = citationData[(int)VMFields.City] ?? "";
                entry.State = citationData[(int)VMFields.State] ?? "";
                entry.ZipCode = citationData[(int)VMFields.ZipCode] ?? "";
                entry.VehiclePlateNumber = citationData[(int)VMFields.VehiclePlateNumber] ?? "";
                entry.VehiclePlateState = citationData[(int)VMFields.VehiclePlateState] ?? "";
                entry.VehicleYear = citationData[(int)VMFields.VehicleYear] ?? "";
                entry.VehicleMake = citationData[(int)VMFields.VehicleMake] ?? "";
                entry.VehicleModel = citationData[(int)VMFields.VehicleModel] ?? "";
                entry.VehicleColor = citationData[(int)VMFields.VehicleColor] ?? "";
                entry.VehicleVinNumber = citationData[(int)VMFields.VehicleVinNumber] ?? "";
                entry.PinNumber = citationData[(int)VMFields.PinNumber] ?? "";
                entry.AppearanceDate = citationData[(int)VMFields.AppearanceDate] ?? "";
                entry.AppearanceTime = citationData[(int)VMFields.AppearanceTime] ?? "";
            }
            else
            {
                return null;
            }

            return entry;
        }

        /// <summary>
        /// Looks for a signature SVG beside the citation file and converts it to JPEG bytes;
        /// returns null when none exists or conversion fails.
        /// </summary>
        byte[] GetSignature(string path, string citationNumber, string suffix, bool dashFormatMatch, string outBox, bool useFTP, FTPclient ftp)
        {
            var citationFilePath = Path.GetDirectoryName(path);
            byte[] picture = null;

            var signaturePath = citationNumber;
            // With dashFormatMatch the dashed name is preferred when that file exists: the first
            // four characters, a dash, then the next three, so "ABCD1234" with suffix ".svg" is
            // looked up as "ABCD-123.svg"; otherwise the plain citation number is used.
            if (dashFormatMatch)
                if (File.Exists(Path.Combine(citationFilePath, string.Concat(citationNumber.Take(4).Select(x => x.ToString()).ToArray()) + "-" + string.Concat(citationNumber.Skip(4).Take(3).Select(x => x.ToString()).ToArray()) + suffix)))
                    signaturePath = string.Concat(citationNumber.Take(4).Select(x => x.ToString()).ToArray()) + "-" + string.Concat(citationNumber.Skip(4).Take(3).Select(x => x.ToString()).ToArray());

            var sig = Path.Combine(citationFilePath, signaturePath + suffix);
            if (File.Exists(sig))
            {
                // Conversion errors are swallowed so a bad signature yields null instead of
                // failing the caller.
                try
                {
                    picture = SvgToJpegBytes(sig, outBox, useFTP, ftp);
                }
                catch (Exception)
                {
                }
            }
            return picture;
        }

        /// <summary>
        /// Renders an SVG to a bitmap and returns it as JPEG bytes, then, when outBoxPath names an
        /// existing directory, moves the source SVG there; any failure is rethrown as an
        /// ApplicationException naming the path.
        /// </summary>
        byte[] SvgToJpegBytes(string path, string outBoxPath = "", bool useFTP = false, FTPclient ftp = null)
        {
            byte[] b = null;
            try
            {
                using (Bitmap bitmap = SvgDocument.Open(path).Draw())
                {
                    using (var bitmap2 = new Bitmap(bitmap.Width, bitmap.Height))
                    {
                        using (var g = System.Drawing.Graphics.FromImage(bitmap2))
                        {
                            // The white fill comes first because JPEG has no transparency, so
                            // transparent parts of the rendering end up white.
                            g.Clear(Color.White);
                            g.DrawImage(bitmap, 0, 0);

                            using (var ms = new MemoryStream())
                            {
                                bitmap2.Save(ms, ImageFormat.Jpeg);
                                b = ms.ToArray();
                            }
                        }
                    }
                }

                if (outBoxPath != null && !string.IsNullOrEmpty(outBoxPath.Trim()) && Directory.Exists(outBoxPath))
                {
                    // The archived copy keeps the SVG name with a space and a millisecond
                    // timestamp before the extension, e.g. "sig.svg" becomes "sig
                    // <timestamp>.svg".
                    var f = Path.Combine(outBoxPath, Path.GetFileNameWithoutExtension(path) + " " + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + Path.GetExtension(path));
                    if (!useFTP)
                    {
                        // The copy overwrites any existing file of that name, and the source is
                        // deleted only after the copy succeeds.
                        File.Copy(path, f, true);
                        File.Delete(path);
                    }
                    else if (ftp != null)
                    {
                        ftp.FtpDelete(path);
                        ftp.Download(path, f, true);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new ApplicationException(string.Format("Error convert svg '{0}' to jpg -- " + ex.ToString(), path));
            }

            return b;
        }

    }
}
