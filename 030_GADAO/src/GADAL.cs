/*
 * Collects traffic citation XML files from a network share, an FTP folder or both, and turns each
 * one into a CitationEntity, with every setting looked up under a key built from DAOPrefix.
 * GetCitations runs GetCitationData, which gathers raw text keyed by source path through
 * GetDataFromUNC and GetDataFromFTP. Both of those hand a list of file names to GetData, which
 * reads each .xml file, copies its text to the outbox folder, deletes it at the source, and then
 * moves .tif images from the source into the outbox. GetCitationsFromData then deserializes each
 * record through GetCitationEntityFromString and writes up any record that fails in the error box,
 * moving its outbox files there too. The FTP client created during collection is passed down this
 * chain rather than stored on the instance.
 */
using CitationDataReader;
using RalvaTor;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Serialization;

namespace GADAO
{
    /// <summary>
    /// Settings are read from CitationServiceSettingSingleton on each call rather than kept in
    /// fields, so the only instance state is DAOPrefix.
    /// </summary>
    public class GADAL : ICitationDataDAO
    {
        /// <summary>
        /// Source files are deleted as they are read, so each call consumes what it returns. A
        /// later call sees only new files, or files that could not be read or deleted earlier.
        /// </summary>
        public List<CitationEntity> GetCitations()
        {
            return GetCitationData();
        }

        private List<CitationEntity> GetCitationData()
        {
            Dictionary<string, string> citationRecords = new Dictionary<string, string>();

            // bool.TryParse leaves false for a missing or unparsable value, so a source is used
            // only when its setting parses as true in any letter case. With neither source on, the
            // dictionary stays empty and an empty list comes back.
            string useUNCString = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseUNCToGetData");
            bool useUNC = false;
            bool.TryParse(useUNCString, out useUNC);
            if (useUNC) { citationRecords = GetDataFromUNC(); }

            string useFTPString = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseFTPToGetData");
            bool useFTP = false;
            bool.TryParse(useFTPString, out useFTP);
            FTPclient ftpInstance = null;
            // When both sources are enabled, the FTP records are added to the share records, so
            // both are mapped.
            if (useFTP) { foreach (KeyValuePair<string, string> kv in GetDataFromFTP(out ftpInstance)) { citationRecords[kv.Key] = kv.Value; } }

            // ftpInstance stays null unless FTP was used. It is passed on together with the flag.
            return GetCitationsFromData(citationRecords, useFTP, ftpInstance);
        }

        #region ICitationDataDAO Members

        /// <summary>
        /// Prepended to every per-source setting key, so it must be set before GetCitations runs.
        /// For example, a prefix "X" reads "X_OutBox" and "X_ftpURL"; KeepOriginalFileName is the
        /// one key read without it.
        /// </summary>
        public string DAOPrefix { get; set; }

        public string ValidateCitationData(string xmlCitation, byte[] pdfCitation, byte[] pdfAdditionalInfo, string securityKey, string courtCodes)
        {
            return new NotImplementedException().ToString();
        }

        #endregion

        #region Private Data Getters

        /// <summary>
        /// Returns the share's .xml contents keyed by full path. GetData removes the files from the
        /// share as a side effect.
        /// </summary>
        private Dictionary<string, string> GetDataFromUNC()
        {
            string filePath = string.Empty;
            Dictionary<string, string> res = new Dictionary<string, string>();
            string username = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
            string domain = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
            string password = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");
            string mainPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
            string useSecurity = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");
            bool bUseSecurity = false;
            bool.TryParse(useSecurity, out bUseSecurity);
            // The last character is taken with Substring, so an empty path setting throws here. A
            // path "share\in" becomes "share\in\", which keeps the Path.Combine results and the
            // outbox names consistent.
            if (mainPath.Substring(mainPath.Length - 1, 1) != "\\") { mainPath += "\\"; }

            if (bUseSecurity)
            {
                // While the Impersonator is in scope, the listing, the reads, the outbox writes
                // and the deletes in GetData all run under the configured account. Disposing it at
                // the end of the block ends that scope.
                using (Impersonator user = new Impersonator(username, domain, password))
                {
                    DirectoryInfo di = new DirectoryInfo(mainPath);
                    // GetFiles with no pattern lists only the top folder, and only the bare names
                    // are passed on; GetData rebuilds full paths from mainPath.
                    FileInfo[] files = di.GetFiles();
                    res = GetData(files.Select(x => x.Name), mainPath);
                }
            }
            else
            {
                DirectoryInfo di = new DirectoryInfo(mainPath);
                FileInfo[] files = di.GetFiles();
                res = GetData(files.Select(x => x.Name), mainPath);
            }

            return res;
        }

        /// <summary>
        /// Creates the FTP client and returns it through the out parameter, so the caller can reuse
        /// the same connection settings later.
        /// </summary>
        private Dictionary<string, string> GetDataFromFTP(out FTPclient ftp)
        {
            string filePath = string.Empty;
            Dictionary<string, string> res = new Dictionary<string, string>();
            string url = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpURL");
            string username = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUserName");
            string password = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPassword");
            string mainPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFilePath");
            bool ftpUsePassive = true;
            bool bgetUsePassive = bool.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUsePassive"), out ftpUsePassive);
            ftp = new FTPclient(url, username, password);
            // Passive mode takes the parsed setting only when parsing succeeded; a missing or
            // unparsable value falls back to passive.
            ftp.UsePassive = bgetUsePassive ? ftpUsePassive : true;
            // FTP paths use a forward slash, so a path "in" becomes "in/" before listing.
            if (mainPath.Substring(mainPath.Length - 1, 1) != "/") { mainPath += "/"; }
            return GetData(ftp.ListDirectory(mainPath), mainPath, true, ftp);
        }

        /// <summary>
        /// Runs in two passes over the same name list: first the .xml records, which are returned,
        /// then the .tif images, which are only moved. useFTP chooses between the ftp client and
        /// local file calls, so ftp must be non-null whenever useFTP is true.
        /// </summary>
        private Dictionary<string, string> GetData(IEnumerable<string> paths, string mainPath, bool useFTP = false, FTPclient ftp = null)
        {
            Dictionary<string, string> res = new Dictionary<string, string>();

            string data = string.Empty;
            string path = string.Empty;

            // The extension test is made on a lower-cased name, so "A1.XML" and "a1.xml" both
            // match.
            foreach (string file in paths.Where(x => x.ToLower().EndsWith(".xml")))
            {
                path = Path.Combine(mainPath, file);
                data = string.Empty;

                //get data from source
                try { data = useFTP ? ftp.DownloadToMemory(path) : File.ReadAllText(path); } catch { continue; }
                // A file whose read failed was skipped by the continue above and stays at the
                // source for a later run. An exception from WriteDataToOutBox below is not caught,
                // so it ends the whole call before that file's source copy is deleted.
                res.Add(path, data);

                //save data into OUTBOX folder
                WriteDataToOutBox(data, file);

                //delete original data from soruce
                try { if (useFTP) { ftp.FtpDelete(path); } else { File.Delete(path); } } catch { }
            }

            // With no outbox configured, this whole pass is skipped and images stay at the source.
            string outbox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            if (outbox != string.Empty)
            {
                string newFileName = string.Empty;
                MemoryStream data2 = null; byte[] data3 = null;
                foreach (string file in paths.Where(x => x.ToLower().EndsWith(".tif")))
                {
                    path = Path.Combine(mainPath, file);
                    // The name is joined by plain concatenation, so the outbox setting must
                    // already end with a separator for the image to land inside that folder.
                    newFileName = outbox + file;
                    if (useFTP)
                    {
                        try { data2 = ftp.DownloadToMemoryStream(path); } catch { continue; }
                        // A null stream skips both the write and the delete below, so the source
                        // image stays in place.
                        if (data2 != null)
                        {
                            // A failed local write is not caught here and ends the call, leaving
                            // the source image in place.
                            File.WriteAllBytes(newFileName, data2.ToArray());
                            data2.Dispose();
                            data2 = null;
                        }
                        else { continue; }
                    }
                    else
                    {
                        try { data3 = File.ReadAllBytes(path); } catch { continue; }
                        File.WriteAllBytes(newFileName, data3);
                        // Resizing to zero and clearing the reference drops the image bytes before
                        // the next file is read.
                        Array.Resize<byte>(ref data3, 0);
                        data3 = null;
                    }
                    // The source is deleted only after a successful copy. A failed delete is
                    // ignored, so the same image may be copied again on the next run.
                    try { if (useFTP) { ftp.FtpDelete(path); } else { File.Delete(path); } } catch { }
                }
            }

            return res;
        }

        /// <summary>
        /// Blank or null text writes nothing.
        /// </summary>
        private void WriteDataToOutBox(string data, string filePrefix)
        {
            if ((data ?? "").Trim() == "") { return; }
            string outBox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            if (outBox != string.Empty)
            {
                // Unlike the image pass in GetData, a trailing backslash is added here when it is
                // missing.
                if(outBox.Substring(outBox.Length-1,1)!="\\") { outBox += "\\"; }
                string fileName =outBox+ filePrefix;
                // The comparison trims the value and ignores case, so " TRUE " keeps original
                // names and anything else adds a timestamp.
                if (CitationServiceSettingSingleton.GetInstance().GetServiceSetting("KeepOriginalFileName").Trim().ToLower() == "true")
                {
                    // The name becomes ".cit" only when the full path ends with "fcit" and
                    // contains no dot anywhere. Names that come from GetData end with ".xml", so
                    // they are kept as they are.
                    if (fileName.EndsWith("fcit") && !fileName.Contains(".")) { fileName = fileName.Replace("fcit", ".cit"); }
                }
                else
                {
                    // For example, "A1.xml" becomes "A1.xml_data_" followed by the time in
                    // yyyy-MM-dd HH-mm-ss-fff format and ".txt". Because the name starts with the
                    // source name, the error handling in GetCitationsFromData can find this copy
                    // again by prefix.
                    fileName = fileName + "_data_" + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt";
                }
                using (StreamWriter sw = new StreamWriter(fileName))
                {
                    sw.WriteLine(data);
                }
            }
        }

        #endregion

        #region Deserializers

        /// <summary>
        /// Each record is handled on its own, so one bad file does not stop the rest. Failed
        /// records are left out of the returned list.
        /// </summary>
        private List<CitationEntity> GetCitationsFromData(Dictionary<string, string> data, bool useFTP, FTPclient ftp)
        {
            bool getSignatures = false;
            // A missing or unparsable setting leaves signatures off.
            if (!bool.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_getSignatures"), out getSignatures)) { getSignatures = false; }

            List<CitationEntity> res = new List<CitationEntity>();
            CitationEntity citation = null;

            string outBox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            string errorBox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ErrorBox");

            foreach (KeyValuePair<string, string> record in data)
            {
                try
                {
                    // Any exception while mapping, such as invalid XML or a missing required
                    // element, sends the record to the error path below.
                    citation = GetCitationEntityFromString(record.Key, record.Value, getSignatures, useFTP, ftp);
                }
                catch (Exception ex)
                {
                    // The note file is named from the text after the last backslash or slash of
                    // the source key, with ".error.txt" appended. The error box value must end with
                    // a separator, because the name is joined to it by concatenation.
                    using (StreamWriter sw = new StreamWriter(errorBox + record.Key.Substring(record.Key.LastIndexOfAny(new char[] { '\\', '/' }) + 1) + ".error.txt"))
                    {
                        // A failure writing this note is not caught, unlike the moves below, and
                        // ends the whole call.
                        sw.WriteLine(ex.Message);
                        sw.WriteLine("");
                        sw.WriteLine(ex.ToString());
                    }
                    // Any failure while moving the outbox copies is swallowed, so a record can end
                    // up in the error box with its files only partly moved.
                    try
                    {
                        DirectoryInfo di = new DirectoryInfo(outBox);
                        FileInfo[] files = di.GetFiles();
                        // For a key "in/A1.xml" this gives "a1", which matches the timestamped
                        // text copy "A1.xml_data_…txt" written by WriteDataToOutBox.
                        string xmlFileName = record.Key.Substring(record.Key.LastIndexOfAny(new char[] { '\\', '/' }) + 1).ToLower().Replace(".xml", "");
                        FileInfo xmlFile = files.Where(x => x.Name.ToLower().StartsWith(xmlFileName) && !x.Name.ToLower().EndsWith(".tif")).FirstOrDefault();
                        // The text copy is renamed back to the source's own name, for example
                        // "A1.xml", inside the error box.
                        if (xmlFile != null) { File.Move(xmlFile.FullName, errorBox + record.Key.Substring(record.Key.LastIndexOfAny(new char[] { '\\', '/' }) + 1)); }
                        // The image is looked for under the lower-cased record name with ".tif",
                        // for example "a1.tif" in the outbox. When it is absent, the exception is
                        // swallowed.
                        File.Move(outBox + record.Key.Substring(record.Key.LastIndexOfAny(new char[] { '\\', '/' }) + 1).ToLower().Replace(".xml", ".tif"), errorBox + record.Key.Substring(record.Key.LastIndexOfAny(new char[] { '\\', '/' }) + 1).ToLower().Replace(".xml", ".tif"));
                    }
                    catch { }
                    continue;
                }
                // The image path is built from the citation number, not the source file name. With
                // outbox "out\" and number "X123" it becomes "out\X123.tif".
                citation.CitationTifFileName = outBox + citation.CitationNumber + ".tif";
                if (citation != null) { res.Add(citation); }
            }

            return res;
        }

        /// <summary>
        /// Builds one entity from the XML text; the path argument is not used for mapping. Fields
        /// read without a try fail the whole record when any element on their path is missing,
        /// while fields wrapped in try are optional and keep their default.
        /// </summary>
        private CitationEntity GetCitationEntityFromString(string path, string record, bool getSignatures = false, bool useFTP = false, FTPclient ftp = null)
        {
            #region read data
            TrafficCitation tcit = null;
            System.Xml.Serialization.XmlSerializer serializer = new System.Xml.Serialization.XmlSerializer(typeof(TrafficCitation));
            TextReader textReader = new StringReader(record);
            // XmlSerializer throws on XML that does not match TrafficCitation, and
            // GetCitationsFromData catches that.
            tcit = serializer.Deserialize(textReader) as TrafficCitation;
            #endregion

            #region Prepair data citation entity
            CitationEntity data = new CitationEntity();

            // The comparison ignores case, so "Warning" and "WARNING" both mark a warning. A
            // missing element counts as not a warning.
            try
            { data.Warning = string.Compare(tcit.Citation.ActivityReasonText, "warning", true) == 0; }  //WARNING 
            catch { data.Warning = false; }

            // The full source text is kept on the entity alongside the mapped fields.
            data.RawImportData = record;
            data.UpdateType = "A";

            data.CitationNumber = tcit.Citation.ArrestAgencyRecordIdentification.IdentificationID;
            data.CheckDigit = string.Empty;
            data.ViolationCountyName = tcit.CitationLocation.LocationAddress.StructuredAddress.LocationCountyName;
            data.ViolationCityName = string.Empty;
            data.CitationDate = tcit.Citation.ActivityDate.DateTime;
            data.ViolationDate = tcit.Citation.ActivityDate.DateTime;
            data.Agency = tcit.Citation.LawEnforcementAgency.id;
            // A non-empty useagency overrides the XML agency id, and a still empty agency falls
            // back to defaultagency. For example, useagency "" with an XML id "" and defaultagency
            // "D1" gives "D1".
            string defaultAgency = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_defaultagency") ?? "").Trim();
            string useAgency = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_useagency") ?? "").Trim(); ;
            if (useAgency != string.Empty) { data.Agency = useAgency; }
            if (data.Agency == string.Empty) { data.Agency = defaultAgency; }

            data.JurisdictionNumber = string.Empty;
            // The jurisdiction starts empty, so it ends up as usejurisdiction when that is set,
            // otherwise defaultjurisdiction.
            string defaultJur = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_defaultjurisdiction") ?? "").Trim();
            string useJur = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_usejurisdiction") ?? "").Trim(); ;
            if (useJur != string.Empty) { data.JurisdictionNumber = useJur; }
            if (data.JurisdictionNumber == string.Empty) { data.JurisdictionNumber = defaultJur; }

            data.OfficerBadgeNumber = tcit.Citation.CitationIssuingOfficial.EnforcementOfficialBadgeIdentification.IdentificationID;
            data.Officer2IDNumber = string.Empty;
            data.Officer2Name = string.Empty;
            data.Officer3IDNumber = string.Empty;
            string courttypeid = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_courttypeid") ?? "").Trim();
            int icourttypeid = 0;
            int.TryParse(courttypeid, out icourttypeid);
            // Only a positive integer takes effect; "0", an empty value or text leave the entity's
            // court type unchanged.
            if (icourttypeid > 0) { data.SecretDefaultCourtTypeID = icourttypeid; }
            data.Officer3Name = string.Empty;
            data.OfficerFirstName = tcit.OfficerPerson.PersonName.PersonGivenName;
            data.OfficerMiddleName = tcit.OfficerPerson.PersonName.PersonMiddleName;
            data.OfficerLastName = tcit.OfficerPerson.PersonName.PersonSurName;
            data.OfficerName = string.Empty;
            data.FirstName = tcit.SubjectPerson.PersonName.PersonGivenName;
            

            try { data.MiddleName = tcit.SubjectPerson.PersonName.PersonMiddleName; } catch { } 
            data.LastName = tcit.SubjectPerson.PersonName.PersonSurName;
            data.Suffix = string.Empty;
            // Takes the first location whose id is SUBJECT_HOME_ADDRESS1. Without one, the address
            // fields are set to empty strings rather than left unset.
            Location loc1 = tcit.Location.Where(x => x.id == "SUBJECT_HOME_ADDRESS1").FirstOrDefault();
            if (loc1 != null)
            {
                data.Address1 = loc1.LocationAddress.StructuredAddress.LocationStreet.StreetFullText;
                data.State = loc1.LocationAddress.StructuredAddress.LocationStateUSPostalServiceCode;
                data.City = loc1.LocationAddress.StructuredAddress.LocationCityName;
                data.Zip = loc1.LocationAddress.StructuredAddress.LocationPostalCode;
            }
            else
            {
                data.Address1 = string.Empty;
                data.State = string.Empty;
                data.City = string.Empty;
                data.Zip = string.Empty;
            }
            data.Gender = tcit.SubjectPerson.PersonSexCode;
            data.Race = tcit.SubjectPerson.PersonRaceCode;
            DateTime dob = DateTime.MinValue;
            // An unparsable or missing birth date becomes DateTime.MinValue instead of failing the
            // record.
            if (DateTime.TryParse(tcit.SubjectPerson.PersonBirthDate.Date, out dob)) { data.DOB = dob; } else { data.DOB = DateTime.MinValue; }
            data.SSN = string.Empty;
            try { data.Height = tcit.SubjectPerson.PersonHeightMeasure.MeasurePointValue.ToString(); } catch { }
            try { data.Weight = tcit.SubjectPerson.PersonWeightMeasure.MeasurePointValue.ToString(); } catch { }
            try { data.EyeColor = tcit.SubjectPerson.PersonEyeColorCode; } catch { }
            try { data.HairColor = tcit.SubjectPerson.PersonHairColorCode; } catch { }
            data.InPossOfLicense = false;
            try { data.DriversLicenseState = tcit.SubjectPerson.PersonAugmentation.DriverLicense.DriverLicenseIdentification.IdentificationJurisdictionUSPostalServiceCode; } catch { }
            try { data.DriversLicenseNumber = tcit.SubjectPerson.PersonAugmentation.DriverLicense.DriverLicenseIdentification.IdentificationID.ToString(); } catch { }
            try { data.DriversLicenseClass = tcit.SubjectPerson.PersonAugmentation.DriverLicense.DriverLicenseNonCommercialClassText; } catch { }
            data.VehicleType = string.Empty;
            data.HazardousMaterials = tcit.Citation.CitationIndicators.HazMatViolationIndicator;
            data.VehicleYear = tcit.Vehicle.ItemModelYearDate.ToString();
            data.VehicleMake = tcit.Vehicle.VehicleMakeCode;
            data.VehicleStyle = tcit.Vehicle.VehicleStyleCode;
            data.VehicleColor = tcit.Vehicle.VehicleColorPrimaryCode;
            data.VehicleOwner = string.Empty;
            data.VehicleAddress = string.Empty;
            data.VehicleTagNumber = tcit.Vehicle.VehicleIdentification.IdentificationID;
            data.VehicleState = tcit.Vehicle.VehicleIdentification.IdentificationJurisdictionUSPostalServiceCode;
            try { data.VehicleTagExpirationYear = tcit.Vehicle.VehicleIdentification.IdentificationExpirationDate.Year.ToString(); } catch { }
            data.ViolationLocation = tcit.CitationLocation.LocationAddress.StructuredAddress.LocationStreet.StreetFullText;
            try { data.StatuteNumber = tcit.Citation.Charge.ChargeStatute.StatuteCodeSectionIdentification.IdentificationID; } catch { }
            try { data.StatuteDescription = tcit.Citation.Charge.ChargeDescriptionText; } catch { }
            data.ViolationCode = string.Empty;
            try { data.StateStatuteNum = tcit.Citation.Charge.ChargeStatute.StatuteCodeSectionIdentification.IdentificationID; } catch { }
            try { data.ActualSpeed = tcit.Citation.DrivingIncident.DrivingIncidentRecordedSpeedRate.MeasurePointValue; } catch { }
            try { data.PostedSpeed = tcit.Citation.DrivingIncident.DrivingIncidentLegalSpeedRate.MeasurePointValue; } catch { }
            data.BAC = 0;
            data.UCRCode = string.Empty;
            data.MileNo = string.Empty;
            data.RoadCd = string.Empty;
            data.BACRefused = false;
            data.CompanionCitation = false;
            data.Crash = tcit.Citation.CitationIndicators.AccidentIndicator;
            // The court location is looked up by id COURT_LOCATION1; the court address and city
            // fields below are filled from it only when it exists.
            var loc2 = tcit.Location.Where(x => x.id == "COURT_LOCATION1").FirstOrDefault();
            data.CourtHouse = string.Empty;
            if (loc2 != null)
            {
                data.CourtHouse = string.Empty;
                try { data.CourtAddressLine1 = loc2.LocationAddress.StructuredAddress.LocationStreet.StreetFullText; } catch { data.CourtAddressLine1 = ""; }
                data.CourtAddressLine2 = string.Empty;
            }
            else
            {
                data.CourtHouse = string.Empty;
                data.CourtAddressLine1 = string.Empty;
                data.CourtAddressLine2 = string.Empty;
            }
            // A missing appearance element and an unparsable date both give DateTime.MinValue.
            try { DateTime dt4 = DateTime.MinValue; if (DateTime.TryParse(tcit.CourtAppearance.CourtAppearanceDate.DateTime, out dt4)) { data.CourtDate = dt4; } else { data.CourtDate = DateTime.MinValue; } }
            catch { data.CourtDate = DateTime.MinValue; }
            data.Phone = string.Empty;
            data.CaseID = 0;
            data.CaseNumber = string.Empty;
            string createRealCaseStr = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_CreateRealCase");
            bool createRealCase = false;
            bool.TryParse(createRealCaseStr, out createRealCase);
            // The flag is inverted, so an absent or unparsable CreateRealCase setting produces a
            // pending case.
            data.CreatePendingCase = !createRealCase;
            data.ParkingMeterNumber = string.Empty;
            data.PullPartyInfoFromTag = false;
            data.Comments = string.Empty;
            data.CommercialVehicle = false;
            data.VehicleTrailerTagNumber = string.Empty;
            data.DistanceFeet = 0;
            data.DistanceMiles = 0;
            data.DirectionN = false;
            data.DirectionS = false;
            data.DirectionE = false;
            data.DirectionW = false;
            data.OfNode = 0;
            data.ViolationCarelessDriving = false;
            data.ViolationDevice = false;
            data.ViolationROW = false;
            data.ViolationLane = false;
            data.ViolationPassing = false;
            data.ViolationChildRestraint = false;
            data.ViolationDUI = false;
            data.ViolationSeatbelt = false;
            data.ViolationEquipment = false;
            data.ViolationTagExpired = false;
            data.ViolationTagExpiredLess = false;
            data.ViolationTagExpiredMore = false;
            data.ViolationInsurance = false;
            data.ViolationDLExpired = false;
            data.ViolationDLExpiredLess = false;
            data.ViolationDLExpiredMore = false;
            data.ViolationNoDL = false;
            data.ViolationSuspendedDL = false;
            data.OtherComments = string.Empty;
            data.PropertyDamage = false;
            data.PropertyDamageAmount = 0;
            data.Injury = tcit.Citation.CitationIndicators.InjuriesIndicator;
            data.SeriousInjury = false;
            data.FatalInjury = tcit.Citation.CitationIndicators.FatalitiesIndicator;
            data.MethodOfArrest = 0;
            data.CriminalCourtAppearanceRequired = false;
            data.InfractionCourtAppearanceRequired = tcit.CourtAppearance.CourtAppearanceMandatoryIndicator;
            data.ArrestDeliveredTo = string.Empty;
            DateTime dt5 = DateTime.MinValue;
            data.ArrestDeliveredDate = dt5;
            data.TrooperRank = string.Empty;
            data.TrooperID = string.Empty;
            data.TrooperUnit = string.Empty;
            try { data.DUILicenseSurrendered = false; } catch { }
            try { data.DUILicenseNotSurrenderedReason = string.Empty; } catch { }
            try { data.DUITemporaryPermitEligible = false; } catch { }
            try { data.DUITemporaryPermitNotEligibleReason = string.Empty; } catch { }
            try { data.DUIBAROffice = string.Empty; } catch { }
            data.AggressiveDriver = false;
            data.CriminalIndicator = false;
            data.FineAmount = 0;
            data.IssueAgencyType = string.Empty;
            data.IssueAgencyCode = string.Empty;
            data.DayOfWeek = string.Empty;
            data.AddressDiffThanDL = false;
            data.Telephone = string.Empty;
            
            try
            {
                DateTime dt6 = DateTime.MinValue;
                // Only the year of the licence expiry is kept; for example, a date in 2030 gives
                // 2030. Any missing element or unparsable date gives 0.
                if (DateTime.TryParse(tcit.SubjectPerson.PersonAugmentation.DriverLicense.DriverLicenseIdentification.IdentificationExpirationDate.Date, out dt6)) { data.DLExpiredYear = dt6.Year; } else { data.DLExpiredYear = 0; }
            }
            catch { data.DLExpiredYear = 0; }
            data.Hwy4Lane = false;
            data.HwyInterstate = false;
            data.Filler = string.Empty;
            data.StateStatuteInd = tcit.Citation.CitationIndicators.StateLawIndicator;
            // Each court field has its own try, so one missing part leaves only that field at its
            // default.
            if (loc2 != null)
            {
                try { data.CourtCity = loc2.LocationAddress.StructuredAddress.LocationCityName; } catch { }
                try { data.CourtState = loc2.LocationAddress.StructuredAddress.LocationStateUSPostalServiceCode; } catch { }
                try { data.CourtZip = loc2.LocationAddress.StructuredAddress.LocationPostalCode; } catch { }
            }
            else
            {
                data.CourtCity = string.Empty;
                data.CourtState = string.Empty;
                data.CourtZip = string.Empty;
            }
            data.BAL08OrAbove = false;
            data.Status = string.Empty;
            data.FormVersion = string.Empty;
            data.OfficerSignatureFile = null;
            data.DefendantSignatureFile = null;
            data.OfficerDeliveryVerification = false;
            data.Motorcycle = false;
            data.Passenger16 = tcit.Citation.CitationIndicators.SixteenPlusPassengersIndicator;
            data.OfficerReExam = false;
            data.DUIPassengerUnder18 = false;
            data.GPSLatitude = string.Empty;
            data.GPSLongitude = string.Empty;
            data.DLSeized = false;
            data.ConstructionZone = tcit.Citation.CitationIndicators.ConstructionZoneIndicator;
            data.SchoolZone = tcit.Citation.CitationIndicators.SchoolZoneIndicator;
            #endregion

            #region dispose data
            // Clearing the reference lets the deserialized object be collected before the entity
            // is returned.
            tcit = null;
            #endregion
            return data;
        }

        #endregion
    }
}
