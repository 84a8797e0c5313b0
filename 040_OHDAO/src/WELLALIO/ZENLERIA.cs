/*
 * Imports citation records into CitationEntity objects and accepts single citation submissions,
 * with file locations, credentials and switches read from service settings whose keys start with
 * DAOPrefix. On import, GetCitations reads every XML file from a UNC share, an FTP folder or both.
 * It copies each record into the out box folder, deletes the source, and moves the PDF files over.
 * It then turns each record into an entity and sends records that fail into the error folder. On
 * submission, ValidateCitationData checks the XML and PDFs, decrypts two identifiers, rejects
 * duplicates, and saves the files to a ready folder and to the UNC share. It answers with a
 * serialized status response.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Serialization;
using CitationDataReader;
using FENRIZA.Shared.Serialization;
using RalvaTor;

namespace WELLALIO
{
    /// <summary>
    /// Used through ICitationDataDAO. The instance holds no state of its own beyond the four
    /// settable properties, so each import or submission call reads its settings again.
    /// </summary>
    public class ZENLERIA : ICitationDataDAO
    {
        /// <summary>
        /// Compared with the securityKey passed to ValidateCitationData, case-sensitively. When no
        /// token is set, only an exactly equal key passes: a null token accepts a null key but not
        /// an empty string, because a null string compares below the empty string.
        /// </summary>
        public string SecurityToken { get; set; }
        /// <summary>
        /// Folder for WriteWCFErrorLog. When empty, a fixed default folder is used, and it is
        /// created on first use.
        /// </summary>
        public string WCFLogFilePath { get; set; }
        /// <summary>
        /// Folder that gets a copy of every accepted submission before the UNC share does. When
        /// empty, SaveFilesToServerReadyFolder falls back to a fixed default folder.
        /// </summary>
        public string WCFReadySubmissionFilePath { get; set; }

        /// <summary>
        /// Public import entry point. It returns one entity per readable XML record that converted
        /// without an exception, from whichever sources the settings switch on.
        /// </summary>
        public List<CitationEntity> GetCitations()
        {
            return GetCitationData();
        }

        /// <summary>
        /// Gathers raw records keyed by their full source path, first from the UNC share and then
        /// from FTP, and converts them in one pass. A setting that is missing or does not parse
        /// counts as false, so with neither source enabled the result is an empty list.
        /// </summary>
        private List<CitationEntity> GetCitationData()
        {
            var data = new Dictionary<string, string>();

            string strUseUNC = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseUNCToGetData");
            bool useUNC;
            // TryParse leaves useUNC false on failure, so a blank or misspelled setting turns the
            // UNC source off rather than throwing.
            bool.TryParse(strUseUNC, out useUNC);

            if (useUNC)
            {
                data = GetDataFromUNC();
            }

            string strUseFTP = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseFTPToGetData");
            bool useFTP;
            bool.TryParse(strUseFTP, out useFTP);

            // Stays null unless FTP is enabled. It is still passed down so the conversion step
            // receives the same client that did the listing.
            FTPclient ftp = null;

            if (useFTP)
            {
                // GetDataFromFTP creates the client through the out parameter, and the same
                // connection has already downloaded and deleted the files by the time this loop
                // runs.
                foreach (var entry in GetDataFromFTP(out ftp))
                {
                    // The indexer is used instead of Add, so an FTP key equal to a UNC key
                    // replaces the UNC record instead of throwing.
                    data[entry.Key] = entry.Value;
                }
            }

            return GetCitationsFromData(data, useFTP, ftp);
        }

        /// <summary>
        /// Converts each raw record in turn. A record whose conversion throws gets an error text
        /// file in the error box, and its out box copies are moved there. Successful records get
        /// their PDF paths attached, looked up in the out box by citation number, and are added to
        /// the result in dictionary order.
        /// </summary>
        private List<CitationEntity> GetCitationsFromData(Dictionary<string, string> data, bool useFTP, FTPclient ftp)
        {
            string strReadFromPDF = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_getSignatures");
            bool readFromPDF;
            // A missing or unparseable _getSignatures setting is treated as false.
            if (!bool.TryParse(strReadFromPDF, out readFromPDF))
            {
                readFromPDF = false;
            }

            List<CitationEntity> list = new List<CitationEntity>();

            // Declared outside the loop, but reassigned at the start of every iteration that
            // reaches the code below, because a failed conversion skips ahead with continue.
            CitationEntity citation = null;

            // The out box and error box values are joined to file names by plain concatenation in
            // the catch block below, so those settings need a trailing directory separator for the
            // files to land inside the folders.
            string outBox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            string error = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ErrorBox");
            string mainPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");


            foreach (KeyValuePair<string, string> item in data)
            {
                try
                {
                    // item.Key is the full source path (share or FTP) and item.Value is the XML
                    // text read from it.
                    citation = GetCitationEntityFromString(item.Key, item.Value, readFromPDF, useFTP, ftp);
                }
                catch (Exception e)
                {
                    // Names the error report after the source file name, taken after the last
                    // backslash or slash. For example, key "\\share\in\A123.xml" produces the
                    // error box file "A123.xml.error.txt". It holds the exception message, a blank
                    // line and the full exception text.
                    using (StreamWriter writer = new StreamWriter(error + item.Key.Substring(item.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1) + ".error.txt"))
                    {
                        writer.WriteLine(e.Message);
                        writer.WriteLine("");
                        writer.WriteLine(e.ToString());
                    }

                    //move all data files to error folders
                    try
                    {
                        var di = new DirectoryInfo(outBox);
                        var files = di.GetFiles();

                        // Lower-cased base name used to find the out box copies. "A123.XML"
                        // becomes "a123". Replace removes every ".xml" in the name, not only the
                        // extension.
                        var xmlFileName = item.Key.Substring(item.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1).ToLower().Replace(".xml", "");

                        // Picks the first non-PDF out box file whose name starts with the base
                        // name. That is normally the copy WriteDataToOutBox wrote, such as
                        // "A123.xml_data_<timestamp>.txt", or "A123.xml" when original names are
                        // kept.
                        var dataFile = files.Where(x => (x.Name.ToLower()).StartsWith(xmlFileName) && !x.Name.ToLower().EndsWith(".pdf")).FirstOrDefault();

                        if (dataFile != null)
                        {
                            // The data copy is renamed to the XML's own file name in the error
                            // box, so "A123.xml_data_<timestamp>.txt" ends up as "A123.xml".
                            File.Move(dataFile.FullName, error + item.Key.Substring(item.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1));
                        }

                        // Moves the PDF whose name is derived from the XML file name, lower-cased
                        // with .xml swapped for .pdf ("A123.xml" gives "a123.pdf"), not from the
                        // citation number. If it is missing, the empty catch below swallows the
                        // failure, and any data file already moved stays moved.
                        File.Move(outBox + item.Key.Substring(item.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1).ToLower().Replace(".xml", ".pdf"), error + item.Key.Substring(item.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1).ToLower().Replace(".xml", ".pdf"));

                    }
                    catch
                    {

                    }

                    // The failed record is left out of the result, and the loop goes on with the
                    // next record.
                    continue;
                }

                // The court copy is looked up by citation number in the out box. This matches the
                // "<number>.pdf" name SaveFiles uses for submissions. A record without an ID has
                // the number "ERROR", so "ERROR.pdf" is looked up.
                string pdfFilePath = Path.Combine(outBox, citation?.CitationNumber + ".pdf");
                if (File.Exists(pdfFilePath))
                {
                    // Set only when the file exists; otherwise the property keeps the entity's
                    // default.
                    citation.CitationTifFileName = pdfFilePath;
                }

                // Same lookup for the "<number>_other.pdf" additional document written by
                // SaveFiles.
                string additionalPDFPath = Path.Combine(outBox, citation?.CitationNumber + "_other.pdf");
                if (File.Exists(additionalPDFPath))
                {
                    citation.CitationOtherImageFileName = additionalPDFPath;
                }

                // GetCitationEntityFromString always returns a new entity, so every record that
                // got this far is added. This includes records that deserialized to nothing and
                // carry only default values.
                if (citation != null)
                {
                    list.Add(citation);
                }
            }

            return list;
        }

        /// <summary>
        /// Builds one CitationEntity from an XML record. It sets the header fields, runs the
        /// section helpers in a fixed order, then fills constant defaults and applies setting
        /// overrides. When the XML deserializes to null or has no Citation element, it returns a
        /// blank entity instead of throwing. Any exception here is caught by GetCitationsFromData
        /// and routes the record to the error box.
        /// </summary>
        private CitationEntity GetCitationEntityFromString(string path, string record, bool getSignatures = false, bool useFTP = false, FTPclient ftp = null)
        {
            CitationBatchDocumentType citationReq = FENRIZAXmlSerialization.Deserialize<CitationBatchDocumentType>(record);
            var cit = new CitationEntity();

            if (citationReq != null && citationReq.Citation != null)
            {
                if (citationReq.Citation.ActivityCategoryText != null)
                {
                    // Case-insensitive match, so "Warning" and "WARNING" both set the flag. Any
                    // other category text clears it, and a missing category leaves the entity
                    // default.
                    cit.Warning = string.Compare(citationReq.Citation.ActivityCategoryText.Value, "warning", true) == 0;
                }

                // The raw XML is kept on the entity alongside the mapped fields.
                cit.RawImportData = record;
                cit.UpdateType = "A";
                // Falls back to the literal "ERROR" when the identification chain is missing, and
                // later PDF lookups then use that value.
                cit.CitationNumber = citationReq?.Citation?.ActivityIdentification?.IdentificationID != null ? citationReq.Citation.ActivityIdentification.IdentificationID.Value : "ERROR";
                cit.CheckDigit = String.Empty;
                cit.CompanionCitation = false;
                cit.UCRCode = String.Empty;
                
                // Only a positive integer is applied. "3" sets 3, while blank, "abc", "0" or "-1"
                // all parse to 0 or below and leave the entity's default court type untouched.
                string courttypeid = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_courttypeid") ?? "").Trim();
                int _courttypeid = 0;
                int.TryParse(courttypeid, out _courttypeid);
                if (_courttypeid > 0)
                {
                    cit.SecretDefaultCourtTypeID = _courttypeid;
                }



                // The county field is filled from the location's county code value, and the city
                // from the city name. Each is set only when present.
                if (citationReq.Citation.CitationIssuedLocation != null && citationReq.Citation.CitationIssuedLocation.Item != null)
                {
                    if (citationReq.Citation.CitationIssuedLocation.Item.LocationCountyCode != null)
                    {
                        cit.ViolationCountyName = citationReq.Citation.CitationIssuedLocation.Item.LocationCountyCode.Value;
                    }

                    if (citationReq.Citation.CitationIssuedLocation.Item.LocationCityName != null)
                    {
                        cit.ViolationCityName = citationReq.Citation.CitationIssuedLocation.Item.LocationCityName.Value;
                    }
                }

                // Both the citation date and the violation date come from the same effective date
                // of the activity identification.
                if (citationReq.Citation.ActivityIdentification.IdentificationEffectiveDate != null && citationReq.Citation.ActivityIdentification.IdentificationEffectiveDate.Item != null)
                {
                    cit.CitationDate = citationReq.Citation.ActivityIdentification.IdentificationEffectiveDate.Item.Value;

                    cit.ViolationDate = citationReq.Citation.ActivityIdentification.IdentificationEffectiveDate.Item.Value;
                }

                if (citationReq.Citation.CitationAgency != null && citationReq.Citation.CitationAgency.OrganizationName != null)
                {
                    cit.Agency = citationReq.Citation.CitationAgency.OrganizationName.Value;
                }

                // Insurance is true only for a numeric code of 1. "0" or "2" give false, and a
                // blank or non-numeric code leaves the field unset.
                string strInsurance = citationReq.Citation.FinancialResponsibilityProofCode?.Value;
                int valueInsurance;
                if (!string.IsNullOrWhiteSpace(strInsurance) && int.TryParse(strInsurance, out valueInsurance))
                {
                    cit.ViolationInsurance = valueInsurance == 1;
                }

                // Agency precedence: a non-blank _useagency setting always wins. Next comes the
                // XML organization name. The _defaultagency setting applies only if Agency equals
                // the empty string at that point.
                var defaultAgency = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_defaultagency") ?? "").Trim();
                var useAgency = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_useagency") ?? "").Trim();

                if (useAgency != string.Empty)
                {
                    cit.Agency = useAgency;
                }
                if (cit.Agency == string.Empty)
                {
                    cit.Agency = defaultAgency;
                }

                // Jurisdiction starts empty, so the default applies whenever _usejurisdiction is
                // blank. With use "" and default "12", the result is "12"; with use "7", the
                // result is "7".
                cit.JurisdictionNumber = string.Empty;
                var defaultJurisdiction = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_defaultjurisdiction") ?? "").Trim();
                var useJurisdiction = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_usejurisdiction") ?? "").Trim();


                if (useJurisdiction != string.Empty)
                {
                    cit.JurisdictionNumber = useJurisdiction;
                }
                if (cit.JurisdictionNumber == string.Empty)
                {
                    cit.JurisdictionNumber = defaultJurisdiction;
                }
                #region Officer details

                //OFFICER
                GetCitationOfficerDetails(cit, citationReq);

                #endregion

                #region Person Details

                //PERSON
                GetCitationPersonDetails(cit, citationReq);

                //CONTACT INFORMATION
                GetCitationPersonContactInformation(cit, citationReq);
                #endregion
                #region Vehicle details

                //VEHICLE
                GetCitationVehicleDetails(cit, citationReq);
                #endregion

                #region Location and direction details

                // Sets direction flags, highway name, mile text and road code. Its school zone
                // flag is set only when CitationIssuedLocation exists, so the block near the end
                // repeats that flag.
                GetCitationLocationAndDirectionDetails(cit, citationReq);
                #endregion

                #region Crash details

                // Must run before the violation section, because each charge copies Crash,
                // FatalInjury and SeriousInjury from the entity.
                GetCitationCrashDetails(cit, citationReq);

                #endregion

                #region Speed

                // Must also run before the violation section, which copies ActualSpeed and
                // PostedSpeed into every charge.
                GetCitationSpeedDetails(cit, citationReq);
                #endregion

                #region Violation details

                // Builds the charge list from the crash, speed, school and construction values
                // already set above, so moving this earlier would give charges stale or default
                // values.
                GetCitationViolationDetails(cit, citationReq);
                #endregion

                #region Intoxication Details

                GetCitationIntoxicationDetails(cit, citationReq);
                #endregion

                #region Court Appearance Details

                // Depends on CriminalIndicator, which the person section set earlier. A mandatory
                // appearance is marked criminal or infraction according to that flag.
                GetCitationCourtAppearanceDetails(cit, citationReq);

                #endregion

                #region Case parameters

                // CreatePendingCase is the inverse of _CreateRealCase. A missing or unparseable
                // setting parses to false, so the default is a pending case.
                string strCreateCase = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_CreateRealCase");
                bool createCase;
                bool.TryParse(strCreateCase, out createCase);

                cit.CreatePendingCase = !createCase;
                cit.CaseID = 0;
                cit.CaseNumber = string.Empty;
                cit.ParkingMeterNumber = string.Empty;
                cit.PullPartyInfoFromTag = false;
                cit.Comments = string.Empty;

                // Remarks replace the empty comment set just above only when the element is
                // present.
                if (citationReq.Citation.Remarks != null)
                {
                    cit.Comments = citationReq.Citation.Remarks.Value;
                }

                cit.VehicleTrailerTagNumber= string.Empty;//Trailer tag is not gonna be supported from current import file
                cit.DistanceFeet = 0;
                cit.DistanceMiles = 0;
                cit.OfNode = 0;

                // The violation category flags are always cleared here; the import never sets them
                // from the XML.
                cit.ViolationCarelessDriving = false;
                cit.ViolationDevice = false;
                cit.ViolationROW = false;
                cit.ViolationLane = false;
                cit.ViolationPassing = false;
                cit.ViolationChildRestraint = false;
                cit.ViolationDUI = false;
                cit.ViolationSeatbelt = false;
                cit.ViolationEquipment = false;
                cit.ViolationTagExpired = false;
                cit.ViolationTagExpiredLess = false;
                cit.ViolationTagExpiredMore = false;

                #endregion            

                #region Driver's License status details

                GetDriversLicenseStatusDetails(cit, citationReq);

                #endregion

                #region Remarks/Comment

                cit.OtherComments = string.Empty;

                #endregion

                #region Property damage

                cit.PropertyDamage = false;
                cit.PropertyDamageAmount = 0;
                #endregion

                #region Arrest Information

                cit.MethodOfArrest = 0;
                cit.ArrestDeliveredTo = string.Empty;
                // DateTime.MinValue stands in for "no delivery date", as it does for CourtDate in
                // the court section.
                DateTime minDate = DateTime.MinValue;
                cit.ArrestDeliveredDate = minDate;

                #endregion

                #region Officer details

                // These trooper fields are always blank. The officer name and badge were filled
                // earlier by GetCitationOfficerDetails.
                cit.TrooperRank = string.Empty;
                cit.TrooperID = string.Empty;
                cit.TrooperUnit = string.Empty;
                #endregion

                #region Einstein required

                cit.FormVersion = string.Empty;
                // No signature images are attached by this import, whatever the _getSignatures
                // setting says.
                cit.OfficerSignatureFile = null;
                cit.DefendantSignatureFile = null;
                cit.OfficerDeliveryVerification = false;
                cit.DUILicenseSurrendered = false;
                cit.DUILicenseNotSurrenderedReason = String.Empty;
                cit.DUITemporaryPermitEligible =false;
                cit.DUITemporaryPermitNotEligibleReason = string.Empty;
                cit.DUIBAROffice = string.Empty;
                cit.AggressiveDriver = false;

                #endregion

                #region Fine amounts

                //This is the TotalFineAmount in the defendant's balance amount
                GetCitationFineDetails(cit, citationReq);

                #endregion

                #region Discarded properties

                // Fields without a source in this XML format get fixed empty or false values, so
                // every one of them is defined.
                cit.IssueAgencyType = string.Empty;
                cit.IssueAgencyCode = string.Empty;

                cit.DayOfWeek = string.Empty;
                cit.AddressDiffThanDL = false;
                cit.Hwy4Lane = false;
                cit.HwyInterstate = false;
                cit.Filler = string.Empty;
                cit.StateStatuteInd = false;
                cit.CourtCity = string.Empty;
                cit.CourtState = string.Empty;
                cit.CourtZip = string.Empty;
                cit.BAL08OrAbove = false;
                cit.Status = string.Empty;
                cit.OfficerReExam = false;
                cit.DUIPassengerUnder18 = false;
                cit.GPSLatitude = string.Empty;
                cit.GPSLongitude = string.Empty;

                cit.DLSeized = false;
                #endregion

                // Repeats the school zone mapping so the flag is set even when
                // CitationIssuedLocation is missing, a case where the location section skips it.
                if (citationReq.Citation.IncidentArea != null && citationReq.Citation.IncidentArea.IsSchool != null)
                {
                    cit.SchoolZone = citationReq.Citation.IncidentArea.IsSchool.Value;
                }
            }

            // The entity is returned even when the XML yielded no Citation; in that case it
            // carries only constructor defaults.
            return cit;
        }

        /// <summary>
        /// Maps the crash severity code, in its string form. "1" and "2" mean no crash, "3" a
        /// crash, "4" a crash with injury and "5" a crash with a fatality. Any other code, or no
        /// code, leaves all four flags false. SeriousInjury is never set true here.
        /// </summary>
        private void GetCitationCrashDetails(CitationEntity cit, CitationBatchDocumentType citationReq)
        {
            cit.Crash = false;
            cit.Injury = false;
            cit.SeriousInjury = false;
            cit.FatalInjury = false;

            if (citationReq.Citation.CrashSeverityCode != null)
            {
                switch (citationReq.Citation.CrashSeverityCode.Value.ToString())
                {
                    case "1":
                        cit.Crash = false;
                        break;

                    case "2":
                        cit.Crash = false;
                        break;

                    case "3":
                        cit.Crash = true;//property damage
                        break;

                    case "4":
                        cit.Crash = true;
                        cit.Injury = true; //Injury
                        break;

                    case "5":
                        cit.Crash = true;
                        cit.FatalInjury = true;//Fatal
                        break;
                }
            }
        }

        /// <summary>
        /// Resets every court field first, then fills the court name and date when present. A
        /// mandatory appearance flag sets exactly one of the two required flags.
        /// </summary>
        private void GetCitationCourtAppearanceDetails(CitationEntity cit, CitationBatchDocumentType citationReq)
        {
            cit.CourtHouse = string.Empty;
            cit.CourtAddressLine1 = string.Empty;
            cit.CourtAddressLine2 = string.Empty;
            cit.CourtDate =  DateTime.MinValue;
            cit.CriminalCourtAppearanceRequired = false;
            cit.InfractionCourtAppearanceRequired = false;

            if (citationReq.Citation.CourtAppearance != null)
            {
                if (citationReq.Citation.CourtAppearance.CourtAppearanceCourt != null && citationReq.Citation.CourtAppearance.CourtAppearanceCourt.CourtName != null)
                {
                    cit.CourtHouse = citationReq.Citation.CourtAppearance.CourtAppearanceCourt.CourtName.Value;
                }

                if (citationReq.Citation.CourtAppearance.CourtAppearanceDate != null && citationReq.Citation.CourtAppearance.CourtAppearanceDate.Item != null)
                {
                    cit.CourtDate = citationReq.Citation.CourtAppearance.CourtAppearanceDate.Item.Value;
                }

                // Example: mandatory flag true with CriminalIndicator true sets only
                // CriminalCourtAppearanceRequired. With CriminalIndicator false, only
                // InfractionCourtAppearanceRequired is set. A false or missing flag leaves both
                // false.
                if (citationReq.Citation.CourtAppearance.CourtAppearanceMandatoryFlag != null && citationReq.Citation.CourtAppearance.CourtAppearanceMandatoryFlag.Value)
                {
                    if (cit.CriminalIndicator)
                    {
                        cit.CriminalCourtAppearanceRequired = true;
                    }
                    else
                    {
                        cit.InfractionCourtAppearanceRequired = true;
                    }

                }
            }

        }

        /// <summary>
        /// Copies the badge number and full name of the issuing official. The split name parts are
        /// blanked whenever a full name is present, and the second and third officer fields are
        /// always cleared.
        /// </summary>
        private void GetCitationOfficerDetails(CitationEntity cit, CitationBatchDocumentType citationReq)
        {
            if (citationReq.Citation.CitationIssuingOfficial != null)
            {
                if (citationReq.Citation.CitationIssuingOfficial.EnforcementOfficialBadgeIdentification != null)
                {
                    if (citationReq.Citation.CitationIssuingOfficial.EnforcementOfficialBadgeIdentification.IdentificationID != null)
                    {
                        cit.OfficerBadgeNumber = citationReq.Citation.CitationIssuingOfficial.EnforcementOfficialBadgeIdentification.IdentificationID.Value;
                    }
                }

                if (citationReq.Citation.CitationIssuingOfficial.PersonFullName != null)
                {
                    cit.OfficerFirstName = "";
                    cit.OfficerMiddleName = "";
                    cit.OfficerLastName = "";
                    cit.OfficerName = citationReq.Citation.CitationIssuingOfficial.PersonFullName.Value;
                }
            }

            cit.Officer2IDNumber = string.Empty;
            cit.Officer2Name = string.Empty;
            cit.Officer3IDNumber = string.Empty;
            cit.Officer3Name = string.Empty;
        }

        /// <summary>
        /// Only the first ContactInformation entry and its first item are read; later addresses are
        /// ignored. Each field is copied only when present, so missing parts keep the entity
        /// defaults.
        /// </summary>
        private void GetCitationPersonContactInformation(CitationEntity cit, CitationBatchDocumentType citationReq)
        {
            if (citationReq.ContactInformation != null && citationReq.ContactInformation[0] != null)
            {
                if (citationReq.ContactInformation[0].Items != null && citationReq.ContactInformation[0].Items[0] != null)
                {
                    if (citationReq.ContactInformation[0].Items[0].AddressFullText != null)
                    {
                        cit.Address1 = citationReq.ContactInformation[0].Items[0].AddressFullText.Value;
                    }

                    if (citationReq.ContactInformation[0].Items[0].LocationStateUSPostalServiceCode != null)
                    {
                        cit.State = citationReq.ContactInformation[0].Items[0].LocationStateUSPostalServiceCode.Value.ToString();
                    }


                    if (citationReq.ContactInformation[0].Items[0].LocationCityName != null)
                    {
                        cit.City = citationReq.ContactInformation[0].Items[0].LocationCityName.Value;
                    }

                    if (citationReq.ContactInformation[0].Items[0].LocationPostalCode != null)
                    {
                        cit.Zip = citationReq.ContactInformation[0].Items[0].LocationPostalCode.Value;
                    }

                    if (citationReq.ContactInformation[0].Items[0].ContactTelephoneNumber != null)
                    {
                        if (citationReq.ContactInformation[0].Items[0].ContactTelephoneNumber.TelephoneNumberFullID != null)
                        {
                            // Phone and Telephone both get the same full number.
                            cit.Phone = citationReq.ContactInformation[0].Items[0].ContactTelephoneNumber.TelephoneNumberFullID.Value;
                            cit.Telephone = citationReq.ContactInformation[0].Items[0].ContactTelephoneNumber.TelephoneNumberFullID.Value;
                        }
                    }
                }

            }
        }

        /// <summary>
        /// Reads only the first Person entry. DLExpiredYear and CriminalIndicator are reset first,
        /// so a record without a person or without these elements gets 0 and false, not stale
        /// values. Enumerated codes are stored as their string form.
        /// </summary>
        private void GetCitationPersonDetails(CitationEntity cit, CitationBatchDocumentType citationReq)
        {
            cit.DLExpiredYear = 0;
            cit.CriminalIndicator = false;

            if (citationReq.Person != null && citationReq.Person[0] != null)
            {
                if (citationReq.Person[0].AccompanyingCriminalCharge != null)
                {
                    cit.CriminalIndicator = citationReq.Person[0].AccompanyingCriminalCharge.Value;
                }
                if (citationReq.Person[0].PersonName != null)
                {
                    if (citationReq.Person[0].PersonName.PersonGivenName != null)
                    {
                        cit.FirstName = citationReq.Person[0].PersonName.PersonGivenName.Value;
                    }

                    if (citationReq.Person[0].PersonName.PersonMiddleName != null)
                    {
                        cit.MiddleName = citationReq.Person[0].PersonName.PersonMiddleName.Value;
                    }

                    if (citationReq.Person[0].PersonName.PersonSurName != null)
                    {
                        cit.LastName = citationReq.Person[0].PersonName.PersonSurName.Value;
                    }

                    if (citationReq.Person[0].PersonName.PersonNameSuffixText != null)
                    {
                        cit.Suffix = citationReq.Person[0].PersonName.PersonNameSuffixText.Value;
                    }
                }

                if (citationReq.Person[0].PersonSexCode != null)
                {
                    cit.Gender = citationReq.Person[0].PersonSexCode.Value.ToString();
                }

                if (citationReq.Person[0].PersonRaceCode != null)
                {
                    cit.Race = citationReq.Person[0].PersonRaceCode.Value.ToString();
                }

                if (citationReq.Person[0].PersonBirthDate != null && citationReq.Person[0].PersonBirthDate.Item != null)
                {
                    cit.DOB = citationReq.Person[0].PersonBirthDate.Item.Value;
                }

                if (citationReq.Person[0].PersonSSNIdentification != null && citationReq.Person[0].PersonSSNIdentification.IdentificationID != null)
                {
                    cit.SSN = citationReq.Person[0].PersonSSNIdentification.IdentificationID.Value;
                }

                if (citationReq.Person[0].PersonWeightDescriptionText != null)
                {
                    cit.Weight = citationReq.Person[0].PersonWeightDescriptionText.Value;
                }

                if (citationReq.Person[0].PersonHeightDescriptionText != null)
                {
                    cit.Height = citationReq.Person[0].PersonHeightDescriptionText.Value;
                }

                if (citationReq.Person[0].PersonEyeColorCode != null)
                {
                    cit.EyeColor = citationReq.Person[0].PersonEyeColorCode.Value.ToString();
                }

                if (citationReq.Person[0].PersonHairColorCode != null)
                {
                    cit.HairColor = citationReq.Person[0].PersonHairColorCode.Value.ToString();
                }

                if (citationReq.Person[0].DrivingLicenseCommercialClassCode != null)
                {
                    cit.DriversLicenseClass = citationReq.Person[0].DrivingLicenseCommercialClassCode.Value.ToString();
                }

                if (citationReq.Person[0].PersonAugmentation != null && citationReq.Person[0].PersonAugmentation.DriverLicense != null && citationReq.Person[0].PersonAugmentation.DriverLicense.DriverLicenseIdentification != null)
                {
                    if (citationReq.Person[0].PersonAugmentation.DriverLicense.DriverLicenseIdentification.IdentificationID != null)
                    {
                        cit.DriversLicenseNumber = citationReq.Person[0].PersonAugmentation.DriverLicense.DriverLicenseIdentification.IdentificationID.Value;
                    }

                    if (citationReq.Person[0].PersonAugmentation.DriverLicense.DriverLicenseIdentification.IdentificationJurisdiction != null)
                    {
                        if (citationReq.Person[0].PersonAugmentation.DriverLicense.DriverLicenseIdentification.IdentificationJurisdiction.LocationStateUSPostalServiceCode != null)
                        {
                            cit.DriversLicenseState = citationReq.Person[0].PersonAugmentation.DriverLicense.DriverLicenseIdentification.IdentificationJurisdiction.LocationStateUSPostalServiceCode.Value.ToString();
                        }
                    }

                    if (citationReq.Person[0].PersonAugmentation.DriverLicense.DriverLicenseIdentification.IdentificationExpirationDate != null)
                    {
                        if (citationReq.Person[0].PersonAugmentation.DriverLicense.DriverLicenseIdentification.IdentificationExpirationDate.Item != null)
                        {
                            // Only the year of the license expiration date is kept; the month and
                            // day are dropped.
                            cit.DLExpiredYear = citationReq.Person[0].PersonAugmentation.DriverLicense.DriverLicenseIdentification.IdentificationExpirationDate.Item.Value.Year;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Clears all license status flags, then applies the ones present. ViolationDLExpired is
        /// derived rather than read: it is true when either the under-six-months or the
        /// over-six-months flag is true.
        /// </summary>
        private void GetDriversLicenseStatusDetails(CitationEntity cit, CitationBatchDocumentType citationReq)
        {
            cit.ViolationDLExpired = false;
            cit.ViolationDLExpiredLess = false;
            cit.ViolationDLExpiredMore = false;
            cit.ViolationSuspendedDL = false;
            cit.InPossOfLicense = false;
            cit.ViolationNoDL = false;

            if (citationReq.Citation.DriverLicenseStatus != null)
            {
                if (citationReq.Citation.DriverLicenseStatus.IsExpiredGreaterThan6Months != null)
                {
                    cit.ViolationDLExpiredMore = citationReq.Citation.DriverLicenseStatus.IsExpiredGreaterThan6Months.Value;
                }
                if (citationReq.Citation.DriverLicenseStatus.IsExpiredLessThan6Months != null)
                {
                    cit.ViolationDLExpiredLess = citationReq.Citation.DriverLicenseStatus.IsExpiredLessThan6Months.Value;
                }

                // Example: less-than-6-months true and greater-than-6-months absent gives
                // ViolationDLExpired true. Both false or absent gives false.
                cit.ViolationDLExpired = cit.ViolationDLExpiredLess || cit.ViolationDLExpiredMore;

                if (citationReq.Citation.DriverLicenseStatus.IsSuspended != null)
                {
                    cit.ViolationSuspendedDL = citationReq.Citation.DriverLicenseStatus.IsSuspended.Value;
                }

                if (citationReq.Citation.DriverLicenseStatus.IsNone != null)
                {
                    cit.ViolationNoDL = citationReq.Citation.DriverLicenseStatus.IsNone.Value;
                }

                if (citationReq.Citation.DriverLicenseStatus.IsNotOnPerson != null)
                {
                    cit.InPossOfLicense = !citationReq.Citation.DriverLicenseStatus.IsNotOnPerson.Value;/// !IsNotOnPersonIndicator licence is (in possession) ie: There is an if condition when citation imported - if it is true it's taken as 'not in possession of license' - so values has to be reversed
                }
            }
        }

        /// <summary>
        /// The fine defaults to 0 and is replaced only when both the fine element and its amount
        /// exist.
        /// </summary>
        private void GetCitationFineDetails(CitationEntity cit, CitationBatchDocumentType citationReq)
        {
            cit.FineAmount = 0;

            if (citationReq.Citation.CitationFineAmount != null && citationReq.Citation.CitationFineAmount.Amount != null)
            {
                cit.FineAmount = citationReq.Citation.CitationFineAmount.Amount.Value;
            }
        }

        /// <summary>
        /// BAC defaults to 0 and refusal to false. The level text is parsed with the current
        /// culture, so "0.08" gives 0.08, while unparseable text leaves 0 because TryParse outputs
        /// zero on failure.
        /// </summary>
        private void GetCitationIntoxicationDetails(CitationEntity cit, CitationBatchDocumentType citationReq)
        {
            cit.BAC = 0;
            cit.BACRefused = false;
            if (citationReq.Citation.CitationIntoxication != null)
            {
                if (citationReq.Citation.CitationIntoxication.IntoxicationLevelText != null)
                {
                    decimal vBAC = 0.00M;
                    decimal.TryParse(citationReq.Citation.CitationIntoxication.IntoxicationLevelText.Value, out vBAC);
                    cit.BAC = vBAC;
                }

                if (citationReq.Citation.CitationIntoxication.IsRefused != null)
                {
                    cit.BACRefused = citationReq.Citation.CitationIntoxication.IsRefused.Value;
                }
            }
        }

        /// <summary>
        /// Clears the four direction flags and sets at most one: code "1" sets N, "2" sets S, "3"
        /// sets E and "4" sets W. Other codes leave all four false. The highway name goes to
        /// ViolationLocation and the position text to MileNo.
        /// </summary>
        private void GetCitationLocationAndDirectionDetails(CitationEntity cit, CitationBatchDocumentType citationReq)
        {
            cit.DirectionN = false;
            cit.DirectionS = false;
            cit.DirectionE = false;
            cit.DirectionW = false;

            if (citationReq.Citation.CitationIssuedLocation != null)
            {
                if (citationReq.Citation.CitationIssuedLocation.LocationDirectionTypeCode != null)
                {
                    switch (citationReq.Citation.CitationIssuedLocation.LocationDirectionTypeCode.Value.ToString())
                    {
                        case "1":
                            cit.DirectionN = true;
                            break;
                        case "2":
                            cit.DirectionS = true;
                            break;
                        case "3":
                            cit.DirectionE = true;
                            break;
                        case "4":
                            cit.DirectionW = true;
                            break;
                    }
                }

                if (citationReq.Citation.CitationIssuedLocation.LocationAddressHighway != null)
                {
                    if (citationReq.Citation.CitationIssuedLocation.LocationAddressHighway.HighwayName != null)
                    {
                        cit.ViolationLocation = citationReq.Citation.CitationIssuedLocation.LocationAddressHighway.HighwayName.Value;
                    }

                    if (citationReq.Citation.CitationIssuedLocation.LocationAddressHighway.HighwayPositionText != null)
                    {
                        cit.MileNo = citationReq.Citation.CitationIssuedLocation.LocationAddressHighway.HighwayPositionText.Value;
                    }
                }

                if (citationReq.Citation.CitationIssuedLocation.LocationRoadTypeCode != null)
                {
                    cit.RoadCd = citationReq.Citation.CitationIssuedLocation.LocationRoadTypeCode.Value.ToString();
                }

                if (citationReq.Citation.IncidentArea != null && citationReq.Citation.IncidentArea.IsSchool != null)
                {
                    cit.SchoolZone = citationReq.Citation.IncidentArea.IsSchool.Value;
                }
            }
        }

        /// <summary>
        /// Unlike most sections, it does not reset the speeds first. A record without speed
        /// elements keeps the entity defaults for PostedSpeed and ActualSpeed, and the charges then
        /// copy those defaults.
        /// </summary>
        private void GetCitationSpeedDetails(CitationEntity cit, CitationBatchDocumentType citationReq)
        {
            if (citationReq.Citation.Speed != null)
            {
                if (citationReq.Citation.Speed.DrivingIncidentLegalSpeedRateMeasure != null)
                {
                    if (citationReq.Citation.Speed.DrivingIncidentLegalSpeedRateMeasure.Item != null)
                    {
                        cit.PostedSpeed = citationReq.Citation.Speed.DrivingIncidentLegalSpeedRateMeasure.Item.Value;
                    }
                }

                if (citationReq.Citation.Speed.DrivingIncidentRecordedSpeedRateMeasure != null)
                {
                    if (citationReq.Citation.Speed.DrivingIncidentRecordedSpeedRateMeasure.Item != null)
                    {
                        cit.ActualSpeed = citationReq.Citation.Speed.DrivingIncidentRecordedSpeedRateMeasure.Item.Value;
                    }
                }
            }
        }

        /// <summary>
        /// Resets owner, address, type and the passenger flag. It then maps the citation vehicle's
        /// type, hazmat, color and bus flags and the top-level Vehicle's year, make, model, plate
        /// state and tag.
        /// </summary>
        private void GetCitationVehicleDetails(CitationEntity cit, CitationBatchDocumentType citationReq)
        {
            cit.VehicleOwner = string.Empty;
            cit.VehicleAddress = string.Empty;
            cit.VehicleType = string.Empty;
            cit.Passenger16 = false;

            if (citationReq.Citation.CitationVehicle != null)
            {
                if (citationReq.Citation.CitationVehicle.VehicleTypeCode != null)
                {
                    // Only Item2 (CommercialVehicle) and Item3 (Motorcycle) set a flag. Other type
                    // values leave both flags at their defaults, since they are not cleared here.
                    switch (citationReq.Citation.CitationVehicle.VehicleTypeCode.Value)
                    {
                        case VehicleTypeSimpleType.Item2:
                            cit.CommercialVehicle = true;
                            break;
                        case VehicleTypeSimpleType.Item3:
                            cit.Motorcycle = true;
                            break;
                    }
                }

                if (citationReq.Citation.CitationVehicle.VehicleIsHazMatFlag != null)
                {
                    cit.HazardousMaterials = citationReq.Citation.CitationVehicle.VehicleIsHazMatFlag.Value;
                }

                if (citationReq.Citation.CitationVehicle.VehicleColor != null)
                {
                    cit.VehicleColor = citationReq.Citation.CitationVehicle.VehicleColor.Value;
                }

                if (citationReq.Citation.CitationVehicle.VehicleGreaterThan16PassengersBusIndicator != null)
                {
                    cit.Passenger16 = citationReq.Citation.CitationVehicle.VehicleGreaterThan16PassengersBusIndicator.Value;
                }
            }

            if (citationReq.Vehicle != null)
            {
                if (citationReq.Vehicle.ItemFirstSoldYearDate != null)
                {
                    cit.VehicleYear = citationReq.Vehicle.ItemFirstSoldYearDate.Value;
                }

                if (citationReq.Vehicle.VehicleMakeCode != null)
                {
                    cit.VehicleMake = citationReq.Vehicle.VehicleMakeCode.Value;
                }

                if (citationReq.Vehicle.VehicleModelCode != null)
                {
                    // The model code is stored in VehicleStyle.
                    cit.VehicleStyle = citationReq.Vehicle.VehicleModelCode.Value;
                }

                if (citationReq.Vehicle.VehicleIdentification != null)
                {
                    if (citationReq.Vehicle.VehicleIdentification.IdentificationJurisdiction != null && citationReq.Vehicle.VehicleIdentification.IdentificationJurisdiction.LocationStateUSPostalServiceCode != null)
                    {
                        cit.VehicleState = citationReq.Vehicle.VehicleIdentification.IdentificationJurisdiction.LocationStateUSPostalServiceCode.Value.ToString();
                    }

                    if (citationReq.Vehicle.VehicleIdentification.IdentificationID != null)
                    {
                        cit.VehicleTagNumber = citationReq.Vehicle.VehicleIdentification.IdentificationID.Value;

                    }
                }
            }
        }

        /// <summary>
        /// Adds one CitationCharge per ViolationCharge element, in document order. Each charge
        /// carries its own description, section and offense type, plus copies of the zone, crash,
        /// injury and speed values, which are shared by all charges of the citation.
        /// ConstructionZone on the entity is set even when there are no charges.
        /// </summary>
        private void GetCitationViolationDetails(CitationEntity cit, CitationBatchDocumentType citationReq)
        {
            cit.ViolationCode = string.Empty;

            // A missing IncidentArea or IsSchool element counts as not a school zone for the
            // charges.
            bool isSchoolZone = (citationReq.Citation.IncidentArea != null && citationReq.Citation.IncidentArea.IsSchool != null) ? citationReq.Citation.IncidentArea.IsSchool.Value : false;

            bool isConstruction = citationReq.Citation.ConstructionZoneIndicator != null ? citationReq.Citation.ConstructionZoneIndicator.Value : false;
            cit.ConstructionZone = isConstruction;

            if (citationReq.Citation.CitationViolation != null)
            {
                if (citationReq.Citation.CitationViolation.ViolationCharge != null && citationReq.Citation.CitationViolation.ViolationCharge.Length > 0)
                {
                    foreach (ViolationChargeType cCode in citationReq.Citation.CitationViolation.ViolationCharge)
                    {
                        CitationCharge charge = new CitationCharge()
                        {
                            StatuteDescription = cCode.OffenseDescription != null ? cCode.OffenseDescription.Value : string.Empty,
                            StatuteSection = cCode.OffenseCode != null ? cCode.OffenseCode.Value : string.Empty,
                            SchoolZone = isSchoolZone,
                            ConstructionZone = isConstruction,
                            Crash = cit.Crash,
                            Fatal = cit.FatalInjury,
                            MPH = cit.ActualSpeed,
                            MPHPosted = cit.PostedSpeed,
                            OffenseType = cCode.OffenseTypeCode != null ? cCode.OffenseTypeCode.Value.ToString() : string.Empty,
                            SeriousInjuryToAnother = cit.SeriousInjury
                        };

                        cit.Charges.Add(charge);
                    }
                }
            }
        }

        /// <summary>
        /// Reads every ".xml" entry (case-insensitive) under mainPath from the share or over FTP,
        /// keyed by the combined path. A file that cannot be read is skipped and left in place. A
        /// read file is copied to the out box and then deleted from the source. Delete failures are
        /// ignored, so such a file will be read again on the next run. PDFs are moved afterwards.
        /// </summary>
        private Dictionary<string, string> GetData(IEnumerable<string> paths, string mainPath, bool useFTP = false, FTPclient ftp = null)
        {
            Dictionary<string, string> data = new Dictionary<string, string>();

            string record = string.Empty;

            //retrieve xml data
            foreach (var item in paths.Where(x => x.ToLower().EndsWith(".xml")))
            {
                // mainPath already ends with a separator, so for FTP "dir/" and "A123.xml" this
                // gives "dir/A123.xml", which is also the key callers use to name error files.
                string path = Path.Combine(mainPath, item);
                record = string.Empty;
                if (useFTP)
                {
                    try { record = ftp.DownloadToMemory(path); } catch { continue; }
                }
                else
                {
                    try { record = File.ReadAllText(path); } catch { continue; }
                }

                // Add throws on a duplicate key. Names from a single directory listing are
                // distinct, so each combined path appears once.
                data.Add(path, record);

                // Only the bare file name is passed, and WriteDataToOutBox builds the out box name
                // from it. An empty or blank record is still added and deleted, but no out box
                // copy is written.
                WriteDataToOutBox(record, item);

                try
                {
                    if (useFTP)
                    {
                        ftp.FtpDelete(path);
                    }
                    else
                    {
                        File.Delete(path);
                    }
                }
                catch
                {

                }
            }

            // Images are moved only after all XML records are read. An XML file that fails to read
            // is skipped and stays in the source.
            ProcessImagesFromMainToOutBox(mainPath, paths, useFTP, ftp);

            return data;
        }

        /// <summary>
        /// Copies each ".pdf" entry into the out box under its own name and then deletes the
        /// source, with delete failures ignored. Nothing is done when the _OutBox setting is empty.
        /// A PDF that cannot be read or downloaded is skipped and stays at the source.
        /// </summary>
        private void ProcessImagesFromMainToOutBox(string mainPath, IEnumerable<string> paths, bool useFTP = false, FTPclient ftp = null)
        {
            string outBox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");

            if (outBox != string.Empty)
            {
                string destPath = string.Empty;
                string path = string.Empty;
                MemoryStream pdfFile = null;
                byte[] pdfBytes = null;


                foreach (var item in paths.Where(x => x.ToLower().EndsWith(".pdf")))
                {
                    path = Path.Combine(mainPath, item);
                    // The out box path is joined by plain concatenation, unlike WriteDataToOutBox
                    // which adds a backslash, so the _OutBox setting needs its trailing separator
                    // here.
                    destPath = outBox + item;

                    if (useFTP)
                    {
                        try { pdfFile = ftp.DownloadToMemoryStream(path); } catch { continue; }
                        // A failed FTP download yields null. The file is then not written, and
                        // the source is kept on the server.
                        if (pdfFile != null)
                        {
                            // A failure writing the destination file is not caught in this method,
                            // so it ends the PDF loop and leaves through GetData to the import
                            // caller.
                            File.WriteAllBytes(destPath, pdfFile.ToArray());

                            pdfFile.Dispose();
                            pdfFile = null;
                        }
                        else
                        {
                            continue;
                        }
                    }
                    else
                    {
                        try { pdfBytes = File.ReadAllBytes(path); } catch { continue; }
                        File.WriteAllBytes(destPath, pdfBytes);

                        // The buffer reference is dropped before the next file so one PDF's bytes
                        // are not held across iterations.
                        Array.Resize(ref pdfBytes, 0);
                        pdfBytes = null;
                    }

                    // The source is deleted only after the copy was written, so a failed copy
                    // never loses the original.
                    try
                    {
                        if (useFTP)
                        {
                            ftp.FtpDelete(path);
                        }
                        else
                        {
                            File.Delete(path);
                        }
                    }
                    catch
                    {

                    }
                }
            }
        }

        /// <summary>
        /// Saves a copy of a raw record into the out box and returns without writing when the data
        /// is null or blank, or when _OutBox is empty. The file name is either the original one or
        /// the original name plus a timestamped suffix, depending on the global
        /// KeepOriginalFileName setting, which is not prefixed with DAOPrefix.
        /// </summary>
        private void WriteDataToOutBox(string data, string filePrefix)
        {
            if ((data ?? "").Trim() == "")
            {
                return;
            }

            var outBox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");

            if (outBox != string.Empty)
            {
                // The empty check above keeps this Substring from running on an empty string. A
                // missing trailing backslash is added, so "D:\out" and "D:\out\" both give files
                // inside the folder.
                if (outBox.Substring(outBox.Length - 1, 1) != @"\")
                {
                    outBox = outBox + @"\";
                }

                string path = outBox + filePrefix;

                if (CitationServiceSettingSingleton.GetInstance().GetServiceSetting("KeepOriginalFileName").Trim().ToLower() == "true")
                {
                    // With original names kept, a name ending in "fcit" and without a dot in the
                    // whole path has every "fcit" replaced with ".cit", so "A123fcit" becomes
                    // "A123.cit".
                    if (path.EndsWith("fcit") && !path.Contains("."))
                    {
                        path = path.Replace("fcit", ".cit");
                    }
                }
                else
                {
                    // Otherwise a millisecond timestamp suffix is added, for example
                    // "A123.xml_data_<yyyy-MM-dd HH-mm-ss-fff>.txt". GetCitationsFromData later
                    // finds this file by its name prefix.
                    path = path + "_data_" + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt";
                }

                using (StreamWriter writer = new StreamWriter(path))
                {
                    writer.WriteLine(data);
                }
            }
        }

        /// <summary>
        /// Lists the files in the _uncFile folder and hands their names to GetData, which reads,
        /// copies and deletes them. With _uncUseSecurity true, the listing, reads, out box writes,
        /// deletes and PDF moves all run inside the impersonation scope under the configured
        /// account.
        /// </summary>
        private Dictionary<string, string> GetDataFromUNC()
        {
            var xmlData = new Dictionary<string, string>();

            string uncUserName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
            string uncDomain = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
            string uncPassword = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");
            string uncFile = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
            string strUncUseSecurity = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");

            bool uncUseSecurity = false;
            bool.TryParse(strUncUseSecurity, out uncUseSecurity);




            // Adds a trailing backslash so GetData's Path.Combine and the later joins produce
            // paths inside the share.
            if (uncFile.Substring(uncFile.Length - 1, 1) != @"\")
            {
                uncFile = uncFile + @"\";
            }

            if (uncUseSecurity)
            {
                using (new Impersonator(uncUserName, uncDomain, uncPassword))
                {
                    var di = new DirectoryInfo(uncFile);
                    var files = di.GetFiles();

                    // Only bare names are passed; GetData joins them with uncFile again to get
                    // full paths and dictionary keys.
                    xmlData = GetData(files.Select(x => x.Name), uncFile);

                }
            }
            else
            {
                var di = new DirectoryInfo(uncFile);
                var files = di.GetFiles();

                xmlData = GetData(files.Select(x => x.Name), uncFile);
            }

            return xmlData;
        }

        /// <summary>
        /// Creates the FTP client from the _ftp settings and passes it out to the caller. It then
        /// lists _ftpFilePath and reads that listing through GetData, so the client's downloads and
        /// deletes happen before this method returns.
        /// </summary>
        private Dictionary<string, string> GetDataFromFTP(out FTPclient ftp)
        {
            string ftpURL = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpURL");
            string ftpUserName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUserName");
            string ftpPassword = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPassword");
            string ftpFilePath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFilePath");
            // The passive-mode setting is read from ProcessPaymentsSettingSingleton, while every
            // other setting here comes from CitationServiceSettingSingleton.
            bool ftpUsePassive = true;
            // passiveSettingParsed is true only when the setting parses. ftpUsePassive then holds the
            // parsed flag.
            bool passiveSettingParsed = bool.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUsePassive"), out ftpUsePassive);

            ftp = new FTPclient(ftpURL, ftpUserName, ftpPassword);
            // A missing or unparseable passive setting leaves passive mode on.
            ftp.UsePassive = passiveSettingParsed ? ftpUsePassive : true;


            // Adds a trailing slash so GetData's Path.Combine yields "folder/name" for each listed
            // entry.
            if (ftpFilePath.Substring(ftpFilePath.Length - 1, 1) != "/")
            {
                ftpFilePath = ftpFilePath + "/";
            }

            return GetData(ftp.ListDirectory(ftpFilePath), ftpFilePath, true, ftp);
        }

        /// <summary>
        /// Prefix of every per-instance setting key, for example "X" reads "X_OutBox" and
        /// "X_uncFile". It should be assigned before GetCitations or ValidateCitationData, since
        /// each lookup is built from it.
        /// </summary>
        public string DAOPrefix { get; set; }

        /// <summary>
        /// Returns the activity identification ID, or an empty string when any link of the chain is
        /// null.
        /// </summary>
        private string GetCitationNumberFromRequest(CitationBatchDocumentType citationBatchDocument)
        {
            string cNumber = string.Empty;
            if (citationBatchDocument != null && citationBatchDocument.Citation != null && citationBatchDocument.Citation.ActivityIdentification != null && citationBatchDocument.Citation.ActivityIdentification.IdentificationID != null)
            {
                cNumber = citationBatchDocument.Citation.ActivityIdentification.IdentificationID.Value;
            }

            return cNumber;
        }

        /// <summary>
        /// Returns the agency organization name, or an empty string when any link of the chain is
        /// null. ValidateCitationData echoes this value back in the response.
        /// </summary>
        private string GetAgencyCodeFromRequest(CitationBatchDocumentType citationBatchDocument)
        {
            string agencyCode = string.Empty;
            if (citationBatchDocument != null && citationBatchDocument.Citation != null && citationBatchDocument.Citation.CitationAgency != null && citationBatchDocument.Citation.CitationAgency.OrganizationName != null)
            {
                agencyCode = citationBatchDocument.Citation.CitationAgency.OrganizationName.Value;
            }

            return agencyCode;
        }

        /// <summary>
        /// Deserializes with a new XmlSerializer for the batch type. Malformed XML makes
        /// XmlSerializer throw InvalidOperationException, and nothing is caught here.
        /// </summary>
        private CitationBatchDocumentType DeserializeCitationBatch(string xmlText)
        {
            using (var reader = new StringReader(xmlText))
            {
                var serializer = new XmlSerializer(typeof(CitationBatchDocumentType));
                return (CitationBatchDocumentType)serializer.Deserialize(reader);
            }
        }

        /// <summary>
        /// Runs every check and collects each failure reason instead of stopping at the first. The
        /// checks cover the court copy, the security key, the XML, and the court code. Saving
        /// happens only when no reason was collected; the duplicate check can still add one. Any
        /// exception is logged and reported with a generic reason. The response always carries
        /// whatever citation number and agency were read before a failure.
        /// </summary>
        public string ValidateCitationData(string xmlCitation, byte[] pdfCitation, byte[] pdfAdditionalInfo, string securityKey, string courtCodes)
        {
            List<string> statusReasonList = new List<string>();
            string citationNumber = string.Empty;
            string agencyType = string.Empty;
            try
            {
                // Only a null court copy is rejected; an empty byte array passes and is saved as
                // an empty PDF.
                if (pdfCitation == null)
                {
                    statusReasonList.Add("Court Copy is missing");
                }

                // With a token set, an empty key fails at once. Otherwise the key must equal the
                // token exactly, case included, so "abc" does not match "ABC".
                if (!string.IsNullOrEmpty(this.SecurityToken) && string.IsNullOrEmpty(securityKey))
                {
                    statusReasonList.Add("Security key is invalid");
                }
                else if (string.Compare(this.SecurityToken, securityKey) != 0)
                {
                    statusReasonList.Add("Security key is invalid");
                }

                if (string.IsNullOrEmpty(xmlCitation))
                {
                    statusReasonList.Add("Xml data is invalid");
                }
                else
                {
                    CitationBatchDocumentType citationRequest = FENRIZAXmlSerialization.Deserialize<CitationBatchDocumentType>(xmlCitation);

                    if (citationRequest == null)
                    {
                        statusReasonList.Add("Xml data in invalid");
                    }
                    else
                    {
                        citationNumber = GetCitationNumberFromRequest(citationRequest);
                        agencyType = GetAgencyCodeFromRequest(citationRequest);

                        // The court code is checked only when courtCodes is non-empty and the XML
                        // carries a court code; otherwise the check is skipped entirely.
                        if (!string.IsNullOrEmpty(courtCodes) && citationRequest.Citation != null && citationRequest.Citation.CourtAppearance != null && citationRequest.Citation.CourtAppearance.CourtTypeCode != null && citationRequest.Citation.CourtAppearance.CourtTypeCode.CourtCode != null)
                        {
                            bool validCourtCode = false;
                            // The list is split on commas without trimming, and the match is
                            // case-insensitive but exact. With "M1,C2", the XML code "c2" passes,
                            // but with "M1, C2", only " C2" with its leading space would match the
                            // second entry.
                            string[] codes = courtCodes.Split(',');
                            if (codes != null && codes.Count() > 0)
                            {
                                foreach (string c in codes)
                                {
                                    if (string.Compare(citationRequest.Citation.CourtAppearance.CourtTypeCode.CourtCode.Value, c, true) == 0)
                                    {
                                        validCourtCode = true;
                                    }
                                }
                            }

                            if (!validCourtCode)
                            {
                                statusReasonList.Add("Invalid Court Code");
                            }

                        }

                        // Only the first person is touched. The SSN and license number arrive
                        // encrypted and are replaced in place with their decrypted text, so the
                        // saved XML holds the decrypted values. A decryption failure throws into
                        // the catch below.
                        if (citationRequest.Person != null && citationRequest.Person[0] != null)
                        {
                            if (citationRequest.Person[0].PersonSSNIdentification != null && citationRequest.Person[0].PersonSSNIdentification.IdentificationID != null)
                            {
                                string strDecryptedText = TALRIRIA.CALLEVIA.CAS.Core.Cryptography.StringCipher.Decrypt(citationRequest.Person[0].PersonSSNIdentification.IdentificationID.Value);
                                citationRequest.Person[0].PersonSSNIdentification.IdentificationID.Value = strDecryptedText;
                            }

                            if (citationRequest.Person[0].PersonAugmentation != null && citationRequest.Person[0].PersonAugmentation.DriverLicense != null && citationRequest.Person[0].PersonAugmentation.DriverLicense.DriverLicenseIdentification != null && citationRequest.Person[0].PersonAugmentation.DriverLicense.DriverLicenseIdentification.IdentificationID != null)
                            {
                                string strDecryptedText = TALRIRIA.CALLEVIA.CAS.Core.Cryptography.StringCipher.Decrypt(citationRequest.Person[0].PersonAugmentation.DriverLicense.DriverLicenseIdentification.IdentificationID.Value);
                                citationRequest.Person[0].PersonAugmentation.DriverLicense.DriverLicenseIdentification.IdentificationID.Value = strDecryptedText;
                            }
                        }

                        // The XML is re-serialized with the fixed prefix set even when reasons
                        // exist, but it is written to disk only on the path below.
                        string newXML = FENRIZAXmlSerialization.Serialize<CitationBatchDocumentType>(citationRequest, GetXmlSerializerNamespaces());

                        string uncFile = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
                        string outBox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");

                        // Everything below runs only when all earlier checks passed. A duplicate
                        // found here adds the last possible reason, and then nothing is saved.
                        if (statusReasonList != null && statusReasonList.Count == 0)
                        {
                            #region save citation

                            string uncUserName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
                            string uncDomain = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
                            string uncPassword = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");

                            string strUncUseSecurity = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");
                            bool uncUseSecurity = false;
                            bool.TryParse(strUncUseSecurity, out uncUseSecurity);

                            // The duplicate test looks for "<number>.xml" on the UNC share and
                            // then in the database, using the same impersonation settings as the
                            // save.
                            if (CitationExists(uncUseSecurity, uncFile, uncUserName, uncDomain, uncPassword, citationNumber))
                            {
                                statusReasonList.Add("Duplicate ticket number submitted");
                            }
                            else
                            {
                                SaveCitationSubmission(uncUseSecurity, uncUserName, uncDomain, uncPassword, uncFile, citationNumber, newXML, outBox, pdfCitation, pdfAdditionalInfo);
                            }

                            #endregion
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // The full exception goes to a new log file, while the caller gets only a generic
                // retry message. This also covers exceptions from the save path, such as an
                // invalid citation number rejected by GetPathInFolder.
                WriteWCFErrorLog(ex.ToString());
                statusReasonList.Add("Unable to process request, please try again later");
            }

            // The response is serialized without the custom namespace prefixes used for saved
            // citations.
            return FENRIZAXmlSerialization.Serialize<CitationResponseType>(CreateCitationResponse(citationNumber, agencyType, statusReasonList), null);
        }

        /// <summary>
        /// Echoes the citation number and agency and sets the status to Failed when any reason
        /// exists, otherwise Success. Each reason becomes one StatusReasonText entry, in the order
        /// it was added.
        /// </summary>
        private CitationResponseType CreateCitationResponse(string citationNumber, string agencyCode, List<string> statusReasonList)
        {
            CitationResponseType citationResponse = new CitationResponseType();
            citationResponse.Citation_resp = new CitationType_Resp();

            citationResponse.Citation_resp.ActivityIdentification = new IdentificationType() { IdentificationID = new @string() { Value = citationNumber } };
            citationResponse.Citation_resp.CitationAgency = new OrganizationType() { OrganizationName = new TextType() { Value = agencyCode } };

            citationResponse.status = new CitationStatusType();

            citationResponse.status.StatusText = CaseFilingStatusTextType.Success;

            citationResponse.status.StatusText = statusReasonList.Count() > 0 ? CaseFilingStatusTextType.Failed : CaseFilingStatusTextType.Success;

            if (statusReasonList != null && statusReasonList.Count > 0)
            {
                citationResponse.status.StatusAugmentation = new StatusAugmentationType();
                citationResponse.status.StatusAugmentation.StatusReasonText = new TextType[statusReasonList.Count()];
                List<TextType> statusReasonValues = new List<TextType>();
                foreach (string reason in statusReasonList)
                {
                    statusReasonValues.Add(new TextType() { Value = reason });
                }

                citationResponse.status.StatusAugmentation.StatusReasonText = statusReasonValues.ToArray();
            }

            return citationResponse;
        }

        /// <summary>
        /// Writes to the ready folder first and outside the try. A failure there propagates to
        /// ValidateCitationData and the response reports failure. A failure writing to the UNC
        /// share is only logged, so the submission is still reported as a success with the ready
        /// folder copy in place.
        /// </summary>
        private void SaveCitationSubmission(bool uncUseSecurity, string uncUserName, string uncDomain, string uncPassword, string uncFile, string citationNumber, string xml, string outBox, byte[] pdfCitation, byte[] pdfAdditionalInfo)
        {
            SaveFilesToServerReadyFolder(citationNumber, xml, pdfCitation, pdfAdditionalInfo);

            try
            {
                if (uncUseSecurity)
                {
                    using (new Impersonator(uncUserName, uncDomain, uncPassword))
                    {
                        SaveFiles(uncFile, citationNumber, xml, pdfCitation, pdfAdditionalInfo);
                    }
                }
                else
                {
                    SaveFiles(uncFile, citationNumber, xml, pdfCitation, pdfAdditionalInfo);
                }
            }
            catch (Exception ex)
            {
                WriteWCFErrorLog(ex.ToString());
            }
        }

        /// <summary>
        /// Creates the ready folder when it is missing and saves the XML and PDFs there under the
        /// citation number.
        /// </summary>
        private void SaveFilesToServerReadyFolder(string citationNumber, string xml, byte[] pdfCitation, byte[] pdfAdditionalInfo)
        {
            string readyFolder = string.IsNullOrEmpty(this.WCFReadySubmissionFilePath) ? @"c:\eCitationWCF\Submissions\Ready" : this.WCFReadySubmissionFilePath;

            if (!Directory.Exists(readyFolder))
            {
                Directory.CreateDirectory(readyFolder);
            }

            SaveFiles(readyFolder, citationNumber, xml, pdfCitation, pdfAdditionalInfo);
        }

        /// <summary>
        /// Writes "&lt;number&gt;.xml" as UTF-8, plus "&lt;number&gt;.pdf" and
        /// "&lt;number&gt;_other.pdf" when their bytes are non-null. Each file is written only if
        /// it does not exist yet, so existing files are never overwritten. GetPathInFolder throws
        /// before any write whose name would leave the folder.
        /// </summary>
        private void SaveFiles(string filePath, string citationNumber, string newXML, byte[] pdfCitation, byte[] pdfAdditionalInfo)
        {
            string newXMLPath = GetPathInFolder(filePath, citationNumber + ".xml");
            if (!File.Exists(newXMLPath))
            {
                File.WriteAllText(newXMLPath, newXML, System.Text.Encoding.UTF8);
            }


            string pdfCitationPath = GetPathInFolder(filePath, citationNumber + ".pdf");
            if (pdfCitation != null && !File.Exists(pdfCitationPath))
            {
                File.WriteAllBytes(pdfCitationPath, pdfCitation);
            }

            string pdfAdditionalInfoPath = GetPathInFolder(filePath, citationNumber + "_other.pdf");
            if (pdfAdditionalInfo != null && !File.Exists(pdfAdditionalInfoPath))
            {
                File.WriteAllBytes(pdfAdditionalInfoPath, pdfAdditionalInfo);
            }
        }

        /// <summary>
        /// Returns true when "&lt;number&gt;.xml" already exists on the share, checked under
        /// impersonation when configured. Otherwise it asks the database, so both checks must miss
        /// for the submission to count as new.
        /// </summary>
        private bool CitationExists(bool uncUseSecurity, string uncFile, string uncUserName, string uncDomain, string uncPassword, string citationNumber)
        {
            bool exists = false;

            if (uncUseSecurity)
            {
                using (new Impersonator(uncUserName, uncDomain, uncPassword))
                {
                    if (File.Exists(GetPathInFolder(uncFile, citationNumber + ".xml")))
                    {
                        exists = true;
                    }
                }
            }
            else
            {
                if (File.Exists(GetPathInFolder(uncFile, citationNumber + ".xml")))
                {
                    exists = true;
                }
            }

            //If it isn't in UNC file then just to double check with database, just in case someone picks citation file from READY folder and moves to OutBox.
            if (!exists)
            {
                using (CitationImport ci = new CitationImport())
                {
                    // The CitationImport instance is disposed by the using block once the lookup
                    // finishes.
                    exists = ci.DoesCitationNumberAlreadyExistsInDB(new CitationEntity() { CitationNumber = citationNumber });
                }
            }

            return exists;
        }

        /// <summary>
        /// Joins folder and file name and throws ArgumentException when the resolved path falls
        /// outside the folder. This blocks names such as "..\x" or rooted names. The returned path
        /// is the plain Path.Combine result, not the resolved one, and an empty folder is checked
        /// against the current directory.
        /// </summary>
        private static string GetPathInFolder(string folder, string fileName)
        {
            string path = Path.Combine(folder, fileName);
            string baseFull = Path.GetFullPath(string.IsNullOrEmpty(folder) ? "." : folder);
            // The trailing separator keeps a sibling folder from passing. Base "C:\in" gives
            // prefix "C:\in\", so "C:\in2\a.xml" fails while "C:\in\a.xml" passes. The comparison
            // ignores case.
            string prefix = baseFull.EndsWith(Path.DirectorySeparatorChar.ToString()) ? baseFull : baseFull + Path.DirectorySeparatorChar;
            string fullPath = Path.GetFullPath(Path.Combine(baseFull, fileName));
            if (!fullPath.StartsWith(prefix, StringComparison.OrdinalIgnoreCase))
            {
                throw new ArgumentException("Citation number is not a valid file name.");
            }

            return path;
        }

        /// <summary>
        /// Builds the prefix-to-namespace map used when re-serializing a submission: twelve
        /// entries, the last with an empty prefix that makes its namespace the default one. The
        /// saved XML therefore uses these prefixes instead of generated ones.
        /// </summary>
        private XmlSerializerNamespaces GetXmlSerializerNamespaces()
        {
            var ns = new XmlSerializerNamespaces();
            ns.Add("nc", "http://release.niem.gov/niem/niem-core/3.0/");
            ns.Add("i", "http://release.niem.gov/niem/appinfo/3.0/");
            ns.Add("j", "http://release.niem.gov/niem/domains/jxdm/5.0/");
            ns.Add("oh-code", "http://citations.example/NIEM/eCitation/citationCodes/1.0");
            ns.Add("proxy", "http://release.niem.gov/niem/proxy/xsd/3.0/");
            ns.Add("xsi", "http://www.w3.org/2001/XMLSchema-instance/");
            ns.Add("imm", "http://release.niem.gov/niem/domains/immigration/3.0/");
            ns.Add("ohcr", "http://citations.example/NIEM/eCitation/CitationResponse/1.0");
            ns.Add("xsd", "http://www.w3.org/2001/XMLSchema/");
            ns.Add("s", "http://release.niem.gov/niem/structures/3.0/");
            ns.Add("oh", "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0");
            ns.Add("", "http://citations.example/NIEM/eCitation/CitationExchange/1.0");

            return ns;
        }

        /// <summary>
        /// Collects defendant validation messages by appending whatever
        /// ValidateCitationDefendantAddress returns.
        /// </summary>
        private List<string> ValidateCitationDefendant(CitationBatchDocumentType citationBatchDocument)
        {
            List<string> responses = new List<string>();

            responses.AddRange(ValidateCitationDefendantAddress(citationBatchDocument));

            return responses;
        }

        private List<string> ValidateCitationDefendantAddress(CitationBatchDocumentType citationBatchDocument)
        {
            List<string> values = new List<string>();

            return values;
        }

        /// <summary>
        /// Writes one message per file, named by a new GUID so concurrent calls never collide or
        /// overwrite each other. The log folder falls back to a fixed default and is created if
        /// missing.
        /// </summary>
        private void WriteWCFErrorLog(string message)
        {
            string logPath = WCFLogFilePath;
            if (string.IsNullOrEmpty(logPath))
            {
                logPath = @"c:\eCitationWCF\Logs";
            }

            if (!Directory.Exists(logPath))
            {
                Directory.CreateDirectory(logPath);
            }

            string fileName = string.Format("{0}.txt", Guid.NewGuid().ToString());
            File.WriteAllText(Path.Combine(logPath, fileName), message);
        }
    }
}
