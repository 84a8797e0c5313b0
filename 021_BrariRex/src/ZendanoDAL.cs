/*
 * Pulls raw citation XML records from a UNC folder, an FTP directory or both, and turns each
 * record into a CitationEntity for the ICitationDataDAO caller. GetCitations drives the flow:
 * GetCitationData checks two prefixed flags, the fetch methods read, copy to an outbox and then
 * delete each source file, GetZendanoFromString deserializes each text, and ConvertFromZendano
 * maps the parsed record onto the output entity. Every setting is read from
 * CitationServiceSettingSingleton under a key built from DAOPrefix, so DAOPrefix must be set
 * before GetCitations is called.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml;
using CitationDataReader;
using RalvaTor;
using System.Xml.Serialization;

namespace BrariRex
{
    public class ZendanoDAL : ICitationDataDAO
    {
        #region ICitationDataDAO Members
        /// <summary>
        /// Prefix joined to every setting key this class reads, e.g. a prefix "Zen" makes the UNC
        /// flag key "Zen_UseUNCToGetData".
        /// </summary>
        public string DAOPrefix { get; set; }

        /// <summary>
        /// Each call consumes the source files it reads successfully, so a second call returns only
        /// records that arrived or were locked since the first.
        /// </summary>
        public List<CitationEntity> GetCitations()
        {
           return GetCitationData();
        }

        public string ValidateCitationData(string xmlCitation, byte[] pdfCitation, byte[] pdfAdditionalInfo, string securityKey, string courtCodes)
        {
            //Not implemented, so just return a string to keep the compiler happy.
            return new NotImplementedException().ToString();
        }
        #endregion

        #region private methods

        /// <summary>
        /// Get Citation Data
        /// </summary>
        /// <returns></returns>
        private List<CitationEntity> GetCitationData()
        {
            // Starts empty so that, with the UNC flag off, the FTP results are added to an empty
            // list and, with both flags off, the result is an empty list.
            var strData = new List<string>();
            // To use UNC, the prefixed _UseUNCToGetData setting must be true
            var uNC = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_UseUNCToGetData");
            var bUNC = false;
            // A missing or unparseable setting leaves bUNC false, so UNC reading is opt-in.
            bool.TryParse(uNC, out bUNC);
            if (bUNC)
                strData = GetDataFromUNC();

            // To use FTP, the prefixed _UseFTPToGetData setting must be true
            var ftp = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_UseFTPToGetData");
            var bFTP = false;
            bool.TryParse(ftp, out bFTP);
            // When both flags are true, the FTP result is appended to the UNC list.
            if (bFTP)
                strData.AddRange(GetDataFromFTP());

            // Records keep their fetch order, UNC files first and then FTP files.
            var citations = GetCitationsFromData(strData);

            return citations;
        }

        /// <summary>
        /// Saves a timestamped text copy of one raw record in the folder named by the prefixed
        /// _OutBox setting, e.g. prefix "cite1.xml" gives "cite1.xml_data_&lt;yyyy-MM-dd
        /// HH-mm-ss-fff&gt;.txt".
        /// </summary>
        private void WriteDataToOutBox(string data, string filePrefix)
        {
            // Null, empty and whitespace-only records produce no file.
            if ((data ?? "").Trim() == "") return;

            var outBox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_OutBox");

            // An empty _OutBox setting turns the copy off entirely.
            if (outBox != string.Empty)
            {
                // Ensures the folder ends in a backslash before the file name is appended, e.g.
                // "D:\out" becomes "D:\out\".
                if (outBox.Substring(outBox.Length - 1, 1) != "\\")
                    outBox = outBox + "\\";

                // write data on local drive in outbox folder with date time stamp
                using (var outFile1 = new StreamWriter(outBox + filePrefix + "_data_" + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt"))
                    outFile1.WriteLine(data);
            }
        }

        /// <summary>
        /// Reads every file in the prefixed _uncFile folder, returns their texts and deletes each
        /// file once it is read and copied to the outbox; files that are locked or unreadable stay
        /// for a later call.
        /// </summary>
        private List<string> GetDataFromUNC()
        {
            var receivedata = string.Empty;
            var rData = new List<string>();

            // Get data over unc folder
            // Read setting from config file
            var un = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_uncUserName");
            var dm = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_uncDomain");
            var pswd = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_uncPassword");
            var fl = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_uncFile");
            var sec = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_uncUseSecurity");
            var useSecurity = false;
            // An unparseable _uncUseSecurity value leaves useSecurity false, which takes the
            // branch that reads without credentials.
            bool.TryParse(sec, out useSecurity);

            // The folder setting must be non-empty, since Substring on an empty path throws before
            // any file is read.
            if (fl.Substring(fl.Length - 1, 1) != "\\")
                fl = fl + "\\"; // Add terminating '\' to forderpath

            if (useSecurity)
            {
                // Listing, reading and deleting all happen inside this using block, so the
                // Impersonator built from the user name, domain and password stays in place for
                // all of them and is disposed after the loop.
                using (var imp = new Impersonator(un, dm, pswd))
                {
                    var tmpDirectory = new DirectoryInfo(fl);
                    foreach (FileInfo file in tmpDirectory.GetFiles())
                    {
                        try
                        {
                            // Opening with FileShare.None fails with an IOException while another
                            // process still holds the file, so a file that is still being written
                            // is skipped rather than read half-written.
                            using (file.Open(FileMode.Open, FileAccess.ReadWrite, FileShare.None)) { } //continue
                        }
                        catch (IOException)
                        {
                            // The file is still open, try again later
                            continue;
                        }

                        receivedata = string.Empty;
                        // A failed read skips the file without deleting it, so it is tried again
                        // on the next call.
                        try { receivedata = File.ReadAllText(fl + file.Name); } catch { continue; }
                        rData.Add(receivedata);
                        // The outbox copy is written before the delete, so if writing the copy
                        // throws, the source file is not deleted.
                        this.WriteDataToOutBox(receivedata, file.Name);
                        // Data was read, delete the file from unc
                        File.Delete(fl + file.Name);
                    }
                }
            }
            else
            {
                // Same loop as the secured branch but under the current account; @fl is the same
                // variable as fl.
                var directory = new DirectoryInfo(@fl);
                foreach (FileInfo file in directory.GetFiles())
                {
                    try
                    {
                        using (file.Open(FileMode.Open, FileAccess.ReadWrite, FileShare.None)) { } //continue
                    }
                    catch (IOException)
                    {
                        // The file is still open, try again later
                        continue;
                    }

                    receivedata = string.Empty;
                    try { receivedata = File.ReadAllText(fl + file.Name); } catch { continue; }
                    rData.Add(receivedata);
                    this.WriteDataToOutBox(receivedata, file.Name);
                    // Data was read, delete the file from unc
                    File.Delete(fl + file.Name);
                }
            }

            return rData;
        }

        /// <summary>
        /// Downloads every file listed in the prefixed _ftpFilePath directory, returns their texts
        /// and deletes each one from the server after it is copied to the outbox.
        /// </summary>
        private List<string> GetDataFromFTP()
        {
            var receivedata = string.Empty;
            var rData = new List<string>();

            // Get data over ftp
            var ftpUrl = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_ftpURL");
            var uname = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_ftpUserName");
            var pswd = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_ftpPassword");
            var ftpFilePath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_ftpFilePath");

            var usePassive = true; // default
            // The passive flag is read from ProcessPaymentsSettingSingleton; bParse records
            // whether it parsed.
            var bParse = bool.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUsePassive"), out usePassive);

            var ftpClient = new FTPclient(ftpUrl, uname, pswd);
            // A missing or unparseable value falls back to passive mode.
            ftpClient.UsePassive = bParse ? usePassive : true;

            // Ensures the path ends in "/" so each listed name can be appended, e.g. "/in" plus
            // "a.xml" gives "/in/a.xml".
            if (ftpFilePath.Substring(ftpFilePath.Length - 1, 1) != "/")
                ftpFilePath = ftpFilePath + "/";

            var fileNames = ftpClient.ListDirectory(ftpFilePath);
            foreach (var nm in fileNames)
            {
                receivedata = string.Empty;
                // A failed download skips the name and leaves the file on the server for the next
                // call.
                try { receivedata = ftpClient.DownloadToMemory(ftpFilePath + nm); } catch { continue; }

                rData.Add(receivedata);
                this.WriteDataToOutBox(receivedata, nm);
                // Data was read, delete the file from ftp
                ftpClient.FtpDelete(ftpFilePath + nm);
            }

            return rData;
        }

        /// <summary>
        /// Translates a string of data to a collection of Citation Entities
        /// Data may come from a multitude of places for whatever reason
        /// </summary>
        /// <param name="data"></param>
        /// <returns></returns>
        private List<CitationEntity> GetCitationsFromData(List<string> data)
        {
            // Returns one entity per record that deserializes; the input order is kept.
            var retval = new List<CitationEntity>();

            CitationEntity localCite = null;
            ZendanoEntity zendano;
            
            foreach (var str in data)
            {
                // get entity from string
                zendano = GetZendanoFromString(str);
                // Records that fail to parse come back as null and are dropped without any error.
                if (zendano != null)
                {
                    localCite = ConvertFromZendano(zendano, str);
                    retval.Add(localCite); // add to list to be returned to the FENRIZA UI
                }
            }

            return retval;
        }

        /// <summary>
        /// Converts from ZendanoEntity to CitationEntity
        /// </summary>
        /// <param name="zendano"></param>
        /// <param name="rawData"></param>
        /// <returns></returns>
        private CitationEntity ConvertFromZendano(ZendanoEntity zendano, string rawData)
        {
            // Builds a CitationEntity from the parsed record, keeping the untouched text in
            // RawImportData; fields with no source are set to empty strings, false, zero or
            // DateTime.MinValue, and only the first driver, registration and offense are used.
            var entity = new CitationEntity();

            entity.RawImportData = rawData;
            entity.UpdateType = string.Empty;
            entity.ViolationCountyName = string.Empty;
            entity.ViolationCityName = string.Empty;
            entity.JurisdictionNumber = string.Empty;
            entity.BAC = 0;
            // Hyphens are stripped, e.g. "12-345-6" becomes "123456".
            entity.CitationNumber = zendano.AgencyCitationNumber.Replace("-", string.Empty);
            entity.CheckDigit = zendano.CheckDigit;
            entity.ViolationDate = zendano.CitationDate;
            entity.Agency = (zendano.AgencyName ?? "").Trim();
            var defAg = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_defaultagency") ?? "").Trim();
            var agency = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_useagency") ?? "").Trim();
            // Agency precedence: a non-blank _useagency setting overrides the record, otherwise
            // the trimmed AgencyName is kept, and if that is blank the _defaultagency setting is
            // used.
            if (agency != string.Empty)
                entity.Agency = agency;
            if (entity.Agency == string.Empty)
                entity.Agency = defAg;
            var defJR = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_defaultjurisdiction") ?? "").Trim();
            var jurisdiction = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_usejurisdiction") ?? "").Trim();
            // JurisdictionNumber starts empty, so a non-blank _usejurisdiction wins and otherwise
            // _defaultjurisdiction is used.
            if (jurisdiction != string.Empty)
                entity.JurisdictionNumber = jurisdiction;
            if (entity.JurisdictionNumber == string.Empty)
                entity.JurisdictionNumber = defJR;
            entity.OfficerBadgeNumber = zendano.BadgeNumber;
            entity.Officer2IDNumber = string.Empty;
            entity.Officer2Name = string.Empty;
            entity.Officer3IDNumber = string.Empty;
            var courtTypeId = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_courttypeid") ?? "").Trim();
            var ctype = 0;
            int.TryParse(courtTypeId, out ctype);
            // Only a positive parsed _courttypeid sets the court type; zero, negative or
            // unparseable values leave it unassigned here.
            if (ctype > 0)
                entity.SecretDefaultCourtTypeID = ctype;
            entity.Officer3Name = string.Empty;
            // The name is split on single spaces and only the first two pieces are used: "John
            // Smith" gives first "John" and last "Smith", and "John A Smith" gives last "A". Split
            // always returns at least one piece, so an empty name gives an empty first name.
            var names = zendano.OfficerName.Split(' ');
            entity.OfficerFirstName = names.Count() > 0 ? names[0] : string.Empty;
            entity.OfficerMiddleName = string.Empty;
            entity.OfficerLastName = names.Count() > 1 ? names[1] : string.Empty;
            entity.OfficerName = string.Empty;
            // get driver attributes
            CitationDriver driver = null;
            // Without a driver in the record, the driver fields are not assigned here.
            if (zendano.CitationDrivers.Count > 0)
            {
                driver = zendano.CitationDrivers[0];
                entity.FirstName = driver.FirstName;
                entity.MiddleName = driver.MiddleName;
                entity.LastName = driver.LastName;
                entity.Suffix = string.Empty;
                entity.Address1 = driver.StreetAddress;
                entity.State = driver.State;
                entity.City = driver.City;
                entity.Zip = driver.ZipCode;
                entity.Gender = driver.Gender;
                entity.Race = driver.Race;
                entity.DOB = driver.DOB;
                entity.SSN = string.Empty;
                entity.Height = driver.Height;
                entity.Weight = string.Empty;
                entity.EyeColor = string.Empty;
                entity.HairColor = string.Empty;
                entity.DriversLicenseClass = driver.Class;
                entity.DriversLicenseState = driver.DLState;
                entity.DriversLicenseNumber = driver.DLNumber;
                entity.DLExpiredYear = driver.YearLicenseExp;
                entity.AddressDiffThanDL = driver.DifferentThanDL;
            }
            entity.InPossOfLicense = false;
            // get vehicle attributes
            CitationRegistration registration = null;
            if (zendano.CitationRegistrations.Count > 0)
            {
                registration = zendano.CitationRegistrations[0];
                entity.VehicleType = string.Empty;
                entity.HazardousMaterials = registration.HazMat;
                // A year of 0 or less, the constructor default, becomes an empty string, e.g. 2015
                // gives "2015" and 0 gives "".
                entity.VehicleYear = registration.YearVeh > 0 ? registration.YearVeh.ToString() : string.Empty;
                entity.VehicleMake = registration.MakeVeh;
                entity.VehicleStyle = registration.StyleVeh;
                entity.VehicleColor = registration.ColorVeh;
                entity.VehicleOwner = string.Empty;
                entity.VehicleAddress = string.Empty;
                entity.VehicleTagNumber = registration.LicenseNumber;
                entity.VehicleState = registration.LicenseState;
                entity.VehicleTagExpirationYear = registration.YearTagExp > 0 ? registration.YearTagExp.ToString() : string.Empty;
                entity.CommercialVehicle = registration.CommMtrVeh;
                entity.Passenger16 = registration.Pass16Checkbox;
                entity.Motorcycle = registration.McycleCheckbox;
            }
            // The two street parts are joined with a space, so an empty second street leaves a
            // trailing space.
            entity.ViolationLocation = zendano.LocStreet1 + " " + zendano.LocStreet2;
            // get offense attributes
            CitationOffense offense = null;
            if (zendano.CitationOffenses.Count > 0)
            {
                offense = zendano.CitationOffenses[0];
                // e.g. "316.183(2)" becomes "3161832" here, while ViolationCode keeps
                // "316.183(2)".
                entity.StatuteNumber = offense.StatuteSection.Replace(".", string.Empty).Replace("(",string.Empty).Replace(")",string.Empty); //Remove periods and parentheses
                entity.StatuteDescription = string.Empty;
                entity.ViolationCode = offense.StatuteSection;
                entity.StateStatuteNum = string.Empty;
                // An empty value or "-1" becomes "0"; any other text is passed through, e.g. "45"
                // stays "45".
                entity.ActualSpeed = offense.MPH.Length > 0 ? offense.MPH != "-1" ? offense.MPH : "0" : "0";
                entity.PostedSpeed = offense.MPHPosted.Length > 0 ? offense.MPHPosted != "-1" ? offense.MPHPosted : "0" : "0";
                entity.Crash = offense.Crash;
                entity.OtherComments = offense.Comments1;
                entity.PropertyDamage = offense.PropDam;
                // Negative amounts become 0.
                entity.PropertyDamageAmount = offense.PropDamAmount > 0 ? offense.PropDamAmount : 0;
                entity.Injury = offense.InjuryToAnother;
                entity.SeriousInjury = offense.SeriousInjuryToAnother;
                entity.FatalInjury = offense.Fatal;
                entity.AggressiveDriver = offense.AggressiveDriving;
                // Strictly greater than 8: a BAL of 9 sets the flag, exactly 8 does not.
                entity.BAL08OrAbove = offense.BAL > 8 ? true : false;
            }
            
            entity.UCRCode = string.Empty;
            entity.MileNo = string.Empty;
            entity.RoadCd = string.Empty;
            entity.BACRefused = false;
            entity.CompanionCitation = zendano.CompanionCitations;
            entity.CourtHouse = zendano.CourtName;
            entity.CourtAddressLine1 = zendano.CourtAdd1;
            entity.CourtAddressLine2 = zendano.CourtAdd2;
            entity.CourtDate = zendano.CourtAppear;
            entity.Phone = string.Empty;
            entity.CaseID = 0;
            entity.CaseNumber = string.Empty;
            entity.CreatePendingCase = true;
            entity.ParkingMeterNumber = string.Empty;
            entity.PullPartyInfoFromTag = false;
            entity.Comments = string.Empty;
            entity.VehicleTrailerTagNumber = string.Empty;
            // Negative distances become 0.
            entity.DistanceFeet = zendano.LocFeet > 0 ? zendano.LocFeet : 0;
            entity.DistanceMiles = zendano.LocMiles > 0 ? zendano.LocMiles : 0;
            entity.DirectionN = false;
            entity.DirectionS = false;
            entity.DirectionE = false;
            entity.DirectionW = false;
            entity.OfNode = 0;
            entity.ViolationCarelessDriving = false;
            entity.ViolationDevice = false;
            entity.ViolationROW = false;
            entity.ViolationLane = false;
            entity.ViolationPassing = false;
            entity.ViolationChildRestraint = false;
            entity.ViolationDUI = false;
            entity.ViolationSeatbelt = false;
            entity.ViolationEquipment = false;
            entity.ViolationTagExpired = false;
            entity.ViolationTagExpiredLess = false;
            entity.ViolationTagExpiredMore = false;
            entity.ViolationInsurance = false;
            entity.ViolationDLExpired = false;
            entity.ViolationDLExpiredLess = false;
            entity.ViolationDLExpiredMore = false;
            entity.ViolationNoDL = false;
            entity.ViolationSuspendedDL = false;
            entity.MethodOfArrest = 0;
            entity.CriminalCourtAppearanceRequired = false;
            // CourtAppear stays DateTime.MinValue when the XML gives no appearance date, so any
            // real date marks an appearance as required.
            entity.InfractionCourtAppearanceRequired = zendano.CourtAppear != DateTime.MinValue; ;
            entity.ArrestDeliveredTo = string.Empty;
            entity.ArrestDeliveredDate = DateTime.MinValue;
            entity.TrooperRank = zendano.OfficerRank;
            entity.TrooperID = zendano.OfficerID.ToString();
            entity.TrooperUnit = zendano.TroopUnit;
            entity.DUILicenseSurrendered = false;
            entity.DUILicenseNotSurrenderedReason = string.Empty;
            entity.DUITemporaryPermitEligible = false;
            entity.DUITemporaryPermitNotEligibleReason = string.Empty;
            entity.DUIBAROffice = string.Empty;
            // Any positive fine marks the citation criminal; a fine of 0 leaves it false.
            entity.CriminalIndicator = zendano.Fine > 0;
            entity.FineAmount = zendano.Fine;
            entity.IssueAgencyType = zendano.AgencyType;
            // Any non-blank AgencyType yields code "1"; a blank or whitespace type yields an empty
            // code.
            entity.IssueAgencyCode = !string.IsNullOrEmpty(zendano.AgencyType.Trim()) ? "1" : string.Empty;
            // A day number of 0 or less becomes an empty string.
            entity.DayOfWeek = zendano.DayOfWeek > 0 ? zendano.DayOfWeek.ToString() : string.Empty;
            entity.Telephone = string.Empty;
            entity.Hwy4Lane = false;
            entity.HwyInterstate = false;
            entity.Filler = string.Empty;
            entity.StateStatuteInd = false;
            entity.CourtCity = string.Empty;
            entity.CourtState = string.Empty;
            entity.CourtZip = string.Empty;
            entity.Status = string.Empty;
            entity.FormVersion = string.Empty;

            return entity;
        }

        /// <summary>
        /// Convert string representing a CD to a CD DTO from string passed in as XML
        /// </summary>
        /// <param name="record"></param>
        /// <returns></returns>
        public ZendanoEntity GetZendanoFromString(string record)
        {
            //This program fails unless we  replace "<Citation" with "<ZendanoEntity" into <ZendanoEntity...  and "</Citation>" with "</ZendanoEntity>" into </ZendanoEntity>"
            // this is necessary for proper deserialization
            record = record.Replace("<Citation ", "<ZendanoEntity ").Replace("</Citation>", "</ZendanoEntity>");
            // The incoming root is <Citation ...> while XmlSerializer expects a root named after
            // the type, so the renaming above must come first; only an opening tag followed by a
            // space is renamed, e.g. <Citation id="1">.
            try
            {
                // Get ZendanoEntity from string
                var xSerializer = new XmlSerializer(typeof(ZendanoEntity));
                var strReader = new StringReader(record);
                // DTDs are prohibited and no resolver is set, so input with a DOCTYPE throws here
                // and ends in the catch.
                var xmlReader = XmlReader.Create(strReader, new XmlReaderSettings { DtdProcessing = DtdProcessing.Prohibit, XmlResolver = null });
                object obj = xSerializer.Deserialize(xmlReader);
                return obj as ZendanoEntity;
            }
            catch (Exception)
            {
                // Any parse or mapping failure gives null, which GetCitationsFromData drops.
                return null;
            }
        }
        #endregion
    }
}
