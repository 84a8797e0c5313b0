/*
 * Collects fixed-width citation text from a file share, an FTP folder, or both, and turns each
 * line into a CitationEntity. GetCitations reads the source flags from the service settings and
 * gathers the text of the files it finds. Each file's text is copied into an outbox folder and the
 * source file is then deleted, before the combined text is split on newlines. Each line is cut
 * into a CIDEntity by character position and mapped onto a CitationEntity; dates that fail to
 * parse are left at DateTime.MinValue. All setting keys except KeepOriginalFileName are built from
 * DAOPrefix, so it must be set before GetCitations is called.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using RalvaTor;
using CitationDataReader;
using System.IO;
using System.Security.AccessControl;
using System.Security.Principal;

namespace CIDDAO
{
    /// <summary>
    /// Implements ICitationDataDAO. Its only state is DAOPrefix, so each instance reads the group
    /// of settings named by its own prefix.
    /// </summary>
    public class CIDDAL : ICitationDataDAO
    {
        /// <summary>
        /// Joined in front of an underscore suffix to form each setting key: a prefix of "CID1"
        /// reads "CID1_UseUNCToGetData", "CID1_OutBox" and so on. If left null, string
        /// concatenation treats it as empty and the keys start with the underscore.
        /// </summary>
        public string DAOPrefix { get; set; }

        #region ICitationDataDAO Members
        /// <summary>
        /// Forwards to GetCitationData. Source files are deleted as they are read, so a second call
        /// sees only files that were skipped or that arrived since.
        /// </summary>
        public List<CitationEntity> GetCitations()
        {
            return GetCitationData();
        }

        private List<CitationEntity> GetCitationData()
        {
            #region get raw data
            string otherData = string.Empty;
            // bool.TryParse leaves the flag false for a missing value or for anything other than
            // "true" or "false" in any letter case, so a source stays off unless it is set
            // explicitly.
            string useUNCvalue = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseUNCToGetData");
            bool useUNC = false;
            bool.TryParse(useUNCvalue, out useUNC);
            if (useUNC)
            { otherData = GetDataFromUNC();}
            string useFTPvalue = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseFTPToGetData");
            bool useFTP = false;
            bool.TryParse(useFTPvalue, out useFTP);
            // When both flags are true, the FTP text is appended to the UNC text, and records from
            // both sources are returned. Files on the share have been copied to the outbox and
            // deleted by then.
            if (useFTP)
            { otherData = otherData == string.Empty ? GetDataFromFTP() : otherData + "\n" + GetDataFromFTP(); }
            #endregion

            // With both flags false, otherData stays empty. Splitting it yields one empty line,
            // which fails the length check, so an empty list comes back.
            return GetCitationsFromData(otherData);
        }

        public string ValidateCitationData(
             string xmlCitation,
             byte[] pdfCitation,
             byte[] pdfAdditionalInfo,
             string securityKey,
             string courtCodes)
        {
            return new NotImplementedException().ToString();
        }
        #endregion

        /// <summary>
        /// Copies one source file's text into the configured outbox folder, named after the source
        /// file. If the _OutBox setting is empty, nothing is written.
        /// </summary>
        private void WriteDataToOutBox(string data, string filePrefix)
        {
            string outBox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            if (outBox != string.Empty)
            {
                // Adds the backslash so the file name can be appended directly. An empty value
                // never reaches this line because of the check above.
                if (outBox.Substring(outBox.Length - 1, 1) != @"\")
                { outBox = outBox + @"\"; }
                string newFileName = outBox + filePrefix;
                // KeepOriginalFileName is read without DAOPrefix, so one value applies to every
                // prefix. Only the text "true", after trimming and lower-casing, keeps the source
                // name.
                if (CitationServiceSettingSingleton.GetInstance().GetServiceSetting("KeepOriginalFileName").Trim().ToLower() == "true")
                {
                    // When the source name is kept and the full path ends in "fcit" with no dot
                    // anywhere in it, "fcit" becomes ".cit": outbox "D:\out\" plus "A123fcit"
                    // gives "D:\out\A123.cit". Replace acts on every "fcit" in the path, not just
                    // the ending. Any other name is written as it came.
                    if (newFileName.EndsWith("fcit") && !newFileName.Contains("."))
                    {
                        newFileName = newFileName.Replace("fcit", ".cit");
                    }
                }
                else
                {
                    // Otherwise the source name is followed by "_data_", a local timestamp down to
                    // the millisecond, and ".txt". For example, "cit01" becomes "cit01_data_" plus
                    // the timestamp plus ".txt", so repeated imports of one name produce separate
                    // files unless they fall in the same millisecond.
                    newFileName = newFileName + "_data_" + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt";
                }
                // A StreamWriter opened on a path creates the file or overwrites an existing one.
                // WriteLine adds a line break after the text.
                using (StreamWriter sw = new StreamWriter(newFileName))
                { sw.WriteLine(data); }
            }
        }

        /// <summary>
        /// Reads the files at the top level of the _uncFile folder and joins their texts with "\n",
        /// copying each file to the outbox and then deleting it.
        /// </summary>
        private string GetDataFromUNC()
        {
            string fileText = string.Empty;
            string totalFileText = string.Empty;
            //use UNC to get data
            string uncUsername = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
            string uncDomain = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
            string uncPassword = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");
            string fileRoot = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
            string uncUseSecurity = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");
            bool useSecurity = false;
            bool.TryParse(uncUseSecurity, out useSecurity);
            // If the _uncFile setting is empty, Substring throws here because Length - 1 is -1.
            // Otherwise a missing trailing backslash is added so file names can be appended.
            if (fileRoot.Substring(fileRoot.Length - 1, 1) != @"\")
            {
                fileRoot = fileRoot + @"\";
            }
            // When _uncUseSecurity is true, the listing, reads, outbox writes and deletes all run
            // inside the using block of an Impersonator built from the configured user name,
            // domain and password. The Impersonator is disposed when the loop ends or throws.
            if (useSecurity)
            {
                Impersonator imp = new Impersonator(uncUsername, uncDomain, uncPassword);
                using (imp)
                {
                    DirectoryInfo di = new DirectoryInfo(fileRoot);
                    foreach (FileInfo fi in di.GetFiles())
                    {
                        // The separator is added before the read. If a read fails after earlier
                        // text, a "\n" is still left behind, and the resulting empty line is
                        // dropped later by the length check in GetCIDFromString.
                        if (totalFileText != string.Empty)
                        { totalFileText += "\n"; }
                        fileText = string.Empty;
                        // Any exception from the read skips the file without deleting it.
                        try { fileText = File.ReadAllText(fileRoot + fi.Name); } catch { continue; }
                        totalFileText += fileText;
                        WriteDataToOutBox(fileText, fi.Name);
                        // The delete comes last, after the text is already added to the result. A
                        // file that fails to read is skipped and stays for the next run; another
                        // failure in this loop still ends the method, leaving earlier files removed
                        // but absent from the returned text.
                        File.Delete(fileRoot + fi.Name);
                    }
                }
            }
            else
            {
                // Same steps as the branch above, run under the identity of the current process.
                DirectoryInfo di = new DirectoryInfo(fileRoot);
                foreach (FileInfo fi in di.GetFiles())
                {
                    if (totalFileText != string.Empty)
                    { totalFileText += "\n"; }
                    fileText = string.Empty;
                    try { fileText = File.ReadAllText(fileRoot + fi.Name); } catch { continue; }
                    totalFileText += fileText;
                    WriteDataToOutBox(fileText, fi.Name);
                    File.Delete(fileRoot + fi.Name);
                }
            }
            // Empty when the folder has no files or when every read failed, because a separator is
            // only added after some text has been collected.
            return totalFileText;
        }

        /// <summary>
        /// Follows the same pattern as GetDataFromUNC over FTP: list the configured remote folder,
        /// download each name into memory, copy the text to the outbox, then delete the file on the
        /// server.
        /// </summary>
        private string GetDataFromFTP()
        {
            string fileText = string.Empty;
            string totalFileText = string.Empty;

            List<string> fileNames = new List<string>();
            string ftpURL = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpURL");
            string ftpUsername = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUserName");
            string ftpPassword = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPassword");
            string ftpFilePath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFilePath");
            FTPclient fc = new FTPclient(ftpURL, ftpUsername, ftpPassword);

            // Remote paths use "/", so the folder gets a trailing slash before names from the
            // listing are appended: "/in" plus "c1.txt" becomes "/in/c1.txt". As with the share
            // path, an empty value makes Substring throw.
            if (ftpFilePath.Substring(ftpFilePath.Length - 1, 1) != @"/")
            {
                ftpFilePath = ftpFilePath + @"/";
            }
            fileNames = fc.ListDirectory(ftpFilePath);

            foreach (string cidFileName in fileNames)
            {
                if (totalFileText != string.Empty)
                { totalFileText += "\n"; }
                fileText = string.Empty;
                // A failed download skips the name and leaves the remote file in place. An
                // exception from the outbox write or from FtpDelete is not caught and ends the
                // method.
                try { fileText = fc.DownloadToMemory(ftpFilePath + cidFileName); } catch { continue; }
                totalFileText += fileText;
                WriteDataToOutBox(fileText, cidFileName);
                fc.FtpDelete(ftpFilePath + cidFileName);
            }
            return totalFileText;
        }

        /// <summary>
        /// Public, so text that is already loaded can be parsed without touching the share or FTP.
        /// Each line that GetCIDFromString accepts becomes one CitationEntity, and the list keeps
        /// input order. data must not be null.
        /// </summary>
        public List<CitationEntity> GetCitationsFromData(string data)
        {
            List<CitationEntity> rtn = new List<CitationEntity>();

            CitationEntity entity = null;
            CIDEntity cid = null;

            // The text is split only on "\n", and empty entries are kept so the length check can
            // reject them. With CRLF input, a "\r" stays at the end of each line; the field Trim
            // calls remove it, but RawImportData keeps it.
            foreach (string item in data.Split(new string[] { "\n" }, StringSplitOptions.None))
            {
                cid = GetCIDFromString(item);
                if (cid != null)
                {
                    entity = ConvertFromCID(cid, item);
                    rtn.Add(entity);
                }
            }

            return rtn;
        }


        #region FWDR conversion methods
        /// <summary>
        /// Cuts one line into CIDEntity fields by fixed position, or returns null when the line is
        /// too short to hold a record.
        /// </summary>
        private CIDEntity GetCIDFromString(string record)
        {
            CIDEntity cid = new CIDEntity();
            // The leading space shifts the text one character right, so each Substring start
            // equals the 1-based position in the CIDEntity property comments. For example,
            // CitationNumber at positions 2-8 is read as Substring(2, 7).
            record = " " + record;

            // A length of 877 with the added space means at least 876 characters of input, which
            // reaches through Criminalindicator at position 876. Shorter lines, blank ones
            // included, return null.
            if (record.Length >= 877)
            {
                // Padding to 884 lets the last field, Fineamount at 877-883, be read from lines
                // that stop before it; it then trims to an empty string. Longer lines keep their
                // length, and anything after position 883 is ignored.
                record = record.PadRight(884);
                // Every field is trimmed, so columns filled only with spaces become empty strings.
                cid.UpdateType = record.Substring(1, 1).Trim();
                cid.CitationNumber = record.Substring(2, 7).Trim();
                cid.CheckDigit = record.Substring(9, 1).Trim();
                cid.CountyNumber = record.Substring(10, 2).Trim();
                cid.JurisdictionNumber = record.Substring(12, 2).Trim();
                cid.CityName = record.Substring(14, 20).Trim();
                cid.IssueAgencyType = record.Substring(34, 1).Trim();
                cid.IssueAgencyCode = record.Substring(35, 2).Trim();
                cid.IssueAgencyName = record.Substring(37, 20).Trim();
                cid.DayofWeek = record.Substring(57, 4).Trim();
                cid.OffenseDate = record.Substring(61, 10).Trim();
                cid.OffenseTime = record.Substring(71, 5).Trim();
                cid.OffenseTimeampm = record.Substring(76, 1).Trim();
                cid.DriverFirstName = record.Substring(77, 20).Trim();
                cid.DriverMiddleName = record.Substring(97, 20).Trim();
                cid.DriverLastName = record.Substring(117, 30).Trim();
                cid.DriverSuffix = record.Substring(147, 1).Trim();
                cid.StreetAddress = record.Substring(148, 30).Trim();
                cid.AddressdiffthanDriverLicense = record.Substring(178, 1).Trim();
                cid.City = record.Substring(179, 20).Trim();
                cid.StateofDriversAddress = record.Substring(199, 2).Trim();
                cid.ZipCode = record.Substring(201, 9).Trim();
                cid.Telephone = record.Substring(210, 10).Trim();
                cid.BirthDate = record.Substring(220, 10).Trim();
                cid.Race = record.Substring(230, 1).Trim();
                cid.Sex = record.Substring(231, 1).Trim();
                cid.Height = record.Substring(232, 3).Trim();
                cid.DriverLicenseNumber = record.Substring(235, 25).Trim();
                cid.DriverLicenseState = record.Substring(260, 2).Trim();
                cid.DriverLicenseClass = record.Substring(262, 4).Trim();
                cid.DriverLicenseExpireYear = record.Substring(266, 4).Trim();
                cid.CommercialVehicleCode = record.Substring(270, 1).Trim();
                cid.VehicleYear = record.Substring(271, 4).Trim();
                cid.VehicleMake = record.Substring(275, 15).Trim();
                cid.VehicleStyle = record.Substring(290, 10).Trim();
                cid.VehicleColor = record.Substring(300, 7).Trim();
                cid.HazardousMaterials = record.Substring(307, 1).Trim();
                cid.VehicleTagNumber = record.Substring(308, 10).Trim();
                cid.VehicleTrailerTagNumber = record.Substring(318, 10).Trim();
                cid.VehicleState = record.Substring(328, 2).Trim();
                cid.VehicleTagExpirationYear = record.Substring(330, 4).Trim();
                cid.CompanionCitation = record.Substring(334, 1).Trim();
                cid.ViolationLocation = record.Substring(335, 35).Trim();
                cid.DistanceFeet = record.Substring(370, 5).Trim();
                cid.DistanceMiles = record.Substring(375, 5).Trim();
                cid.DirectionN = record.Substring(380, 1).Trim();
                cid.DirectionS = record.Substring(381, 1).Trim();
                cid.DirectionE = record.Substring(382, 1).Trim();
                cid.DirectionW = record.Substring(383, 1).Trim();
                cid.OfNode = record.Substring(384, 10).Trim();
                cid.ActualSpeed = record.Substring(394, 3).Trim();
                cid.PostedSpeed = record.Substring(397, 2).Trim();
                cid.Hwy4Lane = record.Substring(399, 1).Trim();
                cid.HwyInterstate = record.Substring(400, 1).Trim();
                cid.ViolationCareless = record.Substring(401, 1).Trim();
                cid.ViolationDevice = record.Substring(402, 1).Trim();
                cid.ViolationRow = record.Substring(403, 1).Trim();
                cid.ViolationLane = record.Substring(404, 1).Trim();
                cid.ViolationPassing = record.Substring(405, 1).Trim();
                cid.ViolationChild = record.Substring(406, 1).Trim();
                cid.ViolationDUI = record.Substring(407, 1).Trim();
                cid.AlcoholLevel = record.Substring(408, 4).Trim();
                cid.ViolationSeatbelt = record.Substring(412, 1).Trim();
                cid.ViolationEquipment = record.Substring(413, 1).Trim();
                cid.ViolationTagExpired = record.Substring(414, 1).Trim();
                cid.ViolationTagLess = record.Substring(415, 1).Trim();
                cid.ViolationTagMore = record.Substring(416, 1).Trim();
                cid.ViolationInsurance = record.Substring(417, 1).Trim();
                cid.ViolationExpiredDriverLicense = record.Substring(418, 1).Trim();
                cid.ViolationExpDrLicenseLess = record.Substring(419, 1).Trim();
                cid.ViolationExpDrLicenseMore = record.Substring(420, 1).Trim();
                cid.ViolationInvalidDriverLicense = record.Substring(421, 1).Trim();
                cid.ViolationSuspendedLicense = record.Substring(422, 1).Trim();
                cid.OtherComments = record.Substring(423, 90).Trim();
                cid.ViolationCode = record.Substring(513, 3).Trim();
                cid.FLDLEditOverride = record.Substring(516, 1).Trim();
                cid.StateStatuteIndicator = record.Substring(517, 1).Trim();
                cid.Section = record.Substring(518, 11).Trim();
                cid.SubSection = record.Substring(529, 11).Trim();
                cid.CrashY = record.Substring(540, 1).Trim();
                cid.CrashN = record.Substring(541, 1).Trim();
                cid.PropertyDamageY = record.Substring(542, 1).Trim();
                cid.PropertyDamageN = record.Substring(543, 1).Trim();
                cid.PropertyDamageAmount = record.Substring(544, 6).Trim();
                cid.InjuryY = record.Substring(550, 1).Trim();
                cid.InjuryN = record.Substring(551, 1).Trim();
                cid.SeriousInjuryY = record.Substring(552, 1).Trim();
                cid.SeriousInjuryN = record.Substring(553, 1).Trim();
                cid.FatalInjuryY = record.Substring(554, 1).Trim();
                cid.FatalInjuryN = record.Substring(555, 1).Trim();
                cid.MethodofArrest = record.Substring(556, 1).Trim();
                cid.CriminalViolCourtAppRequired = record.Substring(557, 1).Trim();
                cid.InfractionCourtAppRequired = record.Substring(558,1).Trim();
                cid.InfractionCourtNoAppRequired = record.Substring(559,1).Trim();
                cid.CourtDate = record.Substring(560, 10).Trim();
                cid.CourtTime = record.Substring(570,5).Trim();
                cid.CourtName = record.Substring(575, 30).Trim();
                cid.CourtAddress1 = record.Substring(605, 50).Trim();
                cid.CourtCity = record.Substring(655, 20).Trim();
                cid.CourtState = record.Substring(675, 2).Trim();
                cid.CourtZip = record.Substring(677, 9).Trim();
                cid.ArrestDeliveredTo = record.Substring(686, 22).Trim();
                cid.ArrestDeliveredDate = record.Substring(708, 10).Trim();
                cid.OfficerRank = record.Substring(718, 10).Trim();
                cid.OfficerFirstName = record.Substring(728, 15).Trim();
                cid.OfficerMiddleName = record.Substring(743, 15).Trim();
                cid.OfficerLastName = record.Substring(758, 20).Trim();
                cid.OfficerBadgeNumber = record.Substring(778, 10).Trim();
                cid.OfficerID = record.Substring(788, 5).Trim();
                cid.TrooperUnit = record.Substring(793, 15).Trim();
                cid.BAL08orAbove = record.Substring(808, 1).Trim();
                cid.DUIRefuse = record.Substring(809, 1).Trim();
                cid.DUIlicensesurrenderedYes = record.Substring(810, 1).Trim();
                cid.DUIlicensesurrenderedNo = record.Substring(811, 1).Trim();
                cid.DUIlicenseRSN = record.Substring(812, 20).Trim();
                cid.DUIeligibleY = record.Substring(832, 1).Trim();
                cid.DUIeligibleN = record.Substring(833, 1).Trim();
                cid.DUIeligibleRSN = record.Substring(834, 20).Trim();
                cid.DUIBARoff = record.Substring(854, 20).Trim();
                cid.Status = record.Substring(874, 1).Trim();
                cid.AggressiveDriverFlag = record.Substring(875, 1).Trim();
                cid.Criminalindicator = record.Substring(876, 1).Trim();
                cid.Fineamount = record.Substring(877, 7).Trim();
            }
            else { return null; }

            return cid;
        }

        /// <summary>
        /// Maps a parsed CIDEntity onto a CitationEntity and stores the line exactly as split,
        /// without the added space, in RawImportData. CitationEntity members with no column in the
        /// record are set to empty strings, false or zero.
        /// </summary>
        private CitationEntity ConvertFromCID(CIDEntity cid, string rawData)
        {
            CitationEntity entity = new CitationEntity();

            entity.RawImportData = rawData;
            #region CID to CitationEntity
            entity.UpdateType = cid.UpdateType;
            entity.CitationNumber = cid.CitationNumber;
            entity.CheckDigit = cid.CheckDigit;
            // ViolationCountyName receives the two-character county number as it stands.
            entity.ViolationCountyName = cid.CountyNumber;
            entity.ViolationCityName = cid.CityName;
            // CitationDate is fixed at DateTime.MinValue; only ViolationDate comes from the
            // record.
            entity.CitationDate = DateTime.MinValue;
            DateTime tmpDate = DateTime.MinValue;
            // DateTime.TryParse uses the current culture and sets tmpDate to DateTime.MinValue
            // when the text does not parse, for example an empty OffenseDate. DOB and CourtDate
            // below follow the same rule.
            DateTime.TryParse(cid.OffenseDate, out tmpDate);
            entity.ViolationDate = tmpDate;
            entity.Agency = cid.IssueAgencyName;
            entity.JurisdictionNumber = cid.JurisdictionNumber;
            entity.OfficerBadgeNumber = cid.OfficerBadgeNumber;
            entity.Officer2IDNumber = string.Empty;
            entity.Officer2Name = string.Empty;
            entity.Officer3IDNumber = string.Empty;
            #region Call Court Type ID
            // The setting is read once per record. A value that trims to a positive integer, such
            // as " 12 " giving 12, sets SecretDefaultCourtTypeID. Null, empty, zero, negative or
            // non-numeric text leaves that property at its initial value.
            string courtTypeID = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_courttypeid") ?? "";
            courtTypeID = courtTypeID.Trim();
            int intCourtTypeID = 0;
            int.TryParse(courtTypeID, out intCourtTypeID);
            if (intCourtTypeID > 0)
                entity.SecretDefaultCourtTypeID = intCourtTypeID;
            #endregion
            entity.Officer3Name = string.Empty;
            entity.OfficerFirstName = cid.OfficerFirstName;
            entity.OfficerMiddleName = cid.OfficerMiddleName;
            entity.OfficerLastName = cid.OfficerLastName;
            entity.OfficerName = string.Empty;
            entity.FirstName = cid.DriverFirstName;
            entity.MiddleName = cid.DriverMiddleName;
            entity.LastName = cid.DriverLastName;
            entity.Suffix = cid.DriverSuffix;
            entity.Address1 = cid.StreetAddress;
            entity.State = cid.StateofDriversAddress;
            entity.City = cid.City;
            entity.Zip = cid.ZipCode;
            entity.Gender = cid.Sex;
            entity.Race = cid.Race;
            tmpDate = DateTime.MinValue;
            DateTime.TryParse(cid.BirthDate, out tmpDate);
            entity.DOB = tmpDate;
            entity.SSN = string.Empty;
            entity.Height = cid.Height;
            entity.Weight = string.Empty;
            entity.EyeColor = string.Empty;
            entity.HairColor = string.Empty;
            entity.InPossOfLicense = false;
            entity.DriversLicenseState = cid.DriverLicenseState;
            entity.DriversLicenseNumber = cid.DriverLicenseNumber;
            entity.DriversLicenseClass = cid.DriverLicenseClass;
            entity.VehicleType = string.Empty;
            // A one-character flag counts as true only for "y" or "Y"; blank or any other value
            // gives false. BACRefused, CompanionCitation and Crash below follow the same rule, and
            // Crash reads only the CrashY column.
            entity.HazardousMaterials = (cid.HazardousMaterials.Trim().ToLower() == "y");
            entity.VehicleYear = cid.VehicleYear;
            entity.VehicleMake = cid.VehicleMake;
            entity.VehicleStyle = cid.VehicleStyle;
            entity.VehicleColor = cid.VehicleColor;
            entity.VehicleOwner = string.Empty;
            entity.VehicleAddress = string.Empty;
            entity.VehicleTagNumber = cid.VehicleTagNumber;
            entity.VehicleState = cid.VehicleState;
            entity.VehicleTagExpirationYear = cid.VehicleTagExpirationYear;
            entity.ViolationLocation = cid.ViolationLocation;
            // Section and SubSection, already trimmed, are joined with no separator: "12.34" and
            // "5" give "12.345".
            entity.StatuteNumber = cid.Section + cid.SubSection;
            entity.StatuteDescription = string.Empty;
            entity.ViolationCode = cid.ViolationCode;
            entity.StateStatuteNum = string.Empty;
            entity.ActualSpeed = cid.ActualSpeed;
            entity.PostedSpeed = cid.PostedSpeed;
            decimal decTmp = 0;
            // AlcoholLevel is parsed with decimal.TryParse in the current culture, so ".08" gives
            // 0.08. Blank or unparsable text gives 0.
            decimal.TryParse(cid.AlcoholLevel, out decTmp);
            entity.BAC = decTmp;
            entity.UCRCode = string.Empty;
            entity.MileNo = string.Empty;
            entity.RoadCd = string.Empty;
            entity.BACRefused = (cid.DUIRefuse.Trim().ToLower() == "y");
            entity.CompanionCitation = (cid.CompanionCitation.Trim().ToLower() == "y");
            entity.Crash = (cid.CrashY.Trim().ToLower() == "y");
            entity.CourtHouse = cid.CourtName;
            entity.CourtAddressLine1 = cid.CourtAddress1;
            entity.CourtAddressLine2 = string.Empty;
            tmpDate = DateTime.MinValue;
            DateTime.TryParse(cid.CourtDate, out tmpDate);
            entity.CourtDate = tmpDate;
            entity.Phone = string.Empty;
            entity.CaseID = 0;
            entity.CaseNumber = string.Empty;
            // Each entity built here asks for a pending case and carries a CaseID of 0 and an
            // empty CaseNumber.
            entity.CreatePendingCase = true;
            entity.ParkingMeterNumber = string.Empty;
            entity.PullPartyInfoFromTag = false;
            entity.Comments = string.Empty;
            #endregion
            return entity;
        }
        #endregion
    }
}
