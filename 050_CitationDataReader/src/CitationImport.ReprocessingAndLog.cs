/*
 * Turns imported citation records into the entity handed to the citation interface, attaches
 * outbox or image-folder files to import records that lack an image path, and writes service log
 * entries. The two image methods take the list of records ready to process and read each matching
 * file name as a citation number. They find that record in the list or load the newest one from
 * tblCitationImport, fill an empty image slot, save it and append it to the list. Settings come
 * from the service setting singleton under keys built from DAOPrefix. Log is created on first use,
 * and CloseLog needs it to exist already.
 */
using System;
using System.Linq;
using FENRIZA.Court.Business;
using FENRIZA.SharedRemoting;
using FENRIZA.AppServices.Logs;
using Microsoft.Win32;
using System.IO;
using System.Timers;
using FENRIZA.AppServices.Database;

namespace CitationDataReader
{
    public partial class CitationImport : IDisposable
    {
        /// <summary>
        /// These values are cast straight to ServiceLog.ActionResultType in WriteLog and CloseLog, so
        /// their order must match that enum's numeric values.
        /// </summary>
        public enum ActionResultType
        {
            /// <summary>
            /// Listed in order, so SUCCESS is 0, WARNING 1, INFORMATION 2 and ERROR 3; the
            /// mixed-case names below are aliases that share these numbers, so Alert and Warning,
            /// for example, both cast as 1.
            /// </summary>
            SUCCESS,
            WARNING,
            INFORMATION,
            ERROR,
            // the spellings the hosts and the payment readers use (012, 046, 035, 043)
            Success = SUCCESS, Warning = WARNING, Alert = WARNING, Information = INFORMATION, info = INFORMATION,
            /// <summary>
            /// Failure and both error spellings are ERROR, the one result WriteLog still records
            /// when the SkipLogging setting is true.
            /// </summary>
            Error = ERROR, error = ERROR, Failure = ERROR
        };


        //convert ctiation import to citation interface
        private RalvaTor.CitationEntity GetCitationEntityFromCitationImport(FENRIZA.Court.Business.cCitationImport ci)
        {
            // Builds a new entity by copying the import's fields across one by one, so a field
            // added to the import record is not carried over unless a line is added here; most
            // values are assigned as they are, with the exceptions noted below.
            RalvaTor.CitationEntity citation = new RalvaTor.CitationEntity();

            citation.CitationImportID = ci.CitationImportID;
            // These TIF and other image paths are the ones the outbox and image-folder methods
            // below fill in when they are empty.
            citation.CitationTifFileName = ci.CitationTifImageFilePath;
            citation.CitationOtherImageFileName = ci.CitationOtherImageFilePath;
            citation.CitationNumber = ci.CitationNumber;
            citation.ViolationCountyName = ci.ViolationCountyName;
            citation.ViolationCityName = ci.ViolationCityName;
            citation.ArrestingCaseNumber = ci.ArrestingCaseNumber;
            citation.CitationDate = ci.CitationDate;
            citation.ViolationDate = ci.ViolationDate;
            citation.Agency = ci.Agency;
            citation.OfficerBadgeNumber = ci.OfficerBadgeNumber;
            citation.Officer2IDNumber = ci.Officer2IDNumber;
            citation.Officer2Name = ci.Officer2Name;
            citation.Officer3IDNumber = ci.Officer3IDNumber;
            citation.Officer3Name = ci.Officer3Name;
            citation.OfficerFirstName = ci.OfficerFirstName;
            citation.OfficerMiddleName = ci.OfficerMiddleName;
            citation.OfficerLastName = ci.OfficerLastName;
            citation.OfficerName = ci.OfficerName;
            citation.FirstName = ci.FirstName;
            citation.MiddleName = ci.MiddleName;
            citation.LastName = ci.LastName;
            citation.Suffix = ci.Suffix;
            citation.Address1 = ci.Address1;
            citation.City = ci.City;
            citation.State = ci.State;
            citation.Zip = ci.Zip;
            citation.Gender = ci.Gender;
            citation.Race = ci.Race;
            citation.DOB = ci.DOB;
            citation.SSN = ci.SSN;
            citation.Height = ci.Height;
            citation.Weight = ci.Weight;
            citation.EyeColor = ci.EyeColor;
            citation.HairColor = ci.HairColor;
            citation.InPossOfLicense = ci.InPossOfLicense;
            citation.DriversLicenseState = ci.DriversLicenseState;
            citation.DriversLicenseNumber = ci.DriversLicenseNumber;
            citation.DriversLicenseClass = ci.DriversLicenseClass;
            citation.VehicleType = ci.VehicleType;
            citation.HazardousMaterials = ci.HazardousMaterials;
            citation.VehicleYear = ci.VehicleYear;
            citation.VehicleMake = ci.VehicleMake;
            citation.VehicleModel = ci.VehicleModel;
            citation.VehicleStyle = ci.VehicleStyle;
            citation.VehicleColor = ci.VehicleColor;
            citation.VehicleOwner = ci.VehicleOwner;
            citation.VehicleAddress = ci.VehicleAddress;
            citation.VehicleTagNumber = ci.VehicleTagNumber;
            citation.VehicleState = ci.VehicleState;
            citation.VehicleTagExpirationYear = ci.VehicleTagExpirationYear;
            citation.ViolationLocation = ci.ViolationLocation;
            citation.StatuteNumber = ci.StatuteNumber;
            citation.StatuteDescription = ci.StatuteDescription;
            citation.ActualSpeed = ci.ActualSpeed;
            citation.PostedSpeed = ci.PostedSpeed;
            citation.BAC = ci.BAC;
            citation.UCRCode = ci.UCRCode;
            citation.MileNo = ci.MileNo;
            citation.RoadCd = ci.RoadCd;
            citation.BACRefused = ci.BACRefused;
            citation.CompanionCitation = ci.CompanionCitation;
            citation.Crash = ci.Crash;
            citation.CourtHouse = ci.CourtHouse;
            citation.CourtAddressLine1 = ci.CourtAddressLine1;
            citation.CourtAddressLine2 = ci.CourtAddressLine2;
            citation.CourtDate = ci.CourtDate;
            citation.Phone = ci.Phone;
            citation.CaseID = ci.CaseID;
            citation.CaseNumber = ci.CaseNumber;
            citation.CreatePendingCase = ci.CreatePendingCase;
            citation.CheckDigit = ci.CheckDigit;
            citation.StateStatuteNum = ci.StateStatuteNum;
            citation.JurisdictionNumber = ci.JurisdictionNumber;
            citation.RawImportData = ci.RawImportData;
            citation.UpdateType = ci.UpdateType;
            citation.ReadyToProcess = ci.ReadyToProcess;
            citation.UnableToProcessReason = ci.UnableToProcessReason;
            citation.ParkingMeterNumber = ci.ParkingMeterNumber;
            citation.PullPartyInfoFromTag = ci.PullPartyInfoFromTag;
            citation.Comments = ci.Comments;
            citation.ViolationCode = ci.ViolationCode;
            citation.CommercialVehicle = ci.CommercialVehicle;
            citation.VehicleTrailerTagNumber = ci.VehicleTrailerTagNumber;
            citation.DistanceFeet = ci.DistanceFeet;
            citation.DistanceMiles = ci.DistanceMiles;
            citation.DirectionN = ci.DirectionN;
            citation.DirectionS = ci.DirectionS;
            citation.DirectionE = ci.DirectionE;
            citation.DirectionW = ci.DirectionW;
            citation.OfNode = ci.OfNode;
            citation.ViolationCarelessDriving = ci.ViolationCarelessDriving;
            citation.ViolationDevice = ci.ViolationDevice;
            citation.ViolationROW = ci.ViolationROW;
            citation.ViolationLane = ci.ViolationLane;
            citation.ViolationPassing = ci.ViolationPassing;
            citation.ViolationChildRestraint = ci.ViolationChildRestraint;
            citation.ViolationDUI = ci.ViolationDUI;
            citation.ViolationSeatbelt = ci.ViolationSeatbelt;
            citation.ViolationEquipment = ci.ViolationEquipment;
            citation.ViolationTagExpired = ci.ViolationTagExpired;
            citation.ViolationTagExpiredLess = ci.ViolationTagExpiredLess;
            citation.ViolationTagExpiredMore = ci.ViolationTagExpiredMore;
            citation.ViolationInsurance = ci.ViolationInsurance;
            citation.ViolationDLExpired = ci.ViolationDLExpired;
            citation.ViolationDLExpiredLess = ci.ViolationDLExpiredLess;
            citation.ViolationDLExpiredMore = ci.ViolationDLExpiredMore;
            citation.ViolationNoDL = ci.ViolationNoDL;
            citation.ViolationSuspendedDL = ci.ViolationSuspendedDL;
            citation.OtherComments = ci.OtherComments;
            citation.PropertyDamage = ci.PropertyDamage;
            citation.PropertyDamageAmount = ci.PropertyDamageAmount;
            citation.Injury = ci.Injury;
            citation.SeriousInjury = ci.SeriousInjury;
            citation.FatalInjury = ci.FatalInjury;
            // The explicit cast stores the numeric value of the import's MethodOfArrest, so the
            // entity and the import must agree on what each number means.
            citation.MethodOfArrest = (int)ci.MethodOfArrest;
            citation.CriminalCourtAppearanceRequired = ci.CriminalCourtAppearanceRequired;
            citation.InfractionCourtAppearanceRequired = ci.InfractionCourtAppearanceRequired;
            citation.ArrestDeliveredTo = ci.ArrestDeliveredTo;
            citation.ArrestDeliveredDate = ci.ArrestDeliveredDate;
            citation.TrooperRank = ci.TrooperRank;
            citation.TrooperID = ci.TrooperID;
            citation.TrooperUnit = ci.TrooperUnit;
            citation.DUILicenseSurrendered = ci.DUILicenseSurrendered;
            citation.DUILicenseNotSurrenderedReason = ci.DUILicenseNotSurrenderedReason;
            citation.DUITemporaryPermitEligible = ci.DUITemporaryPermitEligible;
            citation.DUITemporaryPermitNotEligibleReason = ci.DUITemporaryPermitNotEligibleReason;
            citation.DUIBAROffice = ci.DUIBAROffice;
            citation.AggressiveDriver = ci.AggressiveDriver;
            citation.CriminalIndicator = ci.CriminalIndicator;
            citation.FineAmount = ci.FineAmount;
            citation.ImportErrors = ci.ImportErrors;
            citation.IssueAgencyType = ci.IssueAgencyType;
            citation.IssueAgencyCode = ci.IssueAgencyCode;
            citation.DayOfWeek = ci.DayOfWeek;
            citation.AddressDiffThanDL = ci.AddressDiffThanDL;
            citation.Telephone = ci.Telephone;
            citation.DLExpiredYear = ci.DLExpiredYear;
            citation.Hwy4Lane = ci.Hwy4Lane;
            citation.HwyInterstate = ci.HwyInterstate;
            citation.Filler = ci.Filler;
            citation.StateStatuteInd = ci.StateStatuteInd;
            citation.CourtCity = ci.CourtCity;
            citation.CourtState = ci.CourtState;
            citation.CourtZip = ci.CourtZip;
            citation.BAL08OrAbove = ci.BAL08OrAbove;
            citation.Status = ci.Status;
            citation.FormVersion = ci.FormVersion;
            citation.LaserInfo1 = ci.LaserInfo1;
            citation.LaserInfo2 = ci.LaserInfo2;
            citation.OfficerComments = ci.OfficerComments;
            citation.Misc = ci.Misc;
            citation.CaseFacts = ci.CaseFacts;
            citation.OfficerNotes = ci.OfficerNotes;
            citation.AddCitDetails = ci.AddCitDetails;
            citation.Citation = ci.Citation;
            citation.CitDetails = ci.CitDetails;
            citation.GPSLatitude = ci.GPSLatitude;
            citation.GPSLongitude = ci.GPSLongitude;
            // The two signature files are not plain fields but are fetched from the import by name
            // through GetSignatureFile.
            citation.DefendantSignatureFile = ci.GetSignatureFile("DefendantSignatureFile");
            citation.OfficerSignatureFile = ci.GetSignatureFile("OfficerSignatureFile");
            // The entity's Passenger16 is filled from SixteenPassengerVehicle; the names differ
            // but the value is copied unchanged.
            citation.Passenger16 = ci.SixteenPassengerVehicle;
            citation.Motorcycle = ci.Motorcycle;
            citation.OfficerReExam = ci.OfficerReExam;
            citation.DUIPassengerUnder18 = ci.DUIPassengerUnder18;
            citation.SpeedMeasuringDevice = ci.SpeedMeasuringDevice;
            citation.DLSeized = ci.DLSeized;
            citation.OfficerDeliveryVerification = ci.OfficerDeliveryVerification;
            citation.ComplaintNumber = ci.ComplaintNumber;

            // MultipleCharges holds charges as JSON objects joined by pipes; only when it has
            // non-blank text does the entity switch to its charge collection, otherwise
            // UseChargeCollection keeps whatever value the entity starts with.
            if (ci.MultipleCharges.Trim().Length > 0)
            {
                System.Web.Script.Serialization.JavaScriptSerializer serializer = new System.Web.Script.Serialization.JavaScriptSerializer();
                RalvaTor.CitationCharge cCharge = null;
                citation.UseChargeCollection = true;

                // Empty pieces are dropped, so text shaped like {...}||{...}| splits into two
                // strings and two charges are added in the order they appear.
                string[] charges = ci.MultipleCharges.Split("|".ToCharArray(), StringSplitOptions.RemoveEmptyEntries);
                foreach (string charge in charges)
                {
                    // Each piece must be a complete JSON object matching the charge type,
                    // otherwise the serializer throws and the conversion of this record stops.
                    cCharge = serializer.Deserialize<RalvaTor.CitationCharge>(charge);
                    citation.Charges.Add(cCharge);
                }

                Array.Resize(ref charges, 0);
                charges = null;
                serializer = null;
                cCharge = null;
            }
            citation.ParkingMeterNumber = ci.ParkingMeterNumber;

            return citation;
        }

        private FENRIZA.Court.Business.cCitationImports GetCitationImportRecordsReadyToProcess(FENRIZA.Court.Business.cCitationImports citImports)
        {
            // Delegates to the shared globals, which supply the records that are ready to process.
            return Globals.GetCitationImportRecordsReadyToProcess();
        }

        private FENRIZA.Court.Business.cCitationImports ReprocessImagesFromOutbox(FENRIZA.Court.Business.cCitationImports citImports)
        {
            // Outbox reprocessing is off unless the prefixed setting parses as a boolean true; a
            // missing or unparsable value leaves the bool false and the list comes back untouched.
            string ReprocessImagesFromOutboxString = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ReprocessImagesFromOutbox");
            bool ReprocessImagesFromOutboxBool = false;
            Boolean.TryParse(ReprocessImagesFromOutboxString, out ReprocessImagesFromOutboxBool);
            if (!ReprocessImagesFromOutboxBool)
            {
                return citImports;
            }

            string outboxfolder = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            // A missing outbox folder also returns the list unchanged rather than failing.
            if (!Directory.Exists(outboxfolder))
            {
                return citImports;
            }

            Int32 days = 0;
            // An unparsable limit leaves days at 0, which, like an explicit 0, becomes 1.
            Int32.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ImageUpdateLimitDays").Trim(), out days);
            if (days == 0)
            {
                days = 1;
            }

            DirectoryInfo d = new DirectoryInfo(outboxfolder);
            // Only .pdf and .tif files, matched in any case, written on or after midnight of today
            // minus days are taken; with days at 1 a file written at any time yesterday or today
            // qualifies, while one from two days ago does not.
            foreach (FileInfo file in d.EnumerateFiles().Where(file =>
                file.LastWriteTime >= (DateTime.Now.Date.AddDays(-1 * days))
                && (file.Name.ToLower().EndsWith(".pdf") || file.Name.ToLower().EndsWith(".tif"))
                ))
            {
                // The citation number is the name up to the last dot, cut further at the first
                // underscore if there is one: 12345_FN_1.pdf gives 12345, A999.tif gives A999.
                string citationNumber = file.Name.Substring(0, file.Name.LastIndexOf('.'));
                if (citationNumber.Contains('_'))
                {
                    citationNumber = file.Name.Substring(0, file.Name.IndexOf('_'));
                }
                // A name containing _FN_, _SN_, _CN_ or OTHER in any case is an other image;
                // everything else, a .pdf included, goes to the TIF slot.
                bool isOtherFile =
                    (file.Name.ToUpper().Contains("_FN_")
                    || file.Name.ToUpper().Contains("_SN_")
                    || file.Name.ToUpper().Contains("_CN_")
                    || file.Name.ToUpper().Contains("OTHER"));
                bool isTifFile = !isOtherFile;

                FENRIZA.Court.Business.cCitationImport ciTemp = null;
                // A record already in the list is reused so changes land on the object the caller
                // holds; otherwise the newest import row with that citation number is loaded, with
                // single quotes in the number doubled inside the query text.
                if (citImports.GetByCitationNumber(citationNumber) != null)
                {
                    ciTemp = citImports.GetByCitationNumber(citationNumber);
                }
                else
                {
                    ciTemp = new FENRIZA.Court.Business.cCitationImport(_dataLayer.DataBase, Globals);
                    ciTemp.Load("SELECT TOP 1 * FROM tblCitationImport WITH(NOLOCK) WHERE CitationNumber='" + citationNumber.Replace("'", "''") + "' ORDER BY CitationImportID DESC");
                }
                // Files whose citation number matches no record with a positive CitationImportID
                // are skipped.
                if (ciTemp != null && ciTemp.CitationImportID > 0)
                {
                    // Only records missing at least one image path are touched, and each file
                    // fills just its own slot and only if that slot is empty, so an existing path
                    // is not overwritten.
                    if (ciTemp.CitationTifImageFilePath == string.Empty || ciTemp.CitationOtherImageFilePath == string.Empty)
                    {
                        if (isOtherFile && ciTemp.CitationOtherImageFilePath.Length == 0)
                        {
                            ciTemp.CitationOtherImageFilePath = Path.Combine(outboxfolder, file.Name);
                        }
                        else if (isTifFile && ciTemp.CitationTifImageFilePath.Length == 0)
                        {
                            ciTemp.CitationTifImageFilePath = Path.Combine(outboxfolder, file.Name);
                        }
                        // Saving only when IsDirty avoids a write when the file's slot was already
                        // taken and nothing changed.
                        if (ciTemp.IsDirty)
                        {
                            ciTemp.UpdateType = "U";
                            ciTemp.Save();
                            //add if it's not already in the list
                            if (citImports.GetByCitationNumber(citationNumber) == null)
                            {
                                // Adding a freshly loaded record means a second file for the same
                                // citation, such as its other image, finds it in the list and
                                // fills the remaining slot on the same object.
                                citImports.Add(ciTemp);
                            }
                        }
                    }
                }
            }
            // The same list comes back, possibly with extra records appended.
            return citImports;
        }

        private FENRIZA.Court.Business.cCitationImports ProcessImagesFromUNCFile(FENRIZA.Court.Business.cCitationImports citImports)
        {
            // Unlike the outbox pass this has no on/off setting and no age limit: every .pdf and
            // .tif in the image folder is considered each time, provided the folder exists.
            string imageUNCFolder = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ImageUNCFile");
            if (!Directory.Exists(imageUNCFolder))
            {
                return citImports;
            }

            string outboxfolder = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            if (!Directory.Exists(outboxfolder))
            {
                return citImports;
            }

            // When the image folder and the outbox are the same path, compared ignoring case, this
            // pass does nothing, since ReprocessImagesFromOutbox covers that folder when it is
            // enabled.
            if (string.Equals(imageUNCFolder, outboxfolder, StringComparison.CurrentCultureIgnoreCase))
            {
                return citImports;
            }

            DirectoryInfo d = new DirectoryInfo(imageUNCFolder);
            foreach (FileInfo file in d.EnumerateFiles().Where(file => 
                file.Name.ToLower().EndsWith(".pdf")
                || file.Name.ToLower().EndsWith(".tif")
                ))
            {
                // Citation numbers and the choice between the other and TIF slots follow the same
                // rules as in ReprocessImagesFromOutbox.
                string citationNumber = file.Name.Substring(0, file.Name.LastIndexOf('.'));
                if (citationNumber.Contains('_'))
                {
                    citationNumber = file.Name.Substring(0, file.Name.IndexOf('_'));
                }
                bool isOtherFile = 
                    (file.Name.ToUpper().Contains("_FN_") 
                    || file.Name.ToUpper().Contains("_SN_")
                    || file.Name.ToUpper().Contains("_CN_")
                    || file.Name.ToUpper().Contains("OTHER"));
                bool isTifFile = !isOtherFile;

                FENRIZA.Court.Business.cCitationImport ciTemp = null;
                if (citImports.GetByCitationNumber(citationNumber) != null)
                {
                    ciTemp = citImports.GetByCitationNumber(citationNumber);
                }
                else
                {
                    ciTemp = new FENRIZA.Court.Business.cCitationImport(_dataLayer.DataBase, Globals);
                    ciTemp.Load("SELECT TOP 1 * FROM tblCitationImport WITH(NOLOCK) WHERE CitationNumber='" + citationNumber.Replace("'", "''") + "' ORDER BY CitationImportID DESC");
                }
                if (ciTemp != null && ciTemp.CitationImportID > 0)
                {
                    if (ciTemp.CitationTifImageFilePath == string.Empty || ciTemp.CitationOtherImageFilePath == string.Empty)
                    {
                        if (isOtherFile && ciTemp.CitationOtherImageFilePath.Length == 0)
                        {
                            // Stored paths point into the image folder itself; the file is not
                            // copied or moved to the outbox.
                            ciTemp.CitationOtherImageFilePath = Path.Combine(imageUNCFolder, file.Name);
                        }
                        else if (isTifFile && ciTemp.CitationTifImageFilePath.Length == 0)
                        {
                            ciTemp.CitationTifImageFilePath = Path.Combine(imageUNCFolder, file.Name);
                        }
                        if (ciTemp.IsDirty)
                        {
                            ciTemp.UpdateType = "U";
                            ciTemp.Save();
                            //add if it's not already in the list
                            if (citImports.GetByCitationNumber(citationNumber) == null)
                            {
                                citImports.Add(ciTemp);
                            }
                        }
                    }
                }
            }
            return citImports;
        }

        /// <summary>
        /// Every call returns the globals shared through CourtDataLayer, which both the import
        /// records built here and the ready-to-process query use.
        /// </summary>
        public cGlobal Globals
        {
            get
            {
                return CourtDataLayer.GlobalsShared;
            }
        }

        /// <summary>
        /// Shorthand for an INFORMATION entry with empty parameters and info, so it is suppressed
        /// whenever SkipLogging is true.
        /// </summary>
        public void WriteToLog(string action)
        {
            WriteLog(action, "", "", ActionResultType.INFORMATION);
        }

        public void WriteLog(string action, string parameters, string info, ActionResultType result)
        {
            // Logging is skipped only when SkipLogging trims to exactly lower-case true, and ERROR
            // results are written even then; a missing setting counts as empty.
            var skipLogging = CitationServiceSettingSingleton.GetInstance().GetServiceSetting("SkipLogging") ?? "";
            if (skipLogging.Trim() == "true" && result != ActionResultType.ERROR)
            {
                return;
            }

            // The first logging call creates the log from the registry connection string; later
            // calls reuse it.
            if (Log == null)
                Log = new ServiceLog(CitationServiceSettingSingleton.GetInstance().GetConnectionStringFromRegistry(), "Citation Service");
            // Actions longer than 100 characters are cut to their first 100, so a 130-character
            // action loses its last 30; a null action is passed on as it is.
            if(action != null && action.Length > 100)
            {
                action = action.Substring(0, 100);
            }
            // WriteLog opens and closes an entry in one call, with the given result and empty info
            // and error.
            Log.CreateEntry(action, parameters, info);
            Log.CloseEntry((FENRIZA.AppServices.Logs.ServiceLog.ActionResultType)result, "", "");
        }

        /// <summary>
        /// Opens an entry that stays open until CloseLog; unlike WriteLog it ignores SkipLogging.
        /// </summary>
        public void StartLog(string action, string parameters, string info)
        {
            if (Log == null)
                Log = new ServiceLog(CitationServiceSettingSingleton.GetInstance().GetConnectionStringFromRegistry(), "Citation Service");
            if (action != null && action.Length > 100)
            {
                action = action.Substring(0, 100);
            }
            Log.CreateEntry(action, parameters, info);
        }

        /// <summary>
        /// Closes the entry begun by StartLog; Log must already exist, so StartLog or WriteLog has
        /// to run first.
        /// </summary>
        public void CloseLog(ActionResultType result, string info, string error)
        {
            Log.CloseEntry((FENRIZA.AppServices.Logs.ServiceLog.ActionResultType)result, info, error);
        }

        /// <summary>
        /// Releases the log only if one was created.
        /// </summary>
        public void Dispose()
        {
            if (Log != null)
                Log.Dispose();
        }

    }
}
