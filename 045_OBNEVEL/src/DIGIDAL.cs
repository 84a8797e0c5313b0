/*
 * Collects citation XML files from a UNC share, an FTP folder or both, as switched on by settings
 * whose keys all start with DAOPrefix, and turns each file into a CitationEntity. GetCitations
 * goes through GetCitationData, which asks GetDataFromUNC and GetDataFromFTP for a path-to-text
 * dictionary. Both of those use GetData, which reads each file, copies it to the outbox through
 * WriteDataToOutBox and then deletes the source. GetCitationsFromData then maps every entry with
 * GetCitationEntityFromString, and a record that throws is logged to the error box instead of
 * ending the batch. DAOPrefix has to be set before GetCitations is called, because every setting
 * lookup is built from it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using System.Xml.Serialization;
using System.IO;

using RalvaTor;
using CitationDataReader;

namespace OBNEVEL
{
    /// <summary>
    /// The only instance state is DAOPrefix, and settings are read again from the singleton on each
    /// call, so a changed setting takes effect on the next GetCitations.
    /// </summary>
    public class DIGIDAL : ICitationDataDAO
    {
        #region ICitationDataDAO Members

        /// <summary>
        /// Each call consumes its input, because source files are deleted after they are read, so a
        /// second call only sees files that arrived since, or files whose delete failed.
        /// </summary>
        public List<CitationEntity> GetCitations()
        {
            return GetCitationData();
        }

        /// <summary>
        /// Ignores all of its arguments and returns the string form of a new
        /// NotImplementedException, so callers get that text back as an ordinary result rather than
        /// an exception.
        /// </summary>
        public string ValidateCitationData(string xmlCitation, byte[] pdfCitation, byte[] pdfAdditionalInfo, string securityKey, string courtCodes)
        {
            return new NotImplementedException().ToString();
        }

        #endregion ICitationDataDAO Members

        /// <summary>
        /// Builds one dictionary keyed by full source path, UNC first and FTP second, and then
        /// parses every entry in a single pass.
        /// </summary>
        private List<CitationEntity> GetCitationData()
        {
            Dictionary<string, string> data = new Dictionary<string, string>();

            //first we see if we need to get data from UNC
            string getDataFromUNC = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseUNCToGetData");
            bool useUNCToGetData = false;
            // bool.TryParse accepts only "true" or "false" in any case, so a missing or unparsable
            // value such as "yes" leaves the flag false and the source is skipped.
            bool.TryParse(getDataFromUNC, out useUNCToGetData);
            if (useUNCToGetData)
                data = GetDataFromUNC();

            string getDataFromFTP = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseFTPToGetData");
            bool useFTPToGetData = false;
            bool.TryParse(getDataFromFTP, out useFTPToGetData);
            // Stays null unless the FTP branch runs, and is then handed to GetCitationsFromData
            // together with the flag.
            FTPclient ftp = null;
            if (useFTPToGetData)
                foreach (KeyValuePair<string, string> ftpRecord in GetDataFromFTP(out ftp))
                    data[ftpRecord.Key] = ftpRecord.Value;

            // When both the UNC and FTP flags are true, the FTP results are added to the UNC
            // dictionary, so files from both sources are parsed.
            return GetCitationsFromData(data, useFTPToGetData, ftp);

        }

        /// <summary>
        /// Defaults to empty, in which case keys become bare names such as "_UseUNCToGetData".
        /// </summary>
        private string _DAOPrefix = "";
        public string DAOPrefix { 
            get {
                return _DAOPrefix;
            }
            set {
                _DAOPrefix = value;
            }
        }

        /// <summary>
        /// Reads the share credentials and directory, then lists and reads the top-level files,
        /// impersonating the configured account when "_uncUseSecurity" parses as true.
        /// </summary>
        private Dictionary<string, string> GetDataFromUNC()
        {
            string rawData = string.Empty;
            Dictionary<string, string> data = new Dictionary<string, string>();

            string uncUsername = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
            string uncDomain = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
            string uncPassword = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");
            string uncDirectoryPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
            string uncUseSecurity = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");
            bool useSecurity = false;
            bool.TryParse(uncUseSecurity, out useSecurity);

            // Makes sure the path ends in a backslash, so "\\srv\in" becomes "\\srv\in\". An empty
            // setting makes Substring(-1, 1) throw before any file is touched.
            if (uncDirectoryPath.Substring(uncDirectoryPath.Length - 1, 1) != "\\") uncDirectoryPath += @"\";

            if (useSecurity)
            {
                // The listing, the reads, the outbox writes and the deletes all happen inside
                // GetData within this block, so every one of them runs under the impersonated
                // identity until disposal.
                using (Impersonator imp = new Impersonator(uncUsername, uncDomain, uncPassword))
                {
                    DirectoryInfo dir = new DirectoryInfo(uncDirectoryPath);

                    // GetFiles without a search option lists only the top directory, and just the
                    // names go on, with GetData doing the ".xml" filtering.
                    FileInfo[] fileList = dir.GetFiles();
                    data = GetData(fileList.Select(x => x.Name), uncDirectoryPath);
                }
            }
            else
            {
                DirectoryInfo dir = new DirectoryInfo(uncDirectoryPath);

                FileInfo[] fileList = dir.GetFiles();
                data = GetData(fileList.Select(x => x.Name), uncDirectoryPath);
            }

            return data;
        }

        /// <summary>
        /// Hands the created client back through ftp, so the caller keeps the same connection
        /// settings that were used for the download.
        /// </summary>
        private Dictionary<string, string> GetDataFromFTP(out FTPclient ftp)
        {
            string rawData = string.Empty;
            Dictionary<string, string> data = new Dictionary<string, string>();

            string ftpURL = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpURL");
            string ftpUserName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUserName");
            string ftpPassword = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPassword");
            string ftpFilePath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFilePath");
            bool ftpUsePassive = true;
            // The passive flag is read through ProcessPaymentsSettingSingleton, while the other
            // FTP settings come from CitationServiceSettingSingleton.
            bool passiveSettingParsed = bool.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUsePassive"), out ftpUsePassive);
            ftp = new FTPclient(ftpURL, ftpUserName, ftpPassword);
            // A failed TryParse sets ftpUsePassive to false, so the conditional restores passive
            // mode as the default. For example "False" gives active mode, while a missing value
            // gives passive mode.
            ftp.UsePassive = (passiveSettingParsed) ? ftpUsePassive : true;


            // Appends a forward slash, so "/inbound" becomes "/inbound/", and Path.Combine then
            // joins names without adding a backslash.
            if (ftpFilePath.Substring(ftpFilePath.Length - 1, 1) != "/") ftpFilePath += "/";

            data = GetData(ftp.ListDirectory(ftpFilePath), ftpFilePath, true, ftp);

            return data;
        }

        /// <summary>
        /// Shared by both sources: the flag picks FTP download and delete or local file calls, and
        /// the returned keys are the combined paths that later name error files.
        /// </summary>
        private Dictionary<string, string> GetData(IEnumerable<string> paths, string mainPath, bool useFTP = false, FTPclient ftp = null)
        {
            Dictionary<string, string> data = new Dictionary<string, string>();
            string rawData = string.Empty;
            // The suffix test is case-insensitive, so "C1.XML" is taken while "c1.xml.bak" is not.
            foreach (var path in paths.Where(x => x.ToLower().EndsWith(".xml")))
            {
                // Because mainPath already ends in a separator, Path.Combine simply concatenates,
                // for example "/inbound/" and "c1.xml" give "/inbound/c1.xml".
                string filePath = Path.Combine(mainPath, path);
                // Reset on each pass, so a value from an earlier file cannot stand in for this
                // one.
                rawData = string.Empty;
                // The file is read completely before it is archived and deleted. A failed read
                // skips only that file, which stays in the source folder for the next run.
                try { rawData = (useFTP) ? ftp.DownloadToMemory(filePath) : File.ReadAllText(filePath); } catch { continue; }
                // Add throws on a repeated key, which would leave this loop and end the whole
                // GetData call.
                data.Add(filePath, rawData);

                //move file to OutBox
                WriteDataToOutBox(rawData, path);

                //delete original file
                try
                {
                    if (useFTP)
                        ftp.FtpDelete(filePath);
                    else
                        File.Delete(filePath);
                }
                catch
                {

                }

            }

            return data;
        }

        /// <summary>
        /// Skips null or whitespace-only content, and also skips writing when the "_OutBox" setting
        /// is empty.
        /// </summary>
        private void WriteDataToOutBox(string data, string filePrefix)
        {
            if ((data ?? "").Trim() == "")
                return;

            string outBoxPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            if (outBoxPath != string.Empty)
            {
                // Only this method adds a trailing backslash to the outbox path, and filePrefix is
                // the bare source file name.
                if (outBoxPath.Substring(outBoxPath.Length - 1, 1) != @"\") outBoxPath += @"\";
                string path = outBoxPath + filePrefix;

                // "KeepOriginalFileName" is read without the prefix, so it applies to every
                // prefix. It matches "true" after trimming, in any case.
                if (CitationServiceSettingSingleton.GetInstance().GetServiceSetting("KeepOriginalFileName").Trim().ToLower() == "true")
                {
                    // The rename happens only when the whole path, including folders, contains no
                    // dot and ends in "fcit". For example "C:\out\" with "abcfcit" gives
                    // "C:\out\abc.cit". Replace changes every "fcit" in the path.
                    if (path.EndsWith("fcit") && !path.Contains("."))
                        path = path.Replace("fcit", ".cit");
                }
                else
                    path = path + "_data_" + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt";

                // StreamWriter with only a path overwrites an existing file of the same name, and
                // WriteLine adds a trailing newline to the stored text.
                using (StreamWriter sw = new StreamWriter(path))
                {
                    sw.WriteLine(data);
                }
            }
        }

        /// <summary>
        /// Parses each record on its own, so one bad file produces an error file and is left out
        /// while the rest are still returned.
        /// </summary>
        private List<CitationEntity> GetCitationsFromData(Dictionary<string, string> data, bool useFTP, FTPclient ftp)
        {
            bool getSignatures = false;
            // A missing or unparsable "_getSignatures" value means false.
            if (!bool.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_getSignatures"), out getSignatures))
                getSignatures = false;

            List<CitationEntity> ret = new List<CitationEntity>();
            // Declared outside the loop, but a failed parse reaches continue before the add, so a
            // previous record's entity is never added twice.
            CitationEntity entity = null;

            string outBoxPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            string errorBoxPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ErrorBox");

            foreach (KeyValuePair<string, string> record in data)
            {
                try
                {
                    entity = GetCitationEntityFromString(record.Key, record.Value, getSignatures, useFTP, ftp);
                }
                catch (Exception ex)
                {
                    //write error file
                    using (StreamWriter sw = new StreamWriter(errorBoxPath + record.Key.Substring(record.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1) + ".error.txt"))
                    {
                        sw.WriteLine(ex.Message);
                        sw.WriteLine(String.Empty);
                        sw.WriteLine(ex.ToString());
                    }

                    try
                    {
                        DirectoryInfo dir = new DirectoryInfo(outBoxPath);
                        FileInfo[] fileList = dir.GetFiles();
                        // Strips the folder part, lowercases the name and removes ".xml", so
                        // "\\srv\in\C1.xml" gives "c1" as the prefix to look for in the outbox.
                        string xmlFileName = record.Key.Substring(record.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1).ToLower().Replace(".xml", "");
                        // Skips ".pdf" files, which GetCitationEntityFromString may already have
                        // written under the citation number, and takes the first outbox file whose
                        // name starts with the prefix.
                        FileInfo doneFile = fileList.Where(x => x.Name.ToLower().StartsWith(xmlFileName) && !x.Name.ToLower().EndsWith(".pdf")).FirstOrDefault();
                        // The match is moved into the error box under the original XML name. Any
                        // failure here, such as an existing target, is swallowed and the copy
                        // stays in the outbox.
                        if (doneFile != null) File.Move(doneFile.FullName, (errorBoxPath + record.Key.Substring(record.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1)));
                    }
                    catch
                    {

                    }

                    continue;
                }

                if (entity != null)
                    ret.Add(entity);
            }
            return ret;
        }

        /// <summary>
        /// Any exception here goes back to GetCitationsFromData and sends the whole record to the
        /// error box. Only the fields wrapped in empty try/catch blocks may fail quietly and keep
        /// their default values.
        /// </summary>
        private CitationEntity GetCitationEntityFromString(string path, string record, bool getSignatures = false, bool useFTP = false, FTPclient ftp = null)
        {
            #region deserialize
            FentetorCitation dn;
            var serializer = new XmlSerializer(typeof(FentetorCitation));

            // Any XML that does not match FentetorCitation throws here, and the record is routed to
            // the error box by the caller.
            dn = serializer.Deserialize(new StringReader(record)) as FentetorCitation;
            #endregion deserialize

            CitationEntity ret = new CitationEntity();
            ret.RawImportData = record;
            // Every entity is marked with update type "A", whatever the file contains.
            ret.UpdateType = "A";

            ret.CitationNumber = dn.AgencyCitationNumber;
            ret.CheckDigit = string.Empty;
            ret.ViolationCountyName = dn.County;
            ret.ViolationCityName = string.Empty;
            // Trim is called on ReportID directly, so a missing ReportID throws and rejects the
            // record.
            ret.ArrestingCaseNumber = dn.ReportID.Trim();
            ret.CitationDate = dn.CitationDate;
            ret.ViolationDate = dn.CitationDate;
            ret.Agency = dn.AgencyName;
            // Agency order: a non-empty "_useagency" wins, otherwise the XML AgencyName, and only
            // an empty result falls back to "_defaultagency". With no override, an empty
            // AgencyName and default "X", the result is "X". A null AgencyName is not equal to
            // string.Empty and stays null.
            string defaultAgency = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_defaultagency") ?? "").Trim();
            string useAgency = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_useagency") ?? "").Trim();
            if (useAgency != string.Empty)
            {
                ret.Agency = useAgency;
            }
            if (ret.Agency == string.Empty)
            {
                ret.Agency = defaultAgency;
            }

            // Starting empty means "_defaultjurisdiction" applies whenever "_usejurisdiction" is
            // blank, because the XML supplies no jurisdiction.
            ret.JurisdictionNumber = string.Empty;
            string defaultJurisdiction = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_defaultjurisdiction") ?? "").Trim();
            string useJurisdiction = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_usejurisdiction") ?? "").Trim();
            if (useJurisdiction != string.Empty)
            {
                ret.JurisdictionNumber = useJurisdiction;
            }
            if (ret.JurisdictionNumber == string.Empty)
            {
                ret.JurisdictionNumber = defaultJurisdiction;
            }

            ret.OfficerBadgeNumber = dn.OfficerID;
            ret.Officer2IDNumber = string.Empty;
            ret.Officer2Name = string.Empty;
            ret.Officer3IDNumber = string.Empty;

            string defaultCourtType = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_courttypeid") ?? "").Trim();
            int defaultCourtTypeID = 0;
            // Set only for a positive integer, so "", "0" or "abc" leave the entity's own default
            // untouched.
            int.TryParse(defaultCourtType, out defaultCourtTypeID);
            if (defaultCourtTypeID > 0)
                ret.SecretDefaultCourtTypeID = defaultCourtTypeID;

            ret.Officer3Name = string.Empty;
            ret.OfficerFirstName = string.Empty;
            ret.OfficerMiddleName = string.Empty;
            ret.OfficerLastName = string.Empty;
            ret.OfficerName = dn.OfficerName;
            // FirstName and the other unguarded driver fields dereference CitationDriver directly,
            // so a file without a driver fails here and goes to the error box.
            ret.FirstName = dn.CitationDrivers.CitationDriver.FirstName;
            try
            {
                ret.MiddleName = dn.CitationDrivers.CitationDriver.MiddleName;
            }
            catch { }
            ret.LastName = dn.CitationDrivers.CitationDriver.LastName;
            ret.Suffix = string.Empty;
            ret.Address1 = dn.CitationDrivers.CitationDriver.StreetAddress;
            ret.State = dn.CitationDrivers.CitationDriver.State;
            ret.City = dn.CitationDrivers.CitationDriver.City;
            ret.Zip = dn.CitationDrivers.CitationDriver.ZipCode;
            ret.Gender = dn.CitationDrivers.CitationDriver.Gender;
            ret.Race = dn.CitationDrivers.CitationDriver.Race;
            ret.DOB = dn.CitationDrivers.CitationDriver.DOB;
            ret.SSN = string.Empty;
            try
            {
                // Optional driver fields are each wrapped so that an exception while reading one
                // leaves only that property unset.
                ret.Height = dn.CitationDrivers.CitationDriver.Height.ToString();
            }
            catch { }
            try
            {
                ret.Weight = dn.CitationDrivers.CitationDriver.Weight;
            }
            catch { }
            try
            {
                ret.EyeColor = dn.CitationDrivers.CitationDriver.EyeColor;
            }
            catch { }
            try
            {
                ret.HairColor = dn.CitationDrivers.CitationDriver.HairColor;
            }
            catch { }
            ret.InPossOfLicense = false;
            try
            {
                ret.DriversLicenseState = dn.CitationDrivers.CitationDriver.DLState;
            }
            catch { }
            try
            {
                ret.DriversLicenseNumber = dn.CitationDrivers.CitationDriver.DLNumber;
            }
            catch { }
            try
            {
                ret.DriversLicenseClass = dn.CitationDrivers.CitationDriver.Class;
            }
            catch { }
            // string.Compare with ignoreCase treats "TRUE" as true, and a null or any other text
            // gives false. The same test is used for every flag below.
            ret.HazardousMaterials = string.Compare(dn.CitationRegistrations.CitationRegistration.HazMat, "true", true) == 0;
            ret.VehicleYear = dn.CitationRegistrations.CitationRegistration.YearVeh;
            ret.VehicleMake = dn.CitationRegistrations.CitationRegistration.MakeVeh;
            ret.VehicleStyle = dn.CitationRegistrations.CitationRegistration.StyleVeh;
            ret.VehicleColor = dn.CitationRegistrations.CitationRegistration.ColorVeh;
            ret.VehicleOwner = string.Empty;
            ret.VehicleAddress = string.Empty;

            ret.VehicleTagNumber = dn.CitationRegistrations.CitationRegistration.LicenseNumber;
            ret.VehicleState = dn.CitationRegistrations.CitationRegistration.LicenseState;
            try
            {
                ret.VehicleTagExpirationYear = dn.CitationRegistrations.CitationRegistration.YearTagExp;
            }
            catch { }
            ret.ViolationLocation = dn.LocStreet1;
            ret.UseChargeCollection = true;


            #region offenses
            // Only offenses whose status is "approved" or "void", in any case, become charges. Any
            // other status is copied to the entity and overwrites what was there.
            foreach (var offense in dn.CitationOffenses)
            {
                if (string.Compare(offense.Status, "approved", true) == 0 || string.Compare(offense.Status, "void", true) == 0)
                {
                    CitationCharge charg = new CitationCharge();
                    charg.AggressiveDriving = string.Compare(offense.AggressiveDriving, "true", true) == 0;
                    charg.BAL = offense.BAL;
                    charg.CitationID = offense.CitationID;
                    charg.CitationOffenseID = offense.CitationOffenseID;
                    charg.Comments1 = offense.Comments1;
                    charg.Crash = string.Compare(offense.Crash, "true", true) == 0;
                    charg.DLSeized = string.Compare(offense.DLSeized, "true", true) == 0;
                    charg.DuiUnder18 = string.Compare(offense.DuiUnder18, "true", true) == 0;
                    charg.Fatal = string.Compare(offense.Fatal, "true", true) == 0;
                    charg.Fee = offense.Fee;
                    charg.Fine = offense.Fine;
                    charg.InjuryToAnother = string.Compare(offense.InjuryToAnother, "true", true) == 0;
                    charg.MPH = offense.MPH;
                    charg.MPHPosted = offense.MPHPosted;
                    charg.OffenseType = offense.OffenseType;
                    charg.PropDam = string.Compare(offense.PropDam, "true", true) == 0;
                    charg.PropDamAmount = offense.PropDamAmount;
                    charg.Radar_Serial = string.Compare(offense.Radar_Serial, "true", true) == 0;
                    charg.RedLightStopSign = string.Compare(offense.RedLightStopSign, "true", true) == 0;
                    charg.ReExam = string.Compare(offense.ReExam, "true", true) == 0;
                    charg.SeriousInjuryToAnother = string.Compare(offense.SeriousInjuryToAnother, "true", true) == 0;
                    charg.Status = offense.Status;
                    charg.StatuteDescription = offense.StatuteDescription;
                    charg.StatuteSection = offense.StatuteSection;
                    // Void offenses stay on the charge list but are marked for dismissal with the
                    // string "true".
                    charg.DismissCharge = string.Compare(charg.Status, "void", true) == 0 ? "true" : "false";
                    charg.ArrestingCaseNumber = ret.ArrestingCaseNumber;
                    charg.SchoolZone = offense.SchoolZoneBool;
                    charg.ConstructionZone = offense.ConstructionZoneBool; 
                    ret.Charges.Add(charg);

                    #region vehicletype
                    // Trace: offenses [approved, pending] end with Status "pending", and [pending,
                    // approved] also end with "pending", because the non-empty status is not
                    // replaced.
                    if (ret.Status.Trim().Length == 0)
                        ret.Status = offense.Status;

                    if (ret.VehicleType.Trim().Length == 0)
                    {
                        if (offense.Comments1.Contains(","))
                        {
                            // Takes the first kept charge's comment up to its first comma, for
                            // example "SEDAN, blue" gives "SEDAN". PadRight and Substring cut the
                            // text to 255 characters, and Trim removes the padding.
                            ret.VehicleType = offense.Comments1.Substring(0, offense.Comments1.IndexOf(",", 0)).PadRight(255).Substring(0, 255).Trim();
                        }
                        else
                        {
                            ret.VehicleType = offense.Comments1.PadRight(255).Substring(0, 255).Trim();
                        }
                    }

                    #endregion vehicletype

                }
                else
                {
                    ret.Status = offense.Status;
                }

            }
            #endregion

            #region Charges Info
            try
            {
                // These read the first kept charge, which may be a void one, because ret.Charges
                // still includes voids.
                ret.StatuteNumber = ret.Charges.Count > 0 ? ret.Charges[0].StatuteSection : "";
            }
            catch { }
            try
            {
                ret.StatuteDescription = ret.Charges.Count > 0 ? ret.Charges[0].StatuteDescription : "";
            }
            catch { }
            ret.ViolationCode = string.Empty;
            try
            {
                ret.StateStatuteNum = ret.Charges.Count > 0 ? ret.Charges[0].StatuteSection : "";
            }
            catch { }

            // From here on only approved charges count, so a void charge never sets the speed, BAC
            // or incident flags.
            List<CitationCharge> charges = ret.Charges.Where(x => string.Compare(x.Status, "approved", true) == 0).ToList();

            // Picks the first approved charge with a non-blank MPH other than "0".
            CitationCharge speedCharge = charges.Where(x => x.MPH != null && x.MPH.Trim().Length > 0 && x.MPH != "0").FirstOrDefault();
            if (speedCharge != null)
            {
                int speed = 0;
                // A failed parse sets speed to 0. Example: MPH "65" with posted "45" gives "65"
                // and "45", and posted "n/a" gives "0", because TryParse resets the reused
                // variable.
                int.TryParse(speedCharge.MPH, out speed);
                try
                {
                    ret.ActualSpeed = speed.ToString();
                }
                catch { }

                int.TryParse(speedCharge.MPHPosted, out speed);
                try
                {
                    ret.PostedSpeed = speed.ToString();
                }
                catch { }
            }

            // BAL is trimmed without a null check, so a charge with no BAL throws and rejects the
            // record. An unparsable value gives a BAC of 0.
            CitationCharge balCharge = charges.Where(x => x.BAL.Trim().Length > 0).FirstOrDefault();
            if (balCharge != null)
            {
                decimal bal = 0;
                decimal.TryParse(balCharge.BAL, out bal);
                ret.BAC = bal;
            }

            ret.UCRCode = string.Empty;
            ret.MileNo = string.Empty;
            ret.RoadCd = string.Empty;
            ret.BACRefused = false;
            ret.CompanionCitation = false;
            ret.Crash = charges.Where(x => x.Crash == true).ToList().Count > 0;
            ret.CourtHouse = dn.ClerkAddressName;
            ret.CourtAddressLine1 = dn.ClerkAddress1;
            ret.CourtAddressLine2 = dn.ClerkAddress2;

            ret.CourtDate = dn.CourtAppear;
            ret.CaseID = 0; //!PASSING A CASEID WILL PREVENT THE CREATION OF A NEW CASE!
            // The citation number is the case number unless ReportID has non-blank text. For
            // example ReportID "R-9" replaces it, while "  " does not.
            ret.CaseNumber = dn.AgencyCitationNumber;
            if (dn.ReportID.Trim().Length > 0)
            {
                ret.CaseNumber = dn.ReportID;
            }
            string createRealCase = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_CreateRealCase");
            bool useRealCase = false;
            bool.TryParse(createRealCase, out useRealCase);
            // A missing or false "_CreateRealCase" setting makes the entity request a pending
            // case.
            ret.CreatePendingCase = !useRealCase;
            ret.ParkingMeterNumber = string.Empty;
            ret.PullPartyInfoFromTag = false;
            // Comments only changes while it is empty, so the result is the first approved charge
            // whose trimmed comment is non-blank.
            foreach (CitationCharge ch in charges)
            {
                if (ret.Comments.Length == 0)
                {
                    ret.Comments = ret.Comments + ch.Comments1.Trim();
                }
            }
            ret.CommercialVehicle = string.Compare(dn.CitationRegistrations.CitationRegistration.CommMtrVeh, "true", true) == 0;
            ret.VehicleTrailerTagNumber = dn.CitationRegistrations.CitationRegistration.VIN;
            ret.DistanceFeet = 0;
            ret.DistanceMiles = 0;
            ret.DirectionN = false;
            ret.DirectionS = false;
            ret.DirectionE = false;
            ret.DirectionW = false;
            ret.OfNode = 0;
            ret.ViolationCarelessDriving = false;
            ret.ViolationDevice = charges.Where(x => x.Radar_Serial == true).ToList().Count > 0;
            ret.ViolationROW = false;
            ret.ViolationLane = false;
            ret.ViolationPassing = false;
            ret.ViolationChildRestraint = false;
            ret.ViolationDUI = false;
            ret.ViolationSeatbelt = false;
            ret.ViolationEquipment = false;
            ret.ViolationTagExpired = false;
            ret.ViolationTagExpiredLess = false;
            ret.ViolationTagExpiredMore = false;
            ret.ViolationInsurance = false;
            ret.ViolationDLExpired = false;
            ret.ViolationDLExpiredLess = false;
            ret.ViolationDLExpiredMore = false;
            ret.ViolationNoDL = false;
            ret.ViolationSuspendedDL = false;
            ret.OtherComments = string.Empty;
            ret.PropertyDamage = charges.Where(x => x.PropDam == true).ToList().Count > 0;
            // Uses the first approved charge with a positive amount. With none, the entity default
            // remains.
            CitationCharge pdAmount = charges.Where(x => x.PropDamAmount > 0).FirstOrDefault();
            if (pdAmount != null)
            {
                ret.PropertyDamageAmount = pdAmount.PropDamAmount;
            }
            ret.Injury = charges.Where(x => x.InjuryToAnother == true).ToList().Count > 0;
            ret.SeriousInjury = charges.Where(x => x.SeriousInjuryToAnother == true).ToList().Count > 0;
            ret.FatalInjury = charges.Where(x => x.Fatal == true).ToList().Count > 0;
            ret.MethodOfArrest = 0;
            ret.CriminalCourtAppearanceRequired = false;
            ret.InfractionCourtAppearanceRequired = false;
            ret.ArrestDeliveredTo = string.Empty;
            DateTime arrestDelivered = DateTime.MinValue;
            ret.ArrestDeliveredDate = arrestDelivered;
            ret.TrooperRank = string.Empty;
            ret.TrooperID = string.Empty;
            ret.TrooperUnit = string.Empty;
            try
            {
                ret.DUILicenseSurrendered = false;
            }
            catch { }
            try
            {
                ret.DUILicenseNotSurrenderedReason = string.Empty;
            }
            catch { }
            try
            {
                ret.DUITemporaryPermitEligible = false;
            }
            catch { }
            try
            {
                ret.DUITemporaryPermitNotEligibleReason = string.Empty;
            }
            catch { }
            try
            {
                ret.DUIBAROffice = string.Empty;
            }
            catch { }
            ret.AggressiveDriver = charges.Where(x => x.AggressiveDriving == true).ToList().Count > 0;
            ret.CriminalIndicator = false;
            ret.FineAmount = dn.Fine;
            ret.IssueAgencyType = string.Empty;
            ret.IssueAgencyCode = string.Empty;
            ret.DayOfWeek = dn.DayOfWeek.ToString();
            if (dn.CitationDrivers.CitationDriver != null)
            {
                ret.AddressDiffThanDL = string.Compare(dn.CitationDrivers.CitationDriver.DifferentThanDL, "true", true) == 0;
                int dlexpy = 0;
                // A missing or unparsable licence expiry year becomes 0.
                int.TryParse(dn.CitationDrivers.CitationDriver.YearLicenseExp, out dlexpy);
                ret.DLExpiredYear = dlexpy;
                // Phone numbers are stored with a "HOME|" or "CELL|" marker in front, and blank
                // numbers leave the properties unset.
                if (!string.IsNullOrWhiteSpace(dn.CitationDrivers.CitationDriver.HomePhoneNumber))
                    ret.Telephone = "HOME|" + dn.CitationDrivers.CitationDriver.HomePhoneNumber;
                if (!string.IsNullOrWhiteSpace(dn.CitationDrivers.CitationDriver.CellPhoneNumber))
                    ret.Phone = "CELL|" + dn.CitationDrivers.CitationDriver.CellPhoneNumber;

            }

            ret.Hwy4Lane = false;
            ret.HwyInterstate = false;
            ret.Filler = string.Empty;
            ret.StateStatuteInd = false;
            ret.CourtCity = string.Empty;
            ret.CourtState = string.Empty;
            ret.CourtZip = string.Empty;
            ret.BAL08OrAbove = false;
            ret.FormVersion = string.Empty;
            ret.OfficerSignatureFile = null;
            ret.DefendantSignatureFile = null;
            ret.OfficerDeliveryVerification = false;
            ret.Motorcycle = string.Compare(dn.CitationRegistrations.CitationRegistration.McycleCheckbox, "true", true) == 0;
            ret.Passenger16 = string.Compare(dn.CitationRegistrations.CitationRegistration.Pass16Checkbox, "true", true) == 0;
            ret.OfficerReExam = charges.Where(x => x.ReExam == true).ToList().Count > 0;
            ret.DUIPassengerUnder18 = charges.Where(x => x.DuiUnder18 == true).ToList().Count > 0;
            ret.GPSLatitude = string.Empty;
            ret.GPSLongitude = string.Empty;
            ret.DLSeized = charges.Where(x => x.DLSeized == true).ToList().Count > 0;

            ret.ConstructionZone = charges.Where(x => x.ConstructionZone == true).Count() > 0;
            ret.SchoolZone = charges.Where(x => x.SchoolZone == true).Count() > 0;
            #endregion Charges Info 

            // Paths are built by plain concatenation, so the outbox setting needs a trailing
            // separator here. File.WriteAllBytes replaces an existing file with the same citation
            // number.
            string outBoxPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            if (dn.CitationImage != null && dn.CitationImage.Length > 0)
            {
                // An invalid citation number throws at this point, after the mapping work, and the
                // record goes to the error box.
                string citationFileName = GetCitationFileName(dn.AgencyCitationNumber);
                File.WriteAllBytes(outBoxPath + citationFileName + ".pdf", dn.CitationImage);
                ret.CitationTifFileName = outBoxPath + citationFileName + ".pdf";
            }

            // The photo shares the citation-number base name, for example "123.DriverPhoto.jpg"
            // next to "123.pdf".
            if (dn.CitationDrivers.CitationDriver.DriverPhoto != null && dn.CitationDrivers.CitationDriver.DriverPhoto.Length > 0)
                File.WriteAllBytes(outBoxPath + GetCitationFileName(dn.AgencyCitationNumber) + ".DriverPhoto.jpg", dn.CitationDrivers.CitationDriver.DriverPhoto);

            dn = null;

            return ret;

        }

        /// <summary>
        /// Returns the citation number unchanged as a base name, or throws when it holds a
        /// character from Path.GetInvalidFileNameChars, such as '/' in "A/123". A null passes
        /// through, which turns the PDF path into outBoxPath + ".pdf".
        /// </summary>
        private static string GetCitationFileName(string citationNumber)
        {
            if (citationNumber != null && citationNumber.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0)
                throw new InvalidDataException("Citation number contains characters not allowed in a file name: " + citationNumber);
            return citationNumber;
        }

    }
}
