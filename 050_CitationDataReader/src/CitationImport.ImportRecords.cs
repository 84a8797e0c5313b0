/*
 * Copies a citation into a stored import record, and gathers the citations that are ready to be
 * worked on. SaveCitationImportRecord loads the existing record when the citation already has an
 * import ID and fills it from the citation. Along the way it cuts long text fields to fixed
 * lengths and packs the charges into one pipe-joined JSON string. It then saves the record, writes
 * the record's ID back onto the citation and stores any signature files. GetCitationsToProcess
 * passes one cCitationImports collection to the two image steps, then reads the ready records from
 * it and builds one CitationEntity for each.
 */
using System;
using System.Collections.Generic;
using FENRIZA.Court.Business;
using RalvaTor;

namespace CitationDataReader
{
    /// <summary>
    /// Used to read/process data coming from TraCS/TraCER citations.
    /// </summary>
    public partial class CitationImport
        : IDisposable
    {
        /// <summary>
        /// Writes one citation to its import record and returns the record ID by setting
        /// citation.CitationImportID. Every path in the shown code that ends normally returns true,
        /// so a failure in Load, Save or the signature calls shows up only as an exception, never
        /// as false.
        /// </summary>
        private bool SaveCitationImportRecord(CitationEntity citation)
        {
            cCitationImport oCitationImport
                = new cCitationImport(Globals.Database, Globals);

            // An ID of 0 or less means there is no stored row, so the fresh object is filled
            // as-is. A positive ID loads that row first, and the assignments below then overwrite
            // its values.
            if (citation.CitationImportID > 0)
            {
                oCitationImport.Load(citation.CitationImportID);
            }

            // This runs before the two image paths are copied, so any change it makes to the
            // citation's image file names is the value that gets stored.
            CheckForCitationImages(citation);

            oCitationImport.CitationTifImageFilePath = citation.CitationTifFileName;
            oCitationImport.CitationOtherImageFilePath = citation.CitationOtherImageFileName;
            oCitationImport.CitationNumber = citation.CitationNumber;
            oCitationImport.ArrestingCaseNumber = citation.ArrestingCaseNumber;
            oCitationImport.ViolationCountyName = citation.ViolationCountyName;
            oCitationImport.ViolationCityName = citation.ViolationCityName;
            oCitationImport.CitationDate = citation.CitationDate;
            oCitationImport.ViolationDate = citation.ViolationDate;
            oCitationImport.Agency = citation.Agency;
            oCitationImport.OfficerBadgeNumber = citation.OfficerBadgeNumber;
            oCitationImport.Officer2BadgeNumber = citation.Officer2BadgeNumber;
            oCitationImport.Officer2IDNumber = citation.Officer2IDNumber;
            oCitationImport.Officer2Name = citation.Officer2Name;
            oCitationImport.Officer3IDNumber = citation.Officer3IDNumber;
            oCitationImport.Officer3Name = citation.Officer3Name;
            oCitationImport.OfficerFirstName = citation.OfficerFirstName;
            oCitationImport.OfficerMiddleName = citation.OfficerMiddleName;
            oCitationImport.OfficerLastName = citation.OfficerLastName;
            oCitationImport.Officer2FirstName = citation.Officer2FirstName;
            oCitationImport.Officer2MiddleName = citation.Officer2MiddleName;
            oCitationImport.Officer2LastName = citation.Officer2LastName;
            oCitationImport.OfficerName = citation.OfficerName;
            oCitationImport.FirstName = citation.FirstName;
            oCitationImport.MiddleName = citation.MiddleName;
            oCitationImport.LastName = citation.LastName;
            oCitationImport.Suffix = citation.Suffix;
            oCitationImport.Address1 = citation.Address1;
            oCitationImport.City = citation.City;
            oCitationImport.State = citation.State;
            oCitationImport.Zip = citation.Zip;
            oCitationImport.Gender = citation.Gender;
            oCitationImport.Race = citation.Race;
            oCitationImport.DOB = citation.DOB;
            oCitationImport.SSN = citation.SSN;
            oCitationImport.Height = citation.Height;
            oCitationImport.Weight = citation.Weight;
            oCitationImport.EyeColor = citation.EyeColor;
            oCitationImport.HairColor = citation.HairColor;
            oCitationImport.InPossOfLicense = citation.InPossOfLicense;
            oCitationImport.DriversLicenseState = citation.DriversLicenseState;
            oCitationImport.DriversLicenseNumber = citation.DriversLicenseNumber;
            oCitationImport.DriversLicenseClass = citation.DriversLicenseClass;
            oCitationImport.VehicleType = citation.VehicleType;
            oCitationImport.HazardousMaterials = citation.HazardousMaterials;
            oCitationImport.VehicleYear = citation.VehicleYear;
            oCitationImport.VehicleMake = citation.VehicleMake;
            oCitationImport.VehicleModel = citation.VehicleModel;
            oCitationImport.VehicleStyle = citation.VehicleStyle;
            oCitationImport.VehicleColor = citation.VehicleColor;
            oCitationImport.VehicleOwner = citation.VehicleOwner;
            oCitationImport.VehicleAddress = citation.VehicleAddress;
            oCitationImport.VehicleTagNumber = citation.VehicleTagNumber;
            oCitationImport.VehicleState = citation.VehicleState;
            oCitationImport.VehicleTagExpirationYear = citation.VehicleTagExpirationYear;
            oCitationImport.ViolationLocation = citation.ViolationLocation;
            oCitationImport.StatuteNumber = citation.StatuteNumber;
            oCitationImport.StatuteDescription = citation.StatuteDescription;
            oCitationImport.ActualSpeed = citation.ActualSpeed;
            oCitationImport.PostedSpeed = citation.PostedSpeed;
            oCitationImport.BAC = citation.BAC;
            oCitationImport.UCRCode = citation.UCRCode;
            oCitationImport.MileNo = citation.MileNo;
            oCitationImport.RoadCd = citation.RoadCd;
            oCitationImport.BACRefused = citation.BACRefused;
            oCitationImport.CompanionCitation = citation.CompanionCitation;
            oCitationImport.Crash = citation.Crash;
            oCitationImport.CourtHouse = citation.CourtHouse;
            oCitationImport.CourtAddressLine1 = citation.CourtAddressLine1;
            oCitationImport.CourtAddressLine2 = citation.CourtAddressLine2;
            oCitationImport.CourtDate = citation.CourtDate;
            oCitationImport.Phone = citation.Phone;
            oCitationImport.CaseID = citation.CaseID;
            oCitationImport.CaseNumber = citation.CaseNumber;
            oCitationImport.CreatePendingCase = citation.CreatePendingCase;
            oCitationImport.CheckDigit = citation.CheckDigit;
            oCitationImport.StateStatuteNum = citation.StateStatuteNum;
            oCitationImport.JurisdictionNumber = citation.JurisdictionNumber;
            oCitationImport.RawImportData = citation.RawImportData;
            oCitationImport.UpdateType = citation.UpdateType;
            oCitationImport.ReadyToProcess = citation.ReadyToProcess;
            oCitationImport.UnableToProcessReason = citation.UnableToProcessReason;
            oCitationImport.ParkingMeterNumber = citation.ParkingMeterNumber;
            oCitationImport.PullPartyInfoFromTag = citation.PullPartyInfoFromTag;
            oCitationImport.Comments = citation.Comments;
            oCitationImport.ViolationCode = citation.ViolationCode;
            oCitationImport.CommercialVehicle = citation.CommercialVehicle;
            oCitationImport.VehicleTrailerTagNumber = citation.VehicleTrailerTagNumber;
            oCitationImport.DistanceFeet = citation.DistanceFeet;
            oCitationImport.DistanceMiles = citation.DistanceMiles;
            oCitationImport.DirectionN = citation.DirectionN;
            oCitationImport.DirectionS = citation.DirectionS;
            oCitationImport.DirectionE = citation.DirectionE;
            oCitationImport.DirectionW = citation.DirectionW;
            oCitationImport.OfNode = citation.OfNode;
            oCitationImport.ViolationCarelessDriving = citation.ViolationCarelessDriving;
            oCitationImport.ViolationDevice = citation.ViolationDevice;
            oCitationImport.ViolationROW = citation.ViolationROW;
            oCitationImport.ViolationLane = citation.ViolationLane;
            oCitationImport.ViolationPassing = citation.ViolationPassing;
            oCitationImport.ViolationChildRestraint = citation.ViolationChildRestraint;
            oCitationImport.ViolationDUI = citation.ViolationDUI;
            oCitationImport.ViolationSeatbelt = citation.ViolationSeatbelt;
            oCitationImport.ViolationEquipment = citation.ViolationEquipment;
            oCitationImport.ViolationTagExpired = citation.ViolationTagExpired;
            oCitationImport.ViolationTagExpiredLess = citation.ViolationTagExpiredLess;
            oCitationImport.ViolationTagExpiredMore = citation.ViolationTagExpiredMore;
            oCitationImport.ViolationInsurance = citation.ViolationInsurance;
            oCitationImport.ViolationDLExpired = citation.ViolationDLExpired;
            oCitationImport.ViolationDLExpiredLess = citation.ViolationDLExpiredLess;
            oCitationImport.ViolationDLExpiredMore = citation.ViolationDLExpiredMore;
            oCitationImport.ViolationNoDL = citation.ViolationNoDL;
            oCitationImport.ViolationSuspendedDL = citation.ViolationSuspendedDL;
            oCitationImport.OtherComments = citation.OtherComments;
            oCitationImport.PropertyDamage = citation.PropertyDamage;
            oCitationImport.PropertyDamageAmount = citation.PropertyDamageAmount;
            oCitationImport.Injury = citation.Injury;
            oCitationImport.SeriousInjury = citation.SeriousInjury;
            oCitationImport.FatalInjury = citation.FatalInjury;
            // An explicit narrowing cast to short, because the record stores this value as a
            // short. In the default unchecked context a value outside the short range wraps
            // instead of throwing, so 40000 would be stored as -25536.
            oCitationImport.MethodOfArrest = (short)citation.MethodOfArrest;
            oCitationImport.CriminalCourtAppearanceRequired = citation.CriminalCourtAppearanceRequired;
            oCitationImport.InfractionCourtAppearanceRequired = citation.InfractionCourtAppearanceRequired;
            oCitationImport.ArrestDeliveredTo = citation.ArrestDeliveredTo;
            oCitationImport.ArrestDeliveredDate = citation.ArrestDeliveredDate;
            oCitationImport.TrooperRank = citation.TrooperRank;
            oCitationImport.TrooperID = citation.TrooperID;
            oCitationImport.TrooperUnit = citation.TrooperUnit;
            oCitationImport.Trooper2Rank = citation.Trooper2Rank;
            oCitationImport.Trooper2ID = citation.Trooper2ID;
            oCitationImport.Trooper2Unit = citation.Trooper2Unit;
            oCitationImport.DUILicenseSurrendered = citation.DUILicenseSurrendered;
            oCitationImport.DUILicenseNotSurrenderedReason = citation.DUILicenseNotSurrenderedReason;
            oCitationImport.DUITemporaryPermitEligible = citation.DUITemporaryPermitEligible;
            oCitationImport.DUITemporaryPermitNotEligibleReason = citation.DUITemporaryPermitNotEligibleReason;
            oCitationImport.DUIBAROffice = citation.DUIBAROffice;
            oCitationImport.AggressiveDriver = citation.AggressiveDriver;
            oCitationImport.CriminalIndicator = citation.CriminalIndicator;
            oCitationImport.FineAmount = citation.FineAmount;
            oCitationImport.ImportErrors = citation.ImportErrors;
            oCitationImport.IssueAgencyType = citation.IssueAgencyType;
            oCitationImport.IssueAgencyCode = citation.IssueAgencyCode;
            oCitationImport.DayOfWeek = citation.DayOfWeek;
            oCitationImport.AddressDiffThanDL = citation.AddressDiffThanDL;
            oCitationImport.Telephone = citation.Telephone;
            oCitationImport.DLExpiredYear = citation.DLExpiredYear;
            oCitationImport.Hwy4Lane = citation.Hwy4Lane;
            oCitationImport.HwyInterstate = citation.HwyInterstate;
            oCitationImport.Filler = citation.Filler;
            oCitationImport.StateStatuteInd = citation.StateStatuteInd;
            oCitationImport.CourtCity = citation.CourtCity;
            oCitationImport.CourtState = citation.CourtState;
            oCitationImport.CourtZip = citation.CourtZip;
            oCitationImport.BAL08OrAbove = citation.BAL08OrAbove;
            oCitationImport.Status = citation.Status;
            oCitationImport.FormVersion = citation.FormVersion;
            oCitationImport.ComplaintNumber = citation.ComplaintNumber;
            oCitationImport.LaserInfo1 = citation.LaserInfo1;
            // The four fields cut at 100 characters keep null as null: a null string's ?.Length is
            // null, and null > 100 is false. A 130-character LaserInfo1 keeps its first 100
            // characters.
            if (oCitationImport.LaserInfo1?.Length > 100)
            {
                oCitationImport.LaserInfo1 = oCitationImport.LaserInfo1.Substring(0,100);
            }
            oCitationImport.LaserInfo2 = citation.LaserInfo2;
            if (oCitationImport.LaserInfo2?.Length > 100)
            {
                oCitationImport.LaserInfo2 = oCitationImport.LaserInfo2.Substring(0, 100);
            }
            oCitationImport.OfficerComments = citation.OfficerComments;
            if (oCitationImport.OfficerComments?.Length > 100)
            {
                oCitationImport.OfficerComments = oCitationImport.OfficerComments.Substring(0, 100);
            }
            oCitationImport.Misc = citation.Misc;
            if (oCitationImport.Misc?.Length > 100)
            {
                oCitationImport.Misc = oCitationImport.Misc.Substring(0, 100);
            }
            // The fields from here on turn null into an empty string before the 500-character cut,
            // so unlike the 100-character fields above they are never stored as null. A
            // 750-character CaseFacts is saved as its first 500 characters.
            oCitationImport.CaseFacts = citation.CaseFacts ?? string.Empty;
            if (oCitationImport.CaseFacts?.Length > 500)
            {
                oCitationImport.CaseFacts = oCitationImport.CaseFacts.Substring(0, 500);
            }
            oCitationImport.OfficerNotes = citation.OfficerNotes ?? string.Empty;
            if (oCitationImport.OfficerNotes?.Length > 500)
            {
                oCitationImport.OfficerNotes = oCitationImport.OfficerNotes.Substring(0, 500);
            }
            oCitationImport.AddCitDetails = citation.AddCitDetails ?? string.Empty;
            if (oCitationImport.AddCitDetails?.Length > 500)
            {
                oCitationImport.AddCitDetails = oCitationImport.AddCitDetails.Substring(0, 500);
            }
            oCitationImport.Citation = citation.Citation ?? string.Empty;
            if (oCitationImport.Citation?.Length > 500)
            {
                oCitationImport.Citation = oCitationImport.Citation.Substring(0, 500);
            }
            oCitationImport.CitDetails = citation.CitDetails ?? string.Empty;
            if (oCitationImport.CitDetails?.Length > 500)
            {
                oCitationImport.CitDetails = oCitationImport.CitDetails.Substring(0, 500);
            }
            // The GPS coordinates are kept as strings, and they are also cut at 500 characters
            // rather than parsed or checked.
            oCitationImport.GPSLatitude = citation.GPSLatitude ?? string.Empty;
            if (oCitationImport.GPSLatitude?.Length > 500)
            {
                oCitationImport.GPSLatitude = oCitationImport.GPSLatitude.Substring(0, 500);
            }
            oCitationImport.GPSLongitude = citation.GPSLongitude ?? string.Empty;
            if (oCitationImport.GPSLongitude?.Length > 500)
            {
                oCitationImport.GPSLongitude = oCitationImport.GPSLongitude.Substring(0, 500);
            }
            oCitationImport.Motorcycle = citation.Motorcycle;
            // The source property is named Passenger16 and the target is named
            // SixteenPassengerVehicle. The names differ, but the value is copied straight across.
            oCitationImport.SixteenPassengerVehicle = citation.Passenger16;
            oCitationImport.OfficerReExam = citation.OfficerReExam;
            oCitationImport.DUIPassengerUnder18 = citation.DUIPassengerUnder18;
            // Unlike the other 100-character fields, this one also turns null into an empty string
            // before it is cut.
            oCitationImport.SpeedMeasuringDevice = citation.SpeedMeasuringDevice ?? string.Empty;
            if (oCitationImport.SpeedMeasuringDevice?.Length > 100)
            {
                oCitationImport.SpeedMeasuringDevice = oCitationImport.SpeedMeasuringDevice.Substring(0, 100);
            }
            oCitationImport.DLSeized = citation.DLSeized;
            oCitationImport.OfficerDeliveryVerification = citation.OfficerDeliveryVerification;

            // Charges must not be null, since Count is read directly. The two branches differ in
            // where the school and construction zone flags come from, and in whether
            // MultipleCharges is written at all.
            if (citation.Charges.Count > 0)
            {
                // xJson builds up the joined result, and jsonCharge holds the JSON for the current
                // charge.
                string xJson = string.Empty;
                string jsonCharge = string.Empty;
                var jsSched = new System.Web.Script.Serialization.JavaScriptSerializer();

                foreach (CitationCharge charge in citation.Charges)
                {
                    // A charge counts only if its StatuteSection has text other than whitespace. A
                    // charge with a null or blank section adds nothing to the JSON and leaves the
                    // zone flags alone.
                    if ((charge.StatuteSection != null) && (charge.StatuteSection.Trim().Length > 0))
                    {
                        // Each counted charge overwrites both zone flags, so the last counted
                        // charge wins. If charge A has SchoolZone true and a later charge B has
                        // false, false is saved. If no charge counts, the flags keep their loaded
                        // or default values, and the citation-level zone values are not used in
                        // this branch.
                        oCitationImport.ConstructionZone = charge.ConstructionZone;
                        oCitationImport.SchoolZone = charge.SchoolZone;
                        jsonCharge = jsSched.Serialize(charge);
                        // The join adds a separator only between entries, so three counted charges
                        // give "a|b|c" with no leading or trailing pipe.
                        if (xJson.Length > 0)
                        {
                            xJson = xJson + "|" + jsonCharge;
                        }
                        else
                        {
                            xJson = jsonCharge;
                        }
                    }
                }

                jsSched = null;

                // This becomes an empty string when every charge was skipped for a blank
                // StatuteSection, which clears any value the loaded record had.
                oCitationImport.MultipleCharges = xJson;
                oCitationImport.Save();
            }
            else
            {
                // With no charges, the zone flags come from the citation itself. MultipleCharges
                // is not assigned here, so a loaded record keeps the value it already had.
                oCitationImport.ConstructionZone = citation.ConstructionZone;
                oCitationImport.SchoolZone = citation.SchoolZone;
                oCitationImport.Save();
            }

            // The ID is read back after Save, so a new citation carries the ID of the row just inserted.
            citation.CitationImportID = oCitationImport.CitationImportID;

            // The signature files are saved only after Save and after the ID is copied back, so
            // they run against a record that is already stored. A null file skips only its own
            // call.
            if(citation.OfficerSignatureFile != null)
            {
                oCitationImport.SaveOfficerSignatureFile(citation.OfficerSignatureFile);
            }

            if (citation.DefendantSignatureFile != null)
            {
                oCitationImport.SaveDefendantSignatureFile(citation.DefendantSignatureFile);
            }

            // The result does not depend on what happened above, so callers cannot use it to tell
            // a successful save from any other outcome.
            return true;
        }

        /// <summary>
        /// Builds the list of citations to process. It first runs the two image steps on a single
        /// cCitationImports instance, then turns each ready import record into an entity. If no
        /// record is ready, the list comes back empty but never null.
        /// </summary>
        private List<CitationEntity> GetCitationsToProcess()
        {
            List<CitationEntity> xList
                = new List<CitationEntity>();

            // One variable is reused, but each pass stores a new entity from
            // GetCitationEntityFromCitationImport in it, so the list items are separate objects.
            CitationEntity ce = null;

            //Gets any new citations.
            cCitationImports cis
                = new cCitationImports(Globals.Database, Globals);

            // Checks for any data files in the upload file directory 
            // and imports new citations.
            ProcessImagesFromUNCFile(cis);

            // This runs after the UNC step and before the ready records are read, so both image
            // steps finish before the pending records are loaded.
            ReprocessImagesFromOutbox(cis);

            //Load any pending citations
            foreach (cCitationImport ci in GetCitationImportRecordsReadyToProcess(cis))
            {
                // Entities are added in the order in which GetCitationImportRecordsReadyToProcess
                // yields the records, one entity for each record.
                ce = GetCitationEntityFromCitationImport(ci);

                xList.Add(ce);
            }

            return xList;
        }
    }
}
