/*
 * Collects citation export files from a network share, an FTP folder or both, and turns every
 * accepted pipe-delimited line into a CitationEntity. Whether each source is read is decided by
 * settings whose keys all begin with DAOPrefix, so DAOPrefix has to be set before GetCitations is
 * called. GetCitations calls GetCitationData. That method asks GetDataFromUNC and GetDataFromFTP
 * for file contents, and both hand the file names to GetData. GetData copies each file to the
 * outbox, deletes the source and returns the text files keyed by full path. GetCitationsFromData
 * then parses each line with GetJALVEVIAFromString and maps it with ConvertFromJALVEVIA. Where
 * enabled, matching .svg signature files beside each data file are turned into JPEG bytes.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Data.SqlClient;
using System.Linq;
using RalvaTor;
using CitationDataReader;
using System.Runtime.Remoting.Messaging;
using System.Drawing;

using Svg;


namespace EVRELOR
{
    /// <summary>
    /// Reads citation data from the configured sources. The only entry point that does real work is
    /// GetCitations; ValidateCitationData does nothing for this source.
    /// </summary>
    public class JALVEVIA6DAL : ICitationDataDAO
    {
        /// <summary>
        /// Prefix joined to every per-source setting key in this class. For example, a prefix of
        /// "ABC" makes the outbox setting "ABC_OutBox". GetServiceSetting is called with these
        /// keys, so the prefix must be set before any read.
        /// </summary>
        public string DAOPrefix { get; set; }

        /// <summary>
        /// Each call rereads both sources. Because files are deleted after they are read, a second
        /// call only returns lines from files that arrived since the first call.
        /// </summary>
        public List<CitationEntity> GetCitations()
        {
            return GetCitationData();
        }

        /// <summary>
        /// validate PDF through server (this function never use for this DAO)
        /// </summary>
        /// <param name="xmlCitation">string xml for citation (all citation form parameters)</param>
        /// <param name="pdfCitation">Bytes for citation pdf</param>
        /// <param name="pdfAdditionalInfo">Bytes for citation pdf additional</param>
        /// <param name="securityKey">security Key from C#</param>
        /// <returns>Return message help debuger</returns>
        public string ValidateCitationData(String xmlCitation, byte[] pdfCitation, byte[] pdfAdditionalInfo, string securityKey,string courtCodes)
        {
            // Builds a NotImplementedException and returns its text instead of throwing it, so a
            // caller gets a string back rather than an exception.
            return new NotImplementedException().ToString();
        }

        /// <summary>
        /// If both UNC and FTP are enabled, both are read and their records are returned together.
        /// </summary>
        private List<CitationEntity> GetCitationData()
        {
            // Starts empty, so when UNC reading is off, the first GetCitationsFromData call below
            // gets no files and returns an empty list.
            Dictionary<string, string> data = new Dictionary<string, string>();

            string useUNCToGetData = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseUNCToGetData");
            bool blUseUNCToGetData = false;
            // If the setting is missing or is not "true" or "false", TryParse fails and leaves
            // false, which turns the share off.
            bool.TryParse(useUNCToGetData, out blUseUNCToGetData);
            if (blUseUNCToGetData)
            {
                data = GetDataFromUNC();
            }

            string useFTPToGetData = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseFTPToGetData");
            bool blUseFTPToGetData = false;
            bool.TryParse(useFTPToGetData, out blUseFTPToGetData);

            // Stays null for share records, which are read from local paths and never use an FTP
            // client.
            FTPclient ftp = null;
            //call common method to convert Dictionary to List<CitationEntity>
            List<CitationEntity> result = GetCitationsFromData(data, false, ftp);
            if (blUseFTPToGetData)
            {
                // C# evaluates arguments from left to right, so GetDataFromFTP fills ftp through
                // its out parameter before that same variable is passed as the third argument. The
                // client is then reused to read signatures. FTP records follow any share records
                // in the result.
                result.AddRange(GetCitationsFromData(GetDataFromFTP(out ftp), true, ftp));
            }

            return result;
        }

        /// <summary>
        /// Archives one source file in the outbox folder. It writes raw bytes when bytes is given
        /// and otherwise writes the text. It does nothing when both are absent, or when the outbox
        /// setting is empty.
        /// </summary>
        private void WriteDataToOutBox(string data, string filePrefix, byte[] bytes = null)
        {
            if (string.IsNullOrWhiteSpace(data) && bytes == null)
            {
                return;
            }
            string outBox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            // An empty outbox setting turns archiving off, but the source files are still deleted
            // later by GetData.
            if (outBox != String.Empty)
            {
                // Adds a trailing backslash so that the file name can be joined by plain
                // concatenation. For example, "D:\out" becomes "D:\out\".
                if (outBox.Substring(outBox.Length - 1, 1) != "\\")
                {
                    outBox += "\\";
                }
                string filePath = outBox + filePrefix;


                // This key has no DAOPrefix, so the choice applies to every source that reads it.
                if (CitationServiceSettingSingleton.GetInstance().GetServiceSetting("KeepOriginalFileName").Trim().ToLower() == "true")
                {
                    // The test runs on the whole path, outbox folder included. A name such as
                    // "abcfcit", in an outbox path with no dot, becomes "abc.cit". Replace changes
                    // every "fcit" in the path, not only the last one.
                    if (filePath.EndsWith("fcit") && !filePath.Contains("."))
                    {
                        filePath = filePath.Replace("fcit", ".cit");
                    }
                }
                else
                {
                    // Without KeepOriginalFileName, each copy gets a unique name of the form
                    // name_data_yyyy-MM-dd HH-mm-ss-fff.txt. Repeated runs therefore never
                    // overwrite earlier copies, even for image files.
                    filePath += "_data_" + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt";
                }


                // Bytes take precedence. Image files pass an empty string as data, so this branch
                // is the one they use.
                if (bytes != null)
                {
                    File.WriteAllBytes(filePath, bytes);
                }
                else if (!string.IsNullOrWhiteSpace(data))
                {
                    // StreamWriter replaces any file already at the path. WriteLine adds a line
                    // break after the text.
                    using (StreamWriter sw = new StreamWriter(filePath))
                    {
                        sw.WriteLine(data);
                    }
                }
            }
        }

        /// <summary>
        /// Splits the listed names into images (.pdf, .tif) and text files. Images are archived and
        /// deleted but not returned. Text files are read, archived, deleted and returned in a
        /// dictionary keyed by the full source path. When useFTP is true, ftp must be a connected
        /// client.
        /// </summary>
        private Dictionary<string, string> GetData(IEnumerable<string> paths, string mainPath, bool useFTP = false, FTPclient ftp = null)
        {
            Dictionary<string, string> data = new Dictionary<string, string>();
            string fileData = string.Empty;
            // .svg files are removed from the listing so they are neither archived nor deleted
            // here. They stay in place for GetSignature, which finds them by citation number.
            paths = paths.Where(x => !x.EndsWith(".svg")).ToList();

            // The extension test ignores case, so "SCAN.PDF" counts as an image.
            var imagePaths = paths.Where(x => x.EndsWith(".pdf", StringComparison.CurrentCultureIgnoreCase) || x.EndsWith(".tif", StringComparison.CurrentCultureIgnoreCase)).ToList();
            string filePath;
            foreach (string path in imagePaths)
            {
                filePath = Path.Combine(mainPath, path);
                fileData = string.Empty;
                byte[] bytes = null;
                // Only finally follows this try. A read or archive error for an image is not
                // caught here, so it leaves GetData, and the files after it are not processed.
                try
                {
                    if (useFTP)
                    {
                        using (MemoryStream stream = ftp.DownloadToMemoryStream(filePath))
                        {
                            bytes = stream.ToArray();
                        }
                    }
                    else
                    {
                        bytes = File.ReadAllBytes(filePath);
                    }

                    if (bytes != null)
                    {
                        // fileData is always empty at this point, so WriteDataToOutBox takes its
                        // bytes branch.
                        WriteDataToOutBox(fileData, path, bytes);
                    }
                }
                finally
                {
                    if (bytes != null)
                    {
                        // Points the local variable at a new zero-length array once the file has
                        // been archived.
                        Array.Resize(ref bytes, 0);
                    }
                }
                // Runs after the copy. Delete errors are ignored, so a file that cannot be removed
                // stays at the source and is listed again on the next run.
                try
                {
                    if (useFTP)
                    {
                        ftp.FtpDelete(filePath);
                    }
                    else
                    {
                        File.Delete(filePath);
                    }
                }
                catch
                {
                }
            }

            // Every remaining name that is not a .pdf, .tif or .svg is treated as text, whatever
            // its extension.
            var textPaths = paths.Where(x => !imagePaths.Contains(x)).ToList();
            foreach (string path in textPaths)
            {
                filePath = Path.Combine(mainPath, path);
                fileData = string.Empty;
                // A file that cannot be read is skipped. It is not added, archived or deleted, so
                // it is tried again on the next run.
                try { fileData = useFTP ? ftp.DownloadToMemory(filePath) : File.ReadAllText(filePath); } catch { continue; }
                // The key is the combined full path, and GetSignature later takes its folder from
                // it. Dictionary.Add throws if the same path shows up twice.
                data.Add(filePath, fileData);
                // The file is archived under its listed name before the source is deleted. If
                // archiving throws, the exception leaves GetData and the source is kept.
                WriteDataToOutBox(fileData, path);

                // As with images, a failed delete is ignored. The text has already been added to
                // the result.
                try
                {
                    if (useFTP)
                    {
                        ftp.FtpDelete(filePath);
                    }
                    else
                    {
                        File.Delete(filePath);
                    }
                }
                catch
                {
                }
            }
            return data;
        }

        /// <summary>
        /// Get data from UNC location
        /// </summary>
        /// <returns></returns>
        private Dictionary<string, string> GetDataFromUNC()
        {
            // Reads the top-level files of the configured share folder, optionally under other
            // Windows credentials, and returns what GetData returns for them.
            Dictionary<string, string> data = new Dictionary<string, string>();


            string uncUserName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
            string uncDomain = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
            string uncPassword = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");
            string uncFolder = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
            string uncUseSecurity = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");

            bool uncUseSecurityValue = false;
            // Impersonation is used only when this setting parses as true. A missing or invalid
            // value means the current process identity is used.
            bool.TryParse(uncUseSecurity, out uncUseSecurityValue);


            // Takes the last character of the setting, so the folder setting must not be empty. A
            // backslash is added when it is missing, for use in the Path.Combine calls that
            // follow.
            if (uncFolder.Substring(uncFolder.Length - 1, 1) != "\\")
            {
                uncFolder += "\\";
            }

            if (uncUseSecurityValue)
            {
                // The listing, and all the reads, outbox copies and deletes in GetData, happen
                // inside this using block. They therefore run under the impersonated account until
                // it is disposed.
                using (Impersonator imp = new Impersonator(uncUserName, uncDomain, uncPassword))
                {
                    DirectoryInfo c = new DirectoryInfo(uncFolder);
                    FileInfo[] fiArray = c.GetFiles();
                    // Only file names are passed. GetData joins each one back onto uncFolder, and
                    // GetFiles does not go into subfolders.
                    data = GetData(fiArray.Select(x => x.Name), uncFolder);
                }
            }
            else
            {
                DirectoryInfo c = new DirectoryInfo(uncFolder);
                FileInfo[] fiArray = c.GetFiles();
                data = GetData(fiArray.Select(x => x.Name), uncFolder);
            }
            return data;
        }

        /// <summary>
        /// Get data from FTP location
        /// </summary>
        /// <returns></returns>
        private Dictionary<string, string> GetDataFromFTP(out FTPclient ftp)
        {
            // Builds an FTP client from the prefixed settings, lists the configured remote folder
            // and processes it through GetData. The client is handed back through ftp for the
            // later signature and delete calls.
            Dictionary<string, string> data = new Dictionary<string, string>();

            string url = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpURL");
            string ftpUserName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUserName");
            string ftpPassword = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPassword");
            string ftpFilePath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFilePath");


            bool usePassiveOutput = true;
            // passiveSettingParsed records whether the setting could be parsed, so that a missing
            // value can be told apart from an explicit "false".
            bool passiveSettingParsed = bool.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUsePassive"), out usePassiveOutput);

            ftp = new FTPclient(url, ftpUserName, ftpPassword);
            // Passive mode is the default. Only a setting that parses as "false" switches to
            // active mode.
            ftp.UsePassive = passiveSettingParsed ? usePassiveOutput : true;


            // Adds a trailing "/" so that the remote folder ends with a separator. Like the share
            // folder, this setting must not be empty.
            if (ftpFilePath.Substring(ftpFilePath.Length - 1, 1) != "/")
            {
                ftpFilePath += "/";
            }

            // The names from ListDirectory are joined onto ftpFilePath inside GetData, and
            // downloads and deletes there go through the same client.
            data = GetData(ftp.ListDirectory(ftpFilePath), ftpFilePath, true, ftp);

            return data;
        }



        /// <summary>
        /// Turns each line of each file into a CitationEntity. Lines that GetJALVEVIAFromString rejects
        /// are skipped without error.
        /// </summary>
        private List<CitationEntity> GetCitationsFromData(Dictionary<string, string> data, bool useFTP, FTPclient ftp)
        {
            bool getSignatures = false;
            // A missing or invalid setting leaves signatures off.
            if (!bool.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_getSignatures"), out getSignatures))
            {
                getSignatures = false;
            }

            List<CitationEntity> result = new List<CitationEntity>();
            CitationEntity cit = null;
            JALVEVIA6Entity jalvevia = null;

            foreach (var file in data)
            {
                // Splits on "\n" only. With Windows line endings, each line keeps its trailing
                // "\r", which ends up in the last field. A blank trailing line has too few fields,
                // so the parser rejects it.
                foreach (string line in file.Value.Split(new string[] { "\n" }, StringSplitOptions.None))
                {
                    jalvevia = GetJALVEVIAFromString(file.Key, line, getSignatures, useFTP, ftp);
                    if (jalvevia != null)
                    {
                        // The unparsed line is stored on the entity together with the mapped
                        // fields.
                        cit = ConvertFromJALVEVIA(jalvevia, line);
                        result.Add(cit);
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// Copies the parsed fields into a CitationEntity. Along the way it parses dates and
        /// numbers, turns "y" flags into booleans, applies setting overrides for agency,
        /// jurisdiction and court type, and sets fields this format does not carry to empty or
        /// fixed values.
        /// </summary>
        private CitationEntity ConvertFromJALVEVIA(JALVEVIA6Entity jalvevia, string rawData)
        {
            CitationEntity cit = new CitationEntity();
            cit.RawImportData = rawData;

            cit.UpdateType = jalvevia.UpdateType;
            cit.CitationNumber = jalvevia.CitationNumber;
            cit.CheckDigit = jalvevia.CheckDigit;
            cit.ViolationCountyName = jalvevia.CountyNumber;
            cit.ViolationCityName = jalvevia.CityName;
            DateTime dtCD = DateTime.MinValue;
            // If the issue date cannot be parsed, CitationDate becomes DateTime.MinValue rather
            // than causing an error.
            DateTime.TryParse(jalvevia.IssueDate, out dtCD);
            cit.CitationDate = dtCD;


            decimal decInOutValue;
            string offenseTimeDesignator = string.Empty;
            // Builds the AM/PM suffix. A blank value means "AM", a single letter such as "P"
            // becomes "PM", and a longer value is used unchanged.
            if (jalvevia.OffenseTimeampm == null || jalvevia.OffenseTimeampm.Trim() == string.Empty)
            {
                offenseTimeDesignator = "AM";
            }
            else if (jalvevia.OffenseTimeampm.Trim().Length == 1)
            {
                offenseTimeDesignator = jalvevia.OffenseTimeampm + "M";
            }
            else
            {
                offenseTimeDesignator = jalvevia.OffenseTimeampm;
            }
            dtCD = DateTime.MinValue;
            // Date, time and suffix are joined with spaces and parsed as one value. For example,
            // time "2:30" with designator "P" gives text ending in "2:30 PM". Text that cannot be
            // parsed leaves ViolationDate at DateTime.MinValue.
            DateTime.TryParse(jalvevia.OffenseDate + " " + jalvevia.OffenseTime + " " + offenseTimeDesignator, out dtCD);
            cit.ViolationDate = dtCD;




            // The agency is chosen in this order: a non-empty _useagency setting first, then the
            // agency name from the file, then _defaultagency when both of those are empty. For
            // example, an empty file value and a default of "X" give "X".
            cit.Agency = (jalvevia.IssueAgencyName ?? "").Trim();
            string defaultAgency = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_defaultagency") ?? "").Trim();
            string useagency = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_useagency") ?? "").Trim();
            if (useagency != string.Empty)
            {
                cit.Agency = useagency;
            }
            if (cit.Agency == string.Empty)
            {
                cit.Agency = defaultAgency;
            }




            // The jurisdiction uses the same order: _usejurisdiction, then the file value, then
            // _defaultjurisdiction.
            cit.JurisdictionNumber = (jalvevia.JurisdictionNumber ?? "").Trim();
            string defaultjurisdictionNumber = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_defaultjurisdiction") ?? "").Trim();
            string usejurisdictionNumber = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_usejurisdiction") ?? "").Trim();
            if (usejurisdictionNumber != string.Empty)
            {
                cit.JurisdictionNumber = usejurisdictionNumber;
            }
            if (cit.JurisdictionNumber == string.Empty)
            {
                cit.JurisdictionNumber = defaultjurisdictionNumber;
            }
            cit.OfficerBadgeNumber = jalvevia.TrooperBadgeNumber;

            cit.Officer2BadgeNumber = jalvevia.Trooper2BadgeNumber;
            cit.Officer2IDNumber = string.Empty;
            cit.Officer2Name = string.Empty;
            cit.Officer3IDNumber = string.Empty;

            // The default court type is set only when the setting parses to a positive integer.
            // Otherwise SecretDefaultCourtTypeID is left as the entity sets it.
            string defaultCourtTypeID = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_courttypeid") ?? "").Trim();
            int courtTypeID = 0;
            int.TryParse(defaultCourtTypeID, out courtTypeID);
            if (courtTypeID > 0)
                cit.SecretDefaultCourtTypeID = courtTypeID;

            cit.Officer3Name = string.Empty;
            cit.OfficerFirstName = jalvevia.TrooperFirstName;
            cit.OfficerMiddleName = jalvevia.TrooperMiddleName;
            cit.OfficerLastName = jalvevia.TrooperLastName;
            cit.Officer2FirstName = jalvevia.Trooper2FirstName;
            cit.Officer2MiddleName = jalvevia.Trooper2MiddleName;
            cit.Officer2LastName = jalvevia.Trooper2LastName;
            cit.OfficerName = string.Empty;
            cit.FirstName = jalvevia.DriverFirstName;
            cit.MiddleName = jalvevia.DriverMiddleName;
            cit.LastName = jalvevia.DriverLastName;
            cit.Suffix = jalvevia.DriverSuffix;
            cit.Address1 = jalvevia.StreetAddress;
            cit.State = jalvevia.StateofDriversAddress;
            cit.City = jalvevia.City;
            cit.Zip = jalvevia.ZipCode;
            cit.Gender = jalvevia.Sex;
            cit.Race = jalvevia.Race;

            dtCD = DateTime.MinValue;
            DateTime.TryParse(jalvevia.BirthDate, out dtCD);
            cit.DOB = dtCD;

            cit.SSN = string.Empty;
            cit.Height = jalvevia.Height;
            cit.Weight = string.Empty;
            cit.EyeColor = string.Empty;
            cit.HairColor = string.Empty;
            cit.InPossOfLicense = false;
            cit.DriversLicenseState = jalvevia.DriverLicenseState;
            cit.DriversLicenseNumber = jalvevia.DriverLicenseNumber;
            cit.DriversLicenseClass = jalvevia.DriverLicenseClass;
            cit.VehicleType = string.Empty;
            // Flag rule used throughout: after trimming, "Y" or "y" means true and anything else
            // means false. Every field trimmed in this method comes from index 137 or lower, and
            // the parser never leaves those null.
            cit.HazardousMaterials = jalvevia.HazardousMaterials.Trim().ToLower() == "y";
            cit.VehicleYear = jalvevia.VehicleYear;
            cit.VehicleMake = jalvevia.VehicleMake;
            cit.VehicleStyle = jalvevia.VehicleStyle;
            cit.VehicleColor = jalvevia.VehicleColor;
            cit.VehicleOwner = string.Empty;
            cit.VehicleAddress = string.Empty;
            cit.VehicleTagNumber = jalvevia.VehicleTagNumber;
            cit.VehicleState = jalvevia.VehicleState;
            cit.VehicleTagExpirationYear = jalvevia.VehicleTagExpirationYear;
            cit.ViolationLocation = jalvevia.ViolationLocation;
            // The statute number is section and subsection joined with no separator. For example,
            // "A" and "B" give "AB".
            cit.StatuteNumber = jalvevia.Section + jalvevia.SubSection;
            cit.StatuteDescription = string.Empty;
            cit.ViolationCode = jalvevia.ViolationCode;
            cit.StateStatuteNum = string.Empty;
            cit.ActualSpeed = jalvevia.ActualSpeed;
            cit.PostedSpeed = jalvevia.PostedSpeed;
            decInOutValue = default(decimal);
            // An alcohol level that cannot be parsed becomes 0. decimal.TryParse uses the current
            // culture's decimal separator.
            decimal.TryParse(jalvevia.AlcoholLevel, out decInOutValue);
            cit.BAC = decInOutValue;
            cit.UCRCode = string.Empty;
            cit.MileNo = string.Empty;
            cit.RoadCd = string.Empty;
            cit.BACRefused = jalvevia.DUIRefuse.Trim().ToLower() == "y";
            cit.CompanionCitation = jalvevia.CompanionCitation.Trim().ToLower() == "y";
            cit.Crash = jalvevia.Crash.Trim().ToLower() == "y";
            cit.CourtHouse = jalvevia.CourtName;
            cit.CourtAddressLine1 = jalvevia.CourtAddress1;
            cit.CourtAddressLine2 = string.Empty;

            dtCD = DateTime.MinValue;
            DateTime.TryParse(jalvevia.CourtDate, out dtCD);
            cit.CourtDate = dtCD;

            cit.Phone = string.Empty;
            cit.CaseID = 0;
            cit.CaseNumber = string.Empty;
            cit.CreatePendingCase = true;
            cit.ParkingMeterNumber = string.Empty;
            cit.PullPartyInfoFromTag = false;
            cit.Comments = string.Empty;

            // The integer fields below follow the same pattern: reset to 0, then TryParse. Text
            // that is blank or not a number gives 0.
            int intInOutValue = 0;
            cit.CommercialVehicle = jalvevia.CommercialVehicleCode.Trim().ToLower() == "y";
            cit.VehicleTrailerTagNumber = jalvevia.VehicleTrailerTagNumber;
            intInOutValue = 0;
            int.TryParse(jalvevia.DistanceFeet, out intInOutValue);
            cit.DistanceFeet = intInOutValue;
            intInOutValue = 0;
            int.TryParse(jalvevia.DistanceMiles, out intInOutValue);
            cit.DistanceMiles = intInOutValue;
            // Each direction flag compares against its own letter rather than "y". For example,
            // DirectionN is true only when that field holds "N" or "n".
            cit.DirectionN = jalvevia.DirectionN.Trim().ToLower() == "n";
            cit.DirectionS = jalvevia.DirectionS.Trim().ToLower() == "s";
            cit.DirectionE = jalvevia.DirectionE.Trim().ToLower() == "e";
            cit.DirectionW = jalvevia.DirectionW.Trim().ToLower() == "w";
            intInOutValue = 0;
            int.TryParse(jalvevia.OfNode, out intInOutValue);
            cit.OfNode = intInOutValue;
            cit.ViolationCarelessDriving = jalvevia.ViolationCareless.Trim().ToLower() == "y";
            cit.ViolationDevice = jalvevia.ViolationDevice.Trim().ToLower() == "y";
            cit.ViolationROW = jalvevia.ViolationRow.Trim().ToLower() == "y";
            cit.ViolationLane = jalvevia.ViolationLane.Trim().ToLower() == "y";
            cit.ViolationPassing = jalvevia.ViolationPassing.Trim().ToLower() == "y";
            cit.ViolationChildRestraint = jalvevia.ViolationChild.Trim().ToLower() == "y";
            cit.ViolationDUI = jalvevia.ViolationDUI.Trim().ToLower() == "y";
            cit.ViolationSeatbelt = jalvevia.ViolationSeatbelt.Trim().ToLower() == "y";
            cit.ViolationEquipment = jalvevia.ViolationEquipment.Trim().ToLower() == "y";
            // True when either the less or the more tag-expiry field is flagged. The two separate
            // flags are copied on the next lines.
            cit.ViolationTagExpired = jalvevia.ViolationTagLess.Trim().ToLower() == "y" || jalvevia.ViolationTagMore.Trim().ToLower() == "y";
            cit.ViolationTagExpiredLess = jalvevia.ViolationTagLess.Trim().ToLower() == "y";
            cit.ViolationTagExpiredMore = jalvevia.ViolationTagMore.Trim().ToLower() == "y";
            cit.ViolationInsurance = jalvevia.ViolationInsurance.Trim().ToLower() == "y";
            cit.ViolationDLExpired = jalvevia.ViolationExpiredDriverLicense.Trim().ToLower() == "y";
            cit.ViolationDLExpiredLess = jalvevia.ViolationExpiredDriverLicense.Trim().ToLower() == "y";
            cit.ViolationDLExpiredMore = jalvevia.ViolationExpDrLicenseMore.Trim().ToLower() == "y";
            cit.ViolationNoDL = jalvevia.ViolationInvalidDriverLicense.Trim().ToLower() == "y";
            cit.ViolationSuspendedDL = jalvevia.ViolationSuspendedLicense.Trim().ToLower() == "y";
            cit.SchoolZone = jalvevia.ViolationSchoolZone.Trim().ToLower() == "y";
            cit.OtherComments = jalvevia.OtherComments;
            cit.PropertyDamage = jalvevia.PropertyDamage.Trim().ToLower() == "y";
            decInOutValue = default(decimal);
            decimal.TryParse(jalvevia.PropertyDamageAmount, out decInOutValue);
            cit.PropertyDamageAmount = decInOutValue;
            cit.Injury = jalvevia.Injury.Trim().ToLower() == "y";
            cit.SeriousInjury = jalvevia.SeriousInjury.Trim().ToLower() == "y";
            cit.FatalInjury = jalvevia.FatalInjury.Trim().ToLower() == "y";
            cit.ConstructionZone = jalvevia.ViolationWorkersPresent.Trim().ToLower() == "y";
            intInOutValue = 0;
            int.TryParse(jalvevia.MethodofArrest, out intInOutValue);
            cit.MethodOfArrest = intInOutValue;
            cit.CriminalCourtAppearanceRequired = jalvevia.CriminalViolCourtAppRequired.Trim().ToLower() == "y";
            cit.InfractionCourtAppearanceRequired = jalvevia.InfractionCourtAppRequired.Trim().ToLower() == "y";
            cit.ArrestDeliveredTo = jalvevia.ArrestDeliveredTo;
            dtCD = DateTime.MinValue;
            DateTime.TryParse(jalvevia.ArrestDeliveredDate, out dtCD);
            cit.ArrestDeliveredDate = dtCD;
            cit.TrooperRank = jalvevia.TrooperRank;
            cit.TrooperID = jalvevia.TrooperID;
            cit.TrooperUnit = jalvevia.TrooperUnit;
            cit.Trooper2Rank = jalvevia.Trooper2Rank;
            cit.Trooper2ID = jalvevia.Trooper2ID;
            cit.Trooper2Unit = jalvevia.Trooper2Unit;
            cit.DUILicenseSurrendered = jalvevia.DUIlicensesurrendered.Trim().ToLower() == "y";
            cit.DUILicenseNotSurrenderedReason = jalvevia.DUIlicenseRSN;
            cit.DUITemporaryPermitEligible = jalvevia.DUIeligible.Trim().ToLower() == "y";
            cit.DUITemporaryPermitNotEligibleReason = jalvevia.DUIeligibleRSN;
            cit.DUIBAROffice = jalvevia.DUIBARoff;
            cit.AggressiveDriver = jalvevia.AggressiveDriverFlag.Trim().ToLower() == "y";
            cit.CriminalIndicator = jalvevia.Criminalindicator.Trim().ToLower() == "y";
            decInOutValue = default(decimal);
            decimal.TryParse(jalvevia.Fineamount, out decInOutValue);
            cit.FineAmount = decInOutValue;
            cit.IssueAgencyType = jalvevia.IssueAgencyType;
            cit.IssueAgencyCode = jalvevia.IssueAgencyCode;
            cit.DayOfWeek = jalvevia.DayofWeek;
            cit.AddressDiffThanDL = jalvevia.AddressdiffthanDriverLicense.Trim().ToLower() == "y";
            cit.Telephone = jalvevia.Telephone;
            intInOutValue = 0;
            int.TryParse(jalvevia.DriverLicenseExpireYear, out intInOutValue);
            cit.DLExpiredYear = intInOutValue;
            cit.Hwy4Lane = jalvevia.Hwy4Lane.Trim().ToLower() == "y";
            cit.HwyInterstate = jalvevia.HwyInterstate.Trim().ToLower() == "y";
            cit.Filler = jalvevia.Filler;
            cit.StateStatuteInd = jalvevia.StateStatuteIndicator.Trim().ToLower() == "y";
            cit.CourtCity = jalvevia.CourtCity;
            cit.CourtState = jalvevia.CourtState;
            cit.CourtZip = jalvevia.CourtZip;
            cit.BAL08OrAbove = jalvevia.BAL08orAbove.Trim().ToLower() == "y";
            cit.Status = jalvevia.Status;
            cit.FormVersion = jalvevia.FormVersion;
            cit.OfficerSignatureFile = jalvevia.OfficerSignatureFile;
            cit.DefendantSignatureFile = jalvevia.DefendantSignatureFile;
            cit.OfficerDeliveryVerification = jalvevia.OfficerDeliveryVerification.Trim().ToLower() == "y";
            cit.Motorcycle = jalvevia.Motorcycle.Trim().ToLower() == "y";
            cit.Passenger16 = jalvevia.Passenger16Vehicle.Trim().ToLower() == "y";
            cit.OfficerReExam = jalvevia.OfficerReExam.Trim().ToLower() == "y";
            cit.DUIPassengerUnder18 = jalvevia.ViolationDUIPassengerUnder18.Trim().ToLower() == "y";
            cit.GPSLatitude = jalvevia.GPSLattitude;
            cit.GPSLongitude = jalvevia.GPSLongitude;
            cit.SpeedMeasuringDevice = jalvevia.SpeedMeasuringDeviceID;
            cit.DLSeized = jalvevia.DLSeized.Trim().ToLower() == "y";
            cit.AddCitDetails = jalvevia.AdditionalComments; //if this is a empty string customer might be using jalvevia version < 7

            return cit;
        }

        /// <summary>
        /// Covert string to JALVEVIA6Entity object
        /// </summary>
        /// <param name="path"></param>
        /// <param name="record"></param>
        /// <param name="getSignatures"></param>
        /// <returns></returns>
        private JALVEVIA6Entity GetJALVEVIAFromString(string path, string record, bool getSignatures = false, bool useFTP = false, FTPclient ftp = null)
        {
            JALVEVIA6Entity JALVEVIA = new JALVEVIA6Entity();
            // Adds a leading "|" so that the first field lands at index 1 and the indexes below
            // match field numbers. For example, "A|B" becomes ["", "A", "B"].
            record = "|" + record;
            //break up the row into pieces...
            String[] jalvevia6 = record.Split(new String[] { "|" }, StringSplitOptions.None);

            // 117 elements means index 0 plus 116 fields. Shorter lines, including blank ones, are
            // rejected.
            if (jalvevia6.Length >= 117)
            {
                if (jalvevia6.Length < 138)
                {
                    // Shorter lines are padded to 138 elements. The new slots are null, and the ??
                    // "" on each assignment turns them into empty strings, so indexes up to 137
                    // are always safe to read.
                    Array.Resize(ref jalvevia6, 138);
                }
                JALVEVIA.UpdateType = jalvevia6[1] ?? "";
                JALVEVIA.CitationNumber = jalvevia6[2] ?? "";
                JALVEVIA.CheckDigit = jalvevia6[3] ?? "";
                JALVEVIA.CountyNumber = jalvevia6[4] ?? "";
                JALVEVIA.JurisdictionNumber = jalvevia6[5] ?? "";
                JALVEVIA.CityName = jalvevia6[6] ?? "";
                JALVEVIA.IssueAgencyType = jalvevia6[7] ?? "";
                JALVEVIA.IssueAgencyCode = jalvevia6[8] ?? "";
                JALVEVIA.IssueAgencyName = jalvevia6[9] ?? "";
                JALVEVIA.DayofWeek = jalvevia6[10] ?? "";
                JALVEVIA.OffenseDate = jalvevia6[11] ?? "";
                JALVEVIA.OffenseTime = jalvevia6[12] ?? "";
                JALVEVIA.OffenseTimeampm = jalvevia6[13] ?? "";
                JALVEVIA.DriverFirstName = jalvevia6[14] ?? "";
                JALVEVIA.DriverMiddleName = jalvevia6[15] ?? "";
                JALVEVIA.DriverLastName = jalvevia6[16] ?? "";
                JALVEVIA.DriverSuffix = jalvevia6[17] ?? "";
                JALVEVIA.StreetAddress = jalvevia6[18] ?? "";
                JALVEVIA.AddressdiffthanDriverLicense = jalvevia6[19] ?? "";
                JALVEVIA.City = jalvevia6[20] ?? "";
                JALVEVIA.StateofDriversAddress = jalvevia6[21] ?? "";
                JALVEVIA.ZipCode = jalvevia6[22] ?? "";
                JALVEVIA.Telephone = jalvevia6[23] ?? "";
                JALVEVIA.BirthDate = jalvevia6[24] ?? "";
                JALVEVIA.Race = jalvevia6[25] ?? "";
                JALVEVIA.Sex = jalvevia6[26] ?? "";
                JALVEVIA.Height = jalvevia6[27] ?? "";
                JALVEVIA.DriverLicenseNumber = jalvevia6[28] ?? "";
                JALVEVIA.DriverLicenseState = jalvevia6[29] ?? "";
                JALVEVIA.DriverLicenseClass = jalvevia6[30] ?? "";
                JALVEVIA.DriverLicenseExpireYear = jalvevia6[31] ?? "";
                JALVEVIA.CommercialVehicleCode = jalvevia6[32] ?? "";
                JALVEVIA.VehicleYear = jalvevia6[33] ?? "";
                JALVEVIA.VehicleMake = jalvevia6[34] ?? "";
                JALVEVIA.VehicleStyle = jalvevia6[35] ?? "";
                JALVEVIA.VehicleColor = jalvevia6[36] ?? "";
                JALVEVIA.HazardousMaterials = jalvevia6[37] ?? "";
                JALVEVIA.VehicleTagNumber = jalvevia6[38] ?? "";
                JALVEVIA.VehicleTrailerTagNumber = jalvevia6[39] ?? "";
                JALVEVIA.VehicleState = jalvevia6[40] ?? "";
                JALVEVIA.VehicleTagExpirationYear = jalvevia6[41] ?? "";
                JALVEVIA.CompanionCitation = jalvevia6[42] ?? "";
                JALVEVIA.ViolationLocation = jalvevia6[43] ?? "";
                JALVEVIA.DistanceFeet = jalvevia6[44] ?? "";
                JALVEVIA.DistanceMiles = jalvevia6[45] ?? "";
                JALVEVIA.DirectionN = jalvevia6[46] ?? "";
                JALVEVIA.DirectionS = jalvevia6[47] ?? "";
                JALVEVIA.DirectionE = jalvevia6[48] ?? "";
                JALVEVIA.DirectionW = jalvevia6[49] ?? "";
                JALVEVIA.OfNode = jalvevia6[50] ?? "";
                JALVEVIA.ActualSpeed = jalvevia6[51] ?? "";
                JALVEVIA.PostedSpeed = jalvevia6[52] ?? "";
                JALVEVIA.Hwy4Lane = jalvevia6[53] ?? "";
                JALVEVIA.HwyInterstate = jalvevia6[54] ?? "";
                JALVEVIA.ViolationCareless = jalvevia6[55] ?? "";
                JALVEVIA.ViolationDevice = jalvevia6[56] ?? "";
                JALVEVIA.ViolationRow = jalvevia6[57] ?? "";
                JALVEVIA.ViolationLane = jalvevia6[58] ?? "";
                JALVEVIA.ViolationPassing = jalvevia6[59] ?? "";
                JALVEVIA.ViolationChild = jalvevia6[60] ?? "";
                JALVEVIA.ViolationDUI = jalvevia6[61] ?? "";
                JALVEVIA.AlcoholLevel = jalvevia6[62] ?? "";
                JALVEVIA.ViolationSeatbelt = jalvevia6[63] ?? "";
                JALVEVIA.ViolationEquipment = jalvevia6[64] ?? "";
                JALVEVIA.ViolationTagLess = jalvevia6[65] ?? "";
                JALVEVIA.ViolationTagMore = jalvevia6[66] ?? "";
                JALVEVIA.ViolationInsurance = jalvevia6[67] ?? "";
                JALVEVIA.ViolationExpiredDriverLicense = jalvevia6[68] ?? "";
                JALVEVIA.ViolationExpDrLicenseMore = jalvevia6[69] ?? "";
                JALVEVIA.ViolationInvalidDriverLicense = jalvevia6[70] ?? "";
                JALVEVIA.ViolationSuspendedLicense = jalvevia6[71] ?? "";
                JALVEVIA.OtherComments = jalvevia6[72] ?? "";
                JALVEVIA.ViolationCode = jalvevia6[73] ?? "";
                JALVEVIA.Filler = jalvevia6[74] ?? "";
                JALVEVIA.StateStatuteIndicator = jalvevia6[75] ?? "";
                JALVEVIA.Section = jalvevia6[76] ?? "";
                JALVEVIA.SubSection = jalvevia6[77] ?? "";
                JALVEVIA.Crash = jalvevia6[78] ?? "";
                JALVEVIA.PropertyDamage = jalvevia6[79] ?? "";
                JALVEVIA.PropertyDamageAmount = jalvevia6[80] ?? "";
                JALVEVIA.Injury = jalvevia6[81] ?? "";
                JALVEVIA.SeriousInjury = jalvevia6[82] ?? "";
                JALVEVIA.FatalInjury = jalvevia6[83] ?? "";
                JALVEVIA.MethodofArrest = jalvevia6[84] ?? "";
                JALVEVIA.CriminalViolCourtAppRequired = jalvevia6[85] ?? "";
                JALVEVIA.InfractionCourtAppRequired = jalvevia6[86] ?? "";
                JALVEVIA.InfractionCourtNoAppRequired = jalvevia6[87] ?? "";
                JALVEVIA.CourtDate = jalvevia6[88] ?? "";
                JALVEVIA.CourtTime = jalvevia6[89] ?? "";
                JALVEVIA.CourtName = jalvevia6[90] ?? "";
                JALVEVIA.CourtTimeampm = jalvevia6[91] ?? "";
                JALVEVIA.CourtAddress1 = jalvevia6[92] ?? "";
                JALVEVIA.CourtCity = jalvevia6[93] ?? "";
                JALVEVIA.CourtState = jalvevia6[94] ?? "";
                JALVEVIA.CourtZip = jalvevia6[95] ?? "";
                JALVEVIA.ArrestDeliveredTo = jalvevia6[96] ?? "";
                JALVEVIA.ArrestDeliveredDate = jalvevia6[97] ?? "";
                JALVEVIA.TrooperRank = jalvevia6[98] ?? "";
                JALVEVIA.TrooperFirstName = jalvevia6[99] ?? "";
                JALVEVIA.TrooperMiddleName = jalvevia6[100] ?? "";
                JALVEVIA.TrooperLastName = jalvevia6[101] ?? "";
                JALVEVIA.TrooperBadgeNumber = jalvevia6[102] ?? "";
                JALVEVIA.TrooperID = jalvevia6[103] ?? "";
                JALVEVIA.TrooperUnit = jalvevia6[104] ?? "";
                JALVEVIA.BAL08orAbove = jalvevia6[105] ?? "";
                JALVEVIA.DUIRefuse = jalvevia6[106] ?? "";
                JALVEVIA.DUIlicensesurrendered = jalvevia6[107] ?? "";
                JALVEVIA.DUIlicenseRSN = jalvevia6[108] ?? "";
                JALVEVIA.DUIeligible = jalvevia6[109] ?? "";
                JALVEVIA.DUIeligibleRSN = jalvevia6[110] ?? "";
                JALVEVIA.DUIBARoff = jalvevia6[111] ?? "";
                JALVEVIA.Status = jalvevia6[112] ?? "";
                JALVEVIA.AggressiveDriverFlag = jalvevia6[113] ?? "";
                JALVEVIA.Criminalindicator = jalvevia6[114] ?? "";
                JALVEVIA.Fineamount = jalvevia6[115] ?? "";
                JALVEVIA.FormVersion = jalvevia6[116] ?? "";
                JALVEVIA.IssueDate = jalvevia6[117] ?? "";
                JALVEVIA.DueDate = jalvevia6[119] ?? "";


                JALVEVIA.OfficerDeliveryVerification = jalvevia6[118] ?? "";
                JALVEVIA.DueDate = jalvevia6[118] ?? "";

                JALVEVIA.Motorcycle = jalvevia6[120] ?? "";
                JALVEVIA.Passenger16Vehicle = jalvevia6[121] ?? "";
                JALVEVIA.OfficerReExam = jalvevia6[122] ?? "";
                JALVEVIA.ViolationDUIPassengerUnder18 = jalvevia6[123] ?? "";
                JALVEVIA.ECitation = jalvevia6[124] ?? "";
                JALVEVIA.NameChange = jalvevia6[125] ?? "";
                JALVEVIA.CommercialDL = jalvevia6[126] ?? "";
                JALVEVIA.GPSLattitude = jalvevia6[127] ?? "";
                JALVEVIA.GPSLongitude = jalvevia6[128] ?? "";
                JALVEVIA.ViolationSignalRedLight = jalvevia6[129] ?? "";
                JALVEVIA.ViolationWorkersPresent = jalvevia6[130] ?? "";
                JALVEVIA.ViolationHandheldDevice = jalvevia6[131] ?? "";
                JALVEVIA.ViolationSchoolZone = jalvevia6[132] ?? "";
                JALVEVIA.AgencyIdentifier = jalvevia6[133] ?? "";
                JALVEVIA.PermanentRegistration = jalvevia6[134] ?? "";
                JALVEVIA.SpeedMeasuringDeviceID = jalvevia6[135] ?? "";
                JALVEVIA.DLSeized = jalvevia6[136] ?? "";
                JALVEVIA.Business = jalvevia6[137] ?? "";
                // Fields after index 137 are read only when the line actually contains them and
                // are not null-coalesced, so they can stay unset on shorter lines. Each check is
                // independent of the others.
                if (jalvevia6.Length > 139)
                {
                    JALVEVIA.AdditionalComments = jalvevia6[139];
                }
                if (jalvevia6.Length > 145)
                {
                    JALVEVIA.Trooper2ID = jalvevia6[145];
                }
                if (jalvevia6.Length > 140)
                {
                    JALVEVIA.Trooper2Rank = jalvevia6[140];
                }
                if (jalvevia6.Length > 141)
                {
                    JALVEVIA.Trooper2FirstName = jalvevia6[141];
                }
                if (jalvevia6.Length > 142)
                {
                    JALVEVIA.Trooper2MiddleName = jalvevia6[142];
                }
                if (jalvevia6.Length > 143)
                {
                    JALVEVIA.Trooper2LastName = jalvevia6[143];
                }
                if (jalvevia6.Length > 144)
                {
                    JALVEVIA.Trooper2BadgeNumber = jalvevia6[144];
                }
                if (jalvevia6.Length > 146)
                {
                    JALVEVIA.Trooper2Unit = jalvevia6[146];
                }


                // Each signature lookup can read, convert and move an .svg file. This happens once
                // per accepted line while the settings flag is on.
                if (getSignatures)
                {
                    // True for a seven-character citation number made of four digits and then
                    // three letters, for example "1234ABC". GetSignature uses it to try a dashed
                    // file name first.
                    var dashFormatMatch = JALVEVIA.CitationNumber.Length == 7 && JALVEVIA.CitationNumber.Take(4).All(x => char.IsNumber(x)) && JALVEVIA.CitationNumber.Skip(4).Take(3).All(x => char.IsLetter(x));


                    // The outbox is passed along so that each converted .svg is moved there.
                    string outBox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
                    JALVEVIA.OfficerSignatureFile = GetSignature(path, JALVEVIA.CitationNumber, ".osg.svg", dashFormatMatch, outBox, useFTP, ftp);
                    JALVEVIA.DefendantSignatureFile = GetSignature(path, JALVEVIA.CitationNumber, ".dsg.svg", dashFormatMatch, outBox, useFTP, ftp);
                }
            }
            else
            {
                return null;
            }

            return JALVEVIA;
        }

        /// <summary>
        /// Looks for a signature file named after the citation number, with the given suffix, in
        /// the folder of the data file. It returns the JPEG bytes, or null when no file is found or
        /// conversion fails.
        /// </summary>
        private byte[] GetSignature(string path, string citationNumber, string suffix, bool dashFormatMatch, string outBox, bool useFTP, FTPclient ftp)
        {
            string folder = System.IO.Path.GetDirectoryName(path);
            byte[] result = null;
            string citationNumberWithFormat = citationNumber;
            // For a dash-format number such as "1234ABC", "1234-ABC" plus the suffix is used when
            // that file exists. Otherwise the plain "1234ABC" name is tried.
            if (dashFormatMatch)
            {
                if (File.Exists(Path.Combine(folder, new string(citationNumber.Take(4).Select(x => x).ToArray()) + "-" + new string(citationNumber.Skip(4).Take(3).Select(x => x).ToArray()) + suffix)))
                {
                    citationNumberWithFormat = new string(citationNumber.Take(4).Select(x => x).ToArray()) + "-" + new string(citationNumber.Skip(4).Take(3).Select(x => x).ToArray());
                }
            }
            string filePath = Path.Combine(folder, citationNumberWithFormat + suffix);
            // The lookup uses File.Exists on the local file system. When no file is found, result
            // stays null and no signature is stored.
            if (File.Exists(filePath))
            {
                try
                {
                    result = SvgToJpegBytes(filePath, outBox, useFTP, ftp);
                }
                catch (Exception)
                {

                }
            }

            return result;
        }

        /// <summary>
        /// Renders an .svg file to a JPEG byte array. When outBoxPath names an existing folder, it
        /// also moves the source file there with a timestamped name.
        /// </summary>
        private byte[] SvgToJpegBytes(string path, string outBoxPath = "", bool useFTP = false, FTPclient ftp = null)
        {
            byte[] result = null;
            try
            {
                using (var originalBitmap = SvgDocument.Open(path).Draw())
                using (var newBitmap = new Bitmap(originalBitmap.Width, originalBitmap.Height))
                using (var graphics = Graphics.FromImage(newBitmap))
                {
                    // The bitmap is filled with white before drawing so that transparent parts of
                    // the rendered drawing come out white in the JPEG, which has no alpha channel.
                    graphics.Clear(Color.White);
                    graphics.DrawImage(originalBitmap, 0, 0);

                    using (MemoryStream stream = new MemoryStream())
                    {
                        newBitmap.Save(stream, System.Drawing.Imaging.ImageFormat.Jpeg);
                        result = stream.ToArray();
                    }
                }

                // The file is moved only when the outbox setting is non-blank and the folder
                // exists. Otherwise the .svg stays where it is and is found again on the next run.
                if (outBoxPath != null && !string.IsNullOrEmpty(outBoxPath.Trim()) && Directory.Exists(outBoxPath))
                {
                    // GetFileNameWithoutExtension removes only ".svg". For example,
                    // "1234ABC.osg.svg" becomes "1234ABC.osg yyyy-MM-dd HH-mm-ss-fff.svg".
                    var outputPath = Path.Combine(outBoxPath, Path.GetFileNameWithoutExtension(path) + " " + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + Path.GetExtension(path));
                    if (!useFTP)
                    {
                        // Copying with overwrite and then deleting works as a move. If the copy
                        // fails, the source is not deleted.
                        File.Copy(path, outputPath, true);
                        File.Delete(path);
                    }
                    else if (ftp != null)
                    {
                        ftp.FtpDelete(path);
                        ftp.Download(path, outputPath, true); //we should never get here but just in case
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure, whether in rendering or in moving the file, is rethrown as an
                // ApplicationException whose message includes the path and the original exception
                // text.
                throw new ApplicationException(string.Format("Error convert svg '{0}' to jpg -- " + ex.ToString(), path));
            }

            return result;
        }
    }
}
