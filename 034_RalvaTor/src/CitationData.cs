using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;

namespace RalvaTor
{
    /// <summary>
    /// Data provider that can be used to send citation data through se
    /// </summary>
    public class CitationEntities
    {
        /// <summary>
        /// Constructor
        /// </summary>
        public CitationEntities()
        {
            // The list starts empty, never null, so callers can add to it right away and an empty
            // set still serializes.
            Citations = new List<CitationEntity>();
        }

        public List<CitationEntity> Citations { get; set; }

        /// <summary>
        /// Creates an XML version of the class
        /// </summary>
        /// <returns></returns>
        public string ToXML()
        {
            // GetType gives the runtime type, so a derived class is serialized with its own
            // members and root element name.
            return Serializer.SerializeResponse(this, this.GetType());
        }
        
        /// <summary>
        /// Save XML to a specified file location
        /// </summary>
        /// <param name="file">target path</param>
        public void SaveToXML(string file)
        {
            // The whole document is produced before any file is touched. A serialization failure
            // leaves the existing target as it was.
            string xml = ToXML();
            // GetTempFileName creates an empty file under a unique name. The XML goes there first,
            // so the target only changes once the full text has been written.
            string tempFileName = System.IO.Path.GetTempFileName();
            try
            {
                System.IO.File.WriteAllText(tempFileName, xml);
            }
            catch (Exception Ex)
            {
                // The temp path is named in the message because that file, not the target, is the
                // one that failed.
                throw new Exception("Exception writing to File: " + tempFileName, Ex);
            }
            // file created, so overwrite if already existing
            if (File.Exists(file))
                File.Delete(file);
            // File.Move on .NET Framework refuses to overwrite, which is why an existing target is
            // deleted just before this. Between the delete and the move, neither the old nor the
            // new file sits at the target path.
            File.Move(tempFileName, file);
            try
            {
                // After the move nothing is left at the temp path. Any error from this delete is
                // ignored, so cleanup can never fail the save.
                System.IO.File.Delete(tempFileName);
            }
            catch { }
        }

        /// <summary>
        /// Creates CitationEntity instance of the XML
        /// </summary>
        /// <param name="xml"></param>
        /// <returns></returns>
        public static CitationEntities LoadXML(string xml)
        {
            // A malformed string or a different root element gives null, not an exception.
            return Serializer.DeserializeResponse<CitationEntities>(xml);
        }

        /// <summary>
        /// Loads the citaiton entity from and xml file
        /// </summary>
        /// <param name="file"></param>
        /// <returns></returns>
        public static CitationEntities LoadXMLFromFile(string file)
        {
            // A missing or unreadable file throws here. Bad content in a readable file gives null
            // from the next line.
            string save = File.ReadAllText(file);
            return Serializer.DeserializeResponse<CitationEntities>(save);
        }
    }
    /// <summary>
    /// Data provider that can be used to send citation data through se
    /// </summary>
    public class CitationEntity
    {
        /// <summary>
        /// Constructor
        /// </summary>
        public CitationEntity()
        {
            this.CitationTifFileName = string.Empty;
            this.CitationImportID = 0;
            this.CitationNumber = string.Empty;
            ViolationCountyName = string.Empty;
            ViolationCityName = string.Empty;
            // DateTime.MinValue stands for "not supplied" on every date in this class, because
            // DateTime cannot be null.
            this.CitationDate = DateTime.MinValue;
            this.ViolationDate = DateTime.MinValue;

            Agency = string.Empty;
            OfficerBadgeNumber = string.Empty;
            Officer2BadgeNumber = string.Empty;
            Officer2IDNumber = string.Empty;
            Officer2Name = string.Empty;
            Officer3IDNumber = string.Empty;
            Officer3Name = string.Empty;

            OfficerFirstName = string.Empty;
            OfficerMiddleName = string.Empty;
            OfficerLastName = string.Empty;
            // The name helpers call Trim and IndexOf on these strings. Setting them to empty keeps
            // those calls from throwing on a new instance, but a later assignment of null brings
            // that back.
            OfficerName = string.Empty;

            Officer2FirstName = string.Empty;
            Officer2MiddleName = string.Empty;
            Officer2LastName = string.Empty;
            Officer2Name = string.Empty;
            //Defendant
            FirstName = string.Empty;
            MiddleName = string.Empty;
            LastName = string.Empty;
            Suffix = string.Empty;
            this.Address1 = string.Empty;
            this.City = string.Empty;
            this.State = string.Empty;
            this.Zip = string.Empty;
            this.Gender = string.Empty;
            this.Race = string.Empty;
            this.DOB = DateTime.MinValue;
            this.SSN = string.Empty;
            this.Height = string.Empty;
            this.Weight = string.Empty;
            this.EyeColor = string.Empty;
            this.HairColor = string.Empty;
            InPossOfLicense = false;
            DriversLicenseState = string.Empty;
            DriversLicenseNumber = string.Empty;
            DriversLicenseClass = string.Empty;
            VehicleType = string.Empty;
            HazardousMaterials = false;
            VehicleYear = string.Empty;
            VehicleMake = string.Empty;
            VehicleStyle = string.Empty;
            VehicleColor = string.Empty;
            VehicleOwner = string.Empty;
            VehicleAddress = string.Empty;
            VehicleTagNumber = string.Empty;
            VehicleState = string.Empty;
            VehicleTagExpirationYear = string.Empty;
            //Case Data
            ViolationLocation = string.Empty;
            StatuteNumber = string.Empty;
            StatuteDescription = string.Empty;
            ActualSpeed = string.Empty;
            PostedSpeed = string.Empty;
            BAC = 0;
            UCRCode = string.Empty;
            MileNo = string.Empty;
            RoadCd = string.Empty;
            BACRefused = false;
            CompanionCitation = false;
            Crash = false;

            CourtHouse = string.Empty;
            CourtAddressLine1 = string.Empty;
            CourtAddressLine2 = string.Empty;
            CourtDate = DateTime.MinValue;
            Phone = string.Empty;
            this.CaseID = 0;
            this.CaseNumber = string.Empty;
            // A pending case is created only when a caller opts in.
            this.CreatePendingCase = false; // default not to create
            this.CheckDigit = string.Empty;
            this.StateStatuteNum = string.Empty;
            this.JurisdictionNumber = string.Empty;
            this.RawImportData = string.Empty;
            this.UpdateType = string.Empty;
            this.ReadyToProcess = 0;
            this.UnableToProcessReason = string.Empty;
            ParkingMeterNumber = string.Empty;
            PullPartyInfoFromTag = false;
            Comments = string.Empty;
            ViolationCode = string.Empty;
            Extension = string.Empty;
            // A null Photo means no photo. The photo getters also treat a zero-length array that
            // way.
            Photo = null;
            CommercialVehicle = false;
            VehicleTrailerTagNumber = string.Empty;
            DistanceFeet = 0;
            DistanceMiles = 0;
            DirectionN = false;
            DirectionS = false;
            DirectionE = false;
            DirectionW = false;
            OfNode = 0;
            ViolationCarelessDriving = false;
            ViolationDevice = false;
            ViolationROW = false;
            ViolationLane = false;
            ViolationPassing = false;
            ViolationChildRestraint = false;
            ViolationDUI = false;
            ViolationSeatbelt = false;
            ViolationEquipment = false;
            ViolationTagExpired = false;
            ViolationTagExpiredLess = false;
            ViolationTagExpiredMore = false;
            ViolationInsurance = false;
            ViolationDLExpired = false;
            ViolationDLExpiredLess = false;
            ViolationDLExpiredMore = false;
            ViolationNoDL = false;
            ViolationSuspendedDL = false;
            OtherComments = string.Empty;
            PropertyDamage = false;
            PropertyDamageAmount = 0;
            Injury = false;
            SeriousInjury = false;
            FatalInjury = false;
            MethodOfArrest = 0;
            CriminalCourtAppearanceRequired = false;
            InfractionCourtAppearanceRequired = false;
            ArrestDeliveredTo = string.Empty;
            ArrestDeliveredDate = DateTime.MinValue;
            TrooperRank = string.Empty;
            TrooperID = string.Empty;
            TrooperUnit = string.Empty;
            Trooper2Rank = string.Empty;
            Trooper2ID = string.Empty;
            Trooper2Unit = string.Empty;
            DUILicenseSurrendered = false;
            DUILicenseNotSurrenderedReason = string.Empty;
            DUITemporaryPermitEligible = false;
            DUITemporaryPermitNotEligibleReason = string.Empty;
            DUIBAROffice = string.Empty;
            AggressiveDriver = false;
            CriminalIndicator = false;
            FineAmount = 0;


            ImportErrors = string.Empty;
            IssueAgencyType = string.Empty;
            IssueAgencyCode = string.Empty;
            DayOfWeek = string.Empty;
            AddressDiffThanDL = false;
            Telephone = string.Empty;
            DLExpiredYear = 0;
            Hwy4Lane = false;
            HwyInterstate = false;
            Filler = string.Empty;
            StateStatuteInd = false;
            CourtCity = string.Empty;
            CourtState = string.Empty;
            CourtZip = string.Empty;
            BAL08OrAbove = false;
            Status = string.Empty;
            FormVersion = String.Empty;
            LaserInfo1 = string.Empty;
            LaserInfo2 = string.Empty;
            OfficerComments = string.Empty;
            Misc = string.Empty;
            CaseFacts = string.Empty;
            OfficerNotes = string.Empty;
            OfficerSignatureFile = null;
            DefendantSignatureFile = null;
            Motorcycle = false;
            Passenger16 = false;
            OfficerReExam = false;
            DUIPassengerUnder18 = false;
            SpeedMeasuringDevice = string.Empty;
            DLSeized = false;
            OfficerDeliveryVerification = false;
            Warning= false;
            UseChargeCollection = false;
            // As with Citations, the charge list is never null on a new instance.
            Charges = new List<CitationCharge>();
            MultipleCharges = string.Empty;
        }

        #region Variables

        /// <summary>
        /// Path to the tif file assoicated with the citation, if any.
        /// </summary>
        /// <remarks>
        /// Tif files currently cannot be stored in the database nor contained in the XML file passed to the web service.  Therefore, the calling program import this citation must provide a unique reference to the tif file if one exists in the 
        /// <see cref="CitationTifFileName"/> atribute.  Then the web service will return the original file name to the calling program after FENRIZA has send the tif file to your network share so that when the calling program reads the reference to the tif file it can retrieve and store the fie in it's local database.
        /// </remarks>
        public string CitationTifFileName { get; set; }

        /// <summary>
        /// Path to the pdf file assoicated with the citation, if any.
        /// </summary>
        /// <remarks>
        /// pdf file currently cannot be stored in the database nor contained in the XML file passed to the web service.  Therefore, the calling program imports this citation must provide a unique reference to the pdf file if one exists in the <see cref="CitationOtherImageFileName"/> atribute.  Then the web service will return the original file name to the calling program after FENRIZA has receive it and send it to your network share so that when the calling program reads the reference to the image file it can retrieve and store it in the local database.
        /// </remarks>
        public string CitationOtherImageFileName { get; set; }

        /// <summary>
        /// FENRIZA File import ID, if any.
        /// </summary>
        /// <remarks>
        /// When we receive the XML file from your calling program, we insert it into our database.  Then the web service will return the file import ID stored on that database to the calling program so that in the future update scenarios where the case number may change it can provide us this information connecting it to the citation.
        /// </remarks>
        public int CitationImportID { get; set; }

        /// <summary>
        /// Citation Number, if any.
        /// </summary>
        public string CitationNumber { get; set; }

        /// <summary>
        /// County of occurrence
        /// </summary>
        public string ViolationCountyName { get; set; }
        
        /// <summary>
        /// City of occurrence
        /// </summary>
        public string ViolationCityName { get; set; }

        /// <summary>
        /// Citation Date and time, if any.
        /// </summary>
        public DateTime CitationDate { get; set; }

        /// <summary>
        /// Violation Date and time, if any.
        /// </summary>
        public DateTime ViolationDate { get; set; }

        /// <summary>
        /// Agency, if any.
        /// </summary>
        public string Agency { get; set; }

        /// <summary>
        /// Officers Badge Number, if any.
        /// </summary>
        public string OfficerBadgeNumber { get; set; }

        /// <summary>
        /// Officer2's badge number, if any.  Typically used when extracting from a tif file the name of the second officer.  The second officer can also have a unique ID and name which may or maynot be the badge number.
        /// </summary>
        public string Officer2BadgeNumber { get; set; }

        /// <summary>
        /// Officer2's Unique ID Number, if any.  Typically used when extracting from a tif file the name of the second officer.  If the court database uses unique IDs to distinguish each officer then this is where that unique ID is send when not the badge number.
        /// </summary>
        public string Officer2IDNumber { get; set; }

        /// <summary>
        /// Officer2's Name, if any.  Fails over to <see cref="Officer2LastName"/> and <see cref="Officer2FirstName"/> if not set.  Typically used when extracting from a tif file the name of the second officer.  This can be in "Last, First, Middle", or "First, Middle, Last" format.
        /// </summary>
        public string Officer2Name { get; set; }
        /// <summary>
        /// Officer2's Unique ID Number, if any.  Typically used when extracting from a tif file the name of the second officer.  If the court database uses unique IDs to distinguish each officer then this is where that unique ID is send when not the badge number.
        /// </summary>
        public string Officer3IDNumber { get; set; }

        /// <summary>
        /// Officer2's Name, if any.  Fails over to <see cref="Officer2LastName"/> and <see cref="Officer2FirstName"/> if not set.  Typically used when extracting from a tif file the name of the second officer.  This can be in "Last, First, Middle", or "First, Middle, Last" format.
        /// </summary>
        public string Officer3Name { get; set; }

        /// <summary>
        /// Officer2's First Name, if any.
        /// </summary>
        public string Officer2FirstName { get; set; }

        /// <summary>
        /// Officer2's Middle Name, if any.
        /// </summary>
        public string Officer2MiddleName { get; set; }

        /// <summary>
        /// Officer2's Last Name, if any.
        /// </summary>
        public string Officer2LastName { get; set; }

        /// <summary>
        /// OfficerFirstName, if any.
        /// </summary>
        public string OfficerFirstName { get; set; }

        /// <summary>
        /// OfficerMiddleName, if any.
        /// </summary>
        public string OfficerMiddleName { get; set; }

        /// <summary>
        /// OfficerLastName, if any.
        /// </summary>
        public string OfficerLastName { get; set; }

        /// <summary>
        /// OfficerName, if any.  Fails over to <see cref="OfficerLastName"/> and <see cref="OfficerFirstName"/> if not set.
        /// </summary>
        public string OfficerName { get; set; }


        /// <summary>
        /// Common return for the combined officer full name that tries, if officerName is not set, Last, First Middle
        /// </summary>
        /// <returns></returns>
        public string OfficerFullName()
        {
            // Only the trimmed OfficerName is tested, so a name made only of spaces falls back to
            // the parts.
            if (OfficerName.Trim() == string.Empty)
            {
                // This builds "Last, First Middle". For example, "Smith", "Ann" and "" give
                // "Smith, Ann".
                string ret = (OfficerLastName + ", " + OfficerFirstName + " " + OfficerMiddleName).Trim();
                // When all three parts are empty, the text ",  " trims down to ",". That is mapped
                // to empty so a missing name does not show a stray comma.
                if (ret == ",")
                    ret = string.Empty;
                return ret;
            }
            return OfficerName;
        }
        /// <summary>
        /// Parses the officer's name by first checking for the last name variable, then reading the officerName until comma is found
        /// </summary>
        /// <returns></returns>
        public string OfficerParsedLastName()
        {
            if (OfficerLastName.Trim() == string.Empty)
            {
                // The name is cut at the first comma only when the comma is not the first
                // character. For example, "Smith, Ann" gives "Smith".
                int pos = OfficerName.IndexOf(",");
                if (pos > 0)
                    return OfficerName.Substring(0,pos).Trim();
                // Without a usable comma the whole OfficerName is returned as the last name. This
                // includes names written "First Last".
                return OfficerName;
            }
            return OfficerLastName;
        }
        /// <summary>
        /// Parses the officer's name by first checking for the first name variable, then reading the officerName until comma is found
        /// </summary>
        /// <returns></returns>
        public string OfficerParsedFirstName()
        {
            if (OfficerFirstName.Trim() == string.Empty)
            {
                int pos = OfficerName.IndexOf(",");
                // Only text after a comma that is not the last character counts. For example,
                // "Smith, Ann" gives "Ann", while "Smith," or a name with no comma gives empty.
                if (pos > -1 && pos < OfficerName.Length - 1)
                    return OfficerName.Substring(pos + 1).Trim();
                else
                    return string.Empty;
            }
            return OfficerFirstName;
        }
                
        /// <summary>
        /// Common return for the combined officer full name that tries, if officerName is not set, Last, First Middle
        /// </summary>
        /// <returns></returns>
        public string Officer2FullName()
        {
            // This uses IsNullOrEmpty with no Trim, unlike OfficerFullName. An Officer2Name of
            // only spaces is returned as it stands instead of falling back to the parts.
            if (string.IsNullOrEmpty(Officer2Name))
            {
                // This uses the same "Last, First Middle" layout, and the same lone-comma check
                // below it, as the first officer.
                string ret = (Officer2LastName + ", " + Officer2FirstName + " " + Officer2MiddleName).Trim();
                if (ret == ",")
                    ret = string.Empty;
                return ret;
            }
            return Officer2Name;
        }

        /// <summary>
        /// Parses the officer 2's name by reading the officer2Name until comma is found
        /// </summary>
        /// <returns></returns>
        public string Officer2ParsedLastName()
        {
            // A null or empty Officer2LastName sends the lookup to Officer2Name. That requires
            // Officer2Name to be non-null, or IndexOf throws.
            if (string.IsNullOrEmpty(Officer2LastName))
            {
                int pos = Officer2Name.IndexOf(",");
                // As with the first officer, a comma in the first position is not treated as a
                // separator, and the whole name is returned.
                if (pos > 0)
                    return Officer2Name.Substring(0, pos).Trim();
                return Officer2Name;
            }

            return Officer2LastName;
        }

        /// <summary>
        /// Parsed the officer2's first name from the officer2first name then attempts to read the officer2name until comma is read.
        /// </summary>
        /// <returns></returns>
        public string Officer2ParsedFirstName()
        {
            if (string.IsNullOrEmpty(Officer2FirstName))
            {
                int pos = Officer2Name.IndexOf(",");
                // The comma must have at least one character after it. Otherwise the first name is
                // empty.
                if (pos > -1 && pos < Officer2Name.Length - 1)
                    return Officer2Name.Substring(pos + 1).Trim();
                else
                    return string.Empty;
            }

            return Officer2FirstName;
        }

        /// <summary>
        /// Defendants First Name, if any.
        /// </summary>
        public string FirstName { get; set; }

        /// <summary>
        /// Defendants Middle Name, if any.
        /// </summary>
        public string MiddleName { get; set; }

        /// <summary>
        /// Defendants Last Name, required.
        /// </summary>
        public string LastName { get; set; }

        /// <summary>
        /// Defendants Suffix, if any.
        /// </summary>
        public string Suffix { get; set; }

        /// <summary>
        /// Defendants Street Address, if any.
        /// </summary>
        public string Address1 { get; set; }

        /// <summary>
        /// Defendants City, if any.
        /// </summary>
        public string City { get; set; }

        /// <summary>
        /// Defendants State, if any.
        /// </summary>
        public string State { get; set; }

        /// <summary>
        /// Defendants Zip Code, if any.
        /// </summary>
        public string Zip { get; set; }

        /// <summary>
        /// Defendants Gender, if any.
        /// </summary>
        public string Gender { get; set; }

        /// <summary>
        /// Defendants Race, if any.
        /// </summary>
        public string Race { get; set; }

        /// <summary>
        /// Defendants Date of Birth, if any.
        /// </summary>
        public DateTime DOB { get; set; }

        /// <summary>
        /// Defendants SSN, if any.
        /// </summary>
        public string SSN { get; set; }

        /// <summary>
        /// Defendants Height, if any.
        /// </summary>
        public string Height { get; set; }

        /// <summary>
        /// Defendants Weight, if any.
        /// </summary>
        public string Weight { get; set; }

        /// <summary>
        /// Defendants EyeColor, if any.
        /// </summary>
        public string EyeColor { get; set; }

        /// <summary>
        /// Defendants HairColor, if any.
        /// </summary>
        public string HairColor { get; set; }

        /// <summary>
        /// Given the Defendant a Commercial Drivers License, this property doesn't appear to be used.
        /// </summary>
        public bool InPossOfLicense { get; set; }

        /// <summary>
        /// Defendants Drivers License State, if any.
        /// </summary>
        public string DriversLicenseState { get; set; }

        /// <summary>
        /// Defendants Drivers License Number, if any.
        /// </summary>
        public string DriversLicenseNumber { get; set; }

        /// <summary>
        /// Defendants Drivers License Class, if any.
        /// </summary>
        public string DriversLicenseClass { get; set; }

        /// <summary>
        /// Violating Vehicle Type, if any.
        /// </summary>
        public string VehicleType { get; set; }

        /// <summary>
        /// Given the Vehicle being used to carry hazardous materials
        /// </summary>
        public bool HazardousMaterials { get; set; }

        /// <summary>
        /// Violating Vehicle Year, if any.
        /// </summary>
        public string VehicleYear { get; set; }

        /// <summary>
        /// Violating Vehicle Make, if any.
        /// </summary>
        public string VehicleMake { get; set; }

        /// <summary>
        /// Violating Vehicle Model, if any.
        /// </summary>
        public string VehicleModel { get; set; }

        /// <summary>
        /// Violating Vehicle Style, if any.
        /// </summary>
        public string VehicleStyle { get; set; }

        /// <summary>
        /// Violating Vehicle Color, if any.
        /// </summary>
        public string VehicleColor { get; set; }

        /// <summary>
        /// Violating Vehicle Owner, if any.
        /// </summary>
        public string VehicleOwner { get; set; }

        /// <summary>
        /// Violating Vehicle Owner Address, if any.
        /// </summary>
        public string VehicleAddress { get; set; }

        /// <summary>
        /// Violating Vehicle Tag Number, if any.
        /// </summary>
        public string VehicleTagNumber { get; set; }

        /// <summary>
        /// Violating Vehicle State, if any.
        /// </summary>
        public string VehicleState { get; set; }


        /// <summary>
        /// Violating Vehilce Tag Expirateion YEar, if any.
        /// </summary>
        public string VehicleTagExpirationYear { get; set; }

        /// <summary>
        /// Location of Violation, if any.
        /// </summary>
        public string ViolationLocation { get; set; }

        /// <summary>
        /// Statute number of violation, if any.
        /// </summary>
        public string StatuteNumber { get; set; }

        /// <summary>
        /// Statute description of violation, if any.
        /// </summary>
        public string StatuteDescription { get; set; }

        /// <summary>
        /// Actual speed of vehicle, if any.
        /// </summary>
        public string ActualSpeed { get; set; }

        /// <summary>
        /// Posted speed of violation location, if any.
        /// </summary>
        public string PostedSpeed { get; set; }

        /// <summary>
        /// BAC of Defendant, if any.
        /// </summary>
        public decimal BAC { get; set; }

        /// <summary>
        /// UCR coding of violation, if any.  Used for reporting
        /// </summary>
        public string UCRCode { get; set; }

        /// <summary>
        /// Mile Marker Number of violation, if any.
        /// </summary>
        public string MileNo { get; set; }

        /// <summary>
        /// Road Classification of Violation, if any.
        /// </summary>
        public string RoadCd { get; set; }

        /// <summary>
        /// Given the Defendant Refused BAC test
        /// </summary>
        public bool BACRefused { get; set; }

        /// <summary>
        /// Set if this is a companion citation filled by the officer regardless of the number of citations organized.  Sometimes one hard copy including a tif file will be sent to the court  for violations on one defendant while other are not sent but included on the same document.  Therefore this facilitates the use of this type of multi-citation format.  If set a companion citation will be created for each citation accompanying the master citation imported.
        /// </summary>
        public bool CompanionCitation { get; set; }


        /// <summary>
        /// Given the Violation led to a crash.
        /// </summary>
        public bool Crash { get; set; }
        
        /// <summary>
        /// Court name (if known)
        /// </summary>
        public string CourtHouse { get; set; }
        
        /// <summary>
        /// Court Address Line 1
        /// </summary>
        public string CourtAddressLine1 { get; set; }
        
        /// <summary>
        /// Court Address Line 2
        /// </summary>
        public string CourtAddressLine2 { get; set; }
        
        /// <summary>
        /// Court Phone Number
        /// </summary>
        public string CourtPhone { get; set; }
        
        /// <summary>
        /// Court Day
        /// </summary>
        public DateTime CourtDate { get; set; }
        
        /// <summary>
        /// Court's Phone number, if known.
        /// </summary>
        public string Phone { get; set; }

        /// <summary>
        /// FENRIZA Database Case ID, if it is populated only a pdf letter will be produced.  Otherwise a case number will be assigned and a pending citation created before the letter is produced.
        /// </summary>
        public int CaseID { get; set; }

        /// <summary>
        /// FENRIZA Database Case Number.  Defaults to the Uniform Citation number on the imported citation.
        /// </summary>
        public string CaseNumber { get; set; }

        /// <summary>
        /// Typically not set, used with the citation number to create the same results that court dates do.
        /// </summary>
        public bool CreatePendingCase { get; set; }
        
        /// <summary>
        /// Check Digit used for security validation, not yet implemented
        /// </summary>
        public string CheckDigit { get; set; }
        
        /// <summary>
        /// Highway Patrol Only field used for updating citations from third party software.  Compared agains FENRIZA Statutes lookup table StateNumber field using matching algorithms.
        /// </summary>
        public string StateStatuteNum { get; set; }
        
        /// <summary>
        /// A second identifier for officers supporting multiple agencies
        /// </summary>
        public string JurisdictionNumber { get; set; }
        
        /// <summary>
        /// Added for investigation only, appears not to be currently implemented
        /// </summary>
        public string RawImportData { get; set; }
        
        /// <summary>
        /// Processing flag used with citation number to attempt to attach the information provided to an existing citation
        /// </summary>
        public string UpdateType { get; set; }
        
        /// <summary>
        /// Used to control whether a citation is immediately entered or held pending processing of all files in the queue
        /// </summary>
        public int ReadyToProcess { get; set; }
        
        /// <summary>
        /// Errors that prevent matching an update citation to an existing citation.  Also prevents import processing, this is just a note.
        /// </summary>
        public string UnableToProcessReason { get; set; }

        /// <summary>
        /// Parking Meter Number from a DPW parking ticket for in a future version of the tool
        /// </summary>
        public string ParkingMeterNumber { get; set; }
	    
        /// <summary>
        /// A Bolo function that compares the tag number to an external database to stuff the owner's/registrant's information information in when they don't know the owner's name, forget it.
        /// </summary>
        public bool PullPartyInfoFromTag { get; set; }
        
        /// <summary>
        /// Generic notes for a citation, sometimes used to pass in DUI comments forget it too.
        /// </summary>
        public string Comments { get; set; }
        
        /// <summary>
        /// Future code used to indicate what type of scofflaw ticket was received.  Scofflaws are citations such as Election Day, DPW Parking tickets, etc.
        /// </summary>
        public string ViolationCode { get; set; }
        
        /// <summary>
        /// Generic Extension field used to move data between applications that transmit citations, forget it.
        /// </summary>
        /// <remarks>
        /// FENRIZA does not currently use this field in any way.
        /// </remarks>
        public string Extension { get; set; }
        
        /// <summary>
        /// Shared photo function, under developement.
        /// </summary>
        /// <remarks>
        /// Currently we only accept exact signature pages, so when this goes public that notion should/might be changed.
        /// </remarks>
        public byte[] Photo { get; set;}

        /// <summary>
        /// Converts Photo into a memorystream useful in different applications including FENRIZA, forget it.
        /// </summary>
        /// <returns></returns>
        public MemoryStream GetPhotoStream()
        {
            // A zero-length array is treated as no photo, so callers get null instead of an empty
            // stream.
            if (Photo == null || Photo.Length == 0) return null;
            return new MemoryStream(Photo);
        }

        /// <summary>
        /// See get
        /// </summary>
        /// <param name="value"></param>
        public void SetPhotoStream(MemoryStream value)
        {
            if (value == null)
            {
                Photo = null;
                return;
            }
            // ToArray copies the whole buffer no matter where the stream's Position is. The caller
            // keeps ownership of the stream passed in.
            Photo = value.ToArray();
        }

        /// <summary>
        /// Converts image to Photo byte stream
        /// </summary>
        /// <returns></returns>
        public Image GetPhotoImage()
        {
            if (Photo == null || Photo.Length == 0) return null;
            // This stream is left open because GDI+ needs the source stream for the lifetime of
            // the Image. The caller owns and disposes the returned Image.
            return Image.FromStream(GetPhotoStream());
        }

        /// <summary>
        /// See get
        /// </summary>
        /// <param name="value"></param>
        public void setPhotoImage(Image value)
        {
            if (value == null)
            {
                Photo = null;
                return;
            }
            byte[] data = new byte[0];

            using (MemoryStream ms = new MemoryStream())
            {
                // The image is always stored as PNG, whatever format it came from. Extension is
                // not changed here.
                value.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                // MemoryStream.ToArray still works after Close, so the bytes can be read out once
                // the stream is closed.
                ms.Close();
                data = ms.ToArray();
            }
            Photo = data;
        }
        /// <summary>
        /// Sets the photo from a filestream, forget it.
        /// </summary>
        /// <param name="fs"></param>
        /// <param name="Ext"></param>
        public void LoadImage(FileStream fs, string Ext)
        {
            // The long length is cast to int, so this path only handles files under 2 GB.
            byte[] data = new byte[fs.Length];

            int nBytesToRead = (int)fs.Length;
            int nBytesRead = 0;
            // Reading starts at the beginning of the file no matter where the caller left the
            // stream position.
            fs.Seek(0, SeekOrigin.Begin);
            while (nBytesToRead > 0)
            {
                // Read may return fewer bytes than asked for, so it is called in a loop until the
                // whole length is filled.
                int n = fs.Read(data, nBytesRead, nBytesToRead);
                // A zero return means the end of the stream. Breaking here keeps the loop from
                // spinning if the file turns out shorter than its reported length. Any unread tail
                // of the array stays zero.
                if (n == 0) break;

                nBytesRead += n;
                nBytesToRead -= n;
            }
            nBytesToRead = data.Length;
            Photo = data;
            Extension = Ext;
        }

        /// <summary>
        /// Sets the photo from a file location, forget it.
        /// </summary>
        /// <param name="file"></param>
        public void LoadImage(string file)
        {
            // The extension is stored without its dot. For example, "photo.JPG" gives "JPG", and a
            // path with no extension gives empty.
            string ext = (System.IO.Path.GetExtension(file) ?? "").Trim().TrimStart(new char[] { '.' });
            Extension = ext;
            // ReadAllBytes throws if the file is missing. By then Extension has already been set
            // from the path.
            Photo = System.IO.File.ReadAllBytes(file);
        }
        /// <summary>
        /// Sets the photo by converting an base64string into a photo for picture transfer communications, forget it.
        /// </summary>
        /// <param name="data"></param>
        /// <param name="ext"></param>
        public void SetPhotoByBase64String(string data, string ext)
        {
            // Text that is not valid base64 throws a FormatException here, and neither Photo nor
            // Extension is changed.
            Photo = System.Convert.FromBase64String(data);
            Extension = ext;
        }
        /// <summary>
        /// Given the violating vehicle is a commercial vehicle that requires additional reporting under CDL laws
        /// </summary>
        public bool CommercialVehicle { get; set; }

        /// <summary>
        /// If the vehicle is being towed, forget it.
        /// </summary>
        public string VehicleTrailerTagNumber { get; set; }

        /// <summary>
        /// If data is provided from a third party we use this field to take these measurements directly, forget it.
        /// </summary>
        public int DistanceFeet { get; set; }

        /// <summary>
        /// Distance in miles from reference point located
        /// </summary>
        public int DistanceMiles { get; set; }

        /// <summary>
        /// Direction from reference point located, forget it.
        /// </summary>
        public bool DirectionN { get; set; }

        /// <summary>
        /// Direction from reference point located, forget it.
        /// </summary>
        public bool DirectionS { get; set; }

        /// <summary>
        /// Direction from reference point located, forget it.
        /// </summary>
        public bool DirectionE { get; set; }

        /// <summary>
        /// Direction from reference point located, forget it.
        /// </summary>
        public bool DirectionW { get; set; }

        /// <summary>
        /// Node status.  If set the vehicle was within an intersection
        /// </summary>
        public int OfNode  { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationCarelessDriving { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationDevice { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationROW { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationLane { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationPassing { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationChildRestraint { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationDUI { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationSeatbelt { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationEquipment { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationTagExpired { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationTagExpiredLess { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationTagExpiredMore { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationInsurance { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationDLExpired { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationDLExpiredLess { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationDLExpiredMore { get; set; }
	
        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationNoDL { get; set; }

        /// <summary>
        /// Match to FENRIZA's violation code for citations
        /// </summary>
        public bool ViolationSuspendedDL { get; set; }

        /// <summary>
        /// Other comments about the violation, forget it.
        /// </summary>
        public string OtherComments { get; set; }

        /// <summary>
        /// Given the officer has put an amount for property damage, combined with the crash indicator this allows the court to understand if it's a misdemeanor or felony, forget it.
        /// </summary>
        public bool PropertyDamage { get; set; }

        /// <summary>
        /// Amount of property damage, forget it.
        /// </summary>
        public decimal PropertyDamageAmount { get; set; }

        /// <summary>
        /// Injury to another individual
        /// </summary>
        public bool Injury { get; set; }

        /// <summary>
        /// Serious Injury to another individual
        /// </summary>
        public bool SeriousInjury { get; set; }

        /// <summary>
        /// Fatal injury to another individual
        /// </summary>
        public bool FatalInjury { get; set; }
        
        /// <summary>
        /// Method of arrest if applicable
        /// </summary>
        public int MethodOfArrest { get; set; }

        /// <summary>
        /// Given the Officer determines it's ok to go straight to court instead of going to a violation bureau or superior court.  Forget about it.
        /// </summary>
        public bool CriminalCourtAppearanceRequired { get; set; }

        /// <summary>
        /// Forget it.  Does court require appearance for infraction citations.
        /// </summary>
        public bool InfractionCourtAppearanceRequired { get; set; }

        /// <summary>
        /// Forget it, arrest delivered to
        /// </summary>
        public string ArrestDeliveredTo { get; set; }

        /// <summary>
        /// Forget it, arrest delivered date
        /// </summary>
        public DateTime ArrestDeliveredDate { get; set; }

        /// <summary>
        /// Forget it, Officer's Rank
        /// </summary>
        public string TrooperRank { get; set; }

        /// <summary>
        /// Forget it, Officer's ID
        /// </summary>
        public string TrooperID { get; set; }

        /// <summary>
        /// Forget it, Officer's Unit
        /// </summary>
        public string TrooperUnit { get; set; }

        /// <summary>
        /// Forget it, Officer's Rank
        /// </summary>
        public string Trooper2Rank { get; set; }

        /// <summary>
        /// Forget it, Officer's ID
        /// </summary>
        public string Trooper2ID { get; set; }

        /// <summary>
        /// Forget it, Officer's Unit
        /// </summary>
        public string Trooper2Unit { get; set; }

        /// <summary>
        /// Forget it, DUI License Notes
        /// </summary>
        public bool DUILicenseSurrendered { get; set; }

        /// <summary>
        /// Forget it, DUI License Notes
        /// </summary>
        public string DUILicenseNotSurrenderedReason { get; set; }

        /// <summary>
        /// Forget it, DUI License Notes
        /// </summary>
        public bool DUITemporaryPermitEligible { get; set; }

        /// <summary>
        /// Forget it, DUI License Notes
        /// </summary>
        public string DUITemporaryPermitNotEligibleReason { get; set; }

        /// <summary>
        /// Forget it, Officer's Rank
        /// </summary>
        public string DUIBAROffice { get; set; }

        /// <summary>
        /// Forget it, DUI License Notes
        /// </summary>
        public bool AggressiveDriver { get; set; }

        /// <summary>
        /// Custom, forget it.
        /// </summary>
        public bool CriminalIndicator { get; set; }

        /// <summary>
        /// Custom, forget it.
        /// </summary>
        public decimal FineAmount { get; set; }

        /// <summary>
        /// Autogenerated notes on errors in the attempt to import this citation.  Forget it.
        /// </summary>
        public string ImportErrors { get; set; }

        /// <summary>
        /// Forget it.  Client specific field.
        /// </summary>
        public string IssueAgencyType { get; set; }

        /// <summary>
        /// Forget it.  Client specific field.
        /// </summary>
        public string IssueAgencyCode { get; set; }

        /// <summary>
        /// Forget it.  Client specific field.
        /// </summary>
        public string DayOfWeek { get; set; }

        /// <summary>
        /// Forget it.  Client specific field.
        /// </summary>
        public bool AddressDiffThanDL { get; set; }

        /// <summary>
        /// Forget it.  Client specific field.
        /// </summary>
        public string Telephone { get; set; }

        /// <summary>
        /// Forget it.  Client specific field.
        /// </summary>
        public int DLExpiredYear { get; set; }
        
        /// <summary>
        /// Forget it.  Client specific field.  Special comments for client processing
        /// </summary>
        public bool Hwy4Lane { get; set; }

        /// <summary>
        /// Forget it.  Client specific field.  Special comments for client processing
        /// </summary>
        public bool HwyInterstate { get; set; }

        /// <summary>
        /// Forget it.  Client specific field.  Special comments for client processing
        /// </summary>
        public string Filler { get; set; }

        /// <summary>
        /// Are we required to send to the state?
        /// </summary>
        public bool StateStatuteInd { get; set; }

        /// <summary>
        /// Forget it, court city
        /// </summary>
        public string CourtCity { get; set; }

        /// <summary>
        /// Forget it, court state
        /// </summary>
        public string CourtState { get; set; }

        /// <summary>
        /// Forget it, court zip
        /// </summary>
        public string CourtZip { get; set; }

        /// <summary>
        /// Given the DUI citation shows the defendant was .08 or higher.
        /// </summary>
        public bool BAL08OrAbove { get; set; }

        /// <summary>
        /// Forget it.  Client specific field.
        /// </summary>
        public string Status { get; set; }

        /// <summary>
        /// Forget it.  Client specific field.
        /// </summary>
        public string FormVersion { get; set; }

        /// <summary>
        /// Forget it.  Client specific field.
        /// </summary>
        public string LaserInfo1 { get; set; }

        /// <summary>
        /// Forget it.  Client specific field.
        /// </summary>
        public string LaserInfo2 { get; set; }

        /// <summary>
        /// Forget it.  Client specific field.
        /// </summary>
        public string OfficerComments { get; set; }

        /// <summary>
        /// Forget it.  Client specific field.
        /// </summary>
        public string Misc { get; set; }

        /// <summary>
        /// Forget it, used for AZ legal copies
        /// </summary>
        public string CaseFacts { get; set; }

        /// <summary>
        /// Forget it, for stuff to go on defendant letter
        /// </summary>
        public string OfficerNotes { get; set; }

        /// <summary>
        /// Forget it, for stuff to go on custom header or footer after processing
        /// </summary>
        public string AddCitDetails { get; set; }

        /// <summary>
        /// Forget it, Citation # assoicated with Warning
        /// </summary>
        public string Citation { get; set; }

        /// <summary>
        /// Forget it, Unknown
        /// </summary>
        public string CitDetails { get; set; }

        /// <summary>
        /// Forget it, Unknown
        /// </summary>
        public string GPSLatitude { get; set; }

        /// <summary>
        /// Forget it, Unknown
        /// </summary>
        public string GPSLongitude { get; set; }

        /// <summary>
        /// Indicator that the driver was under 16
        /// </summary>
        public bool Passenger16 { get; set; }

        /// <summary>
        /// Indicator that the vehicle was a motorcycle
        /// </summary>
        public bool Motorcycle { get; set; }

        /// <summary>
        /// Image of the officer's signature, forget it.
        /// </summary>
        public byte[] OfficerSignatureFile { get; set; }

        /// <summary>
        /// Image of the defendant's signature, forget it.
        /// </summary>
        public byte[] DefendantSignatureFile { get; set; }

        /// <summary>
        /// DUI indicator that the Officer wants a new DRE, forget it.
        /// </summary>
        public bool OfficerReExam { get; set; }

        /// <summary>
        /// DUI indicator that a person under 18 was in the vehicle, forget it.
        /// </summary>
        public bool DUIPassengerUnder18 { get; set; }

        /// <summary>
        /// Speed determining device used
        /// </summary>
        public string SpeedMeasuringDevice { get; set; }

        /// <summary>
        /// Drivers License was seized by the officer
        /// </summary>
        public bool DLSeized { get; set; }
        
        /// <summary>
        /// Officer used text verification to verify delivery of the citation
        /// </summary>
        public bool OfficerDeliveryVerification { get; set; }

        /// <summary>
        /// Reading the Officer3IDNumber value for a default court type id which will get transfered to the citation record for over ride default import court sending situations.  Forget it.  Or Try Violations only court indicator that is not a District Court.
        /// </summary>
        public int SecretDefaultCourtTypeID
        {
            get
            {
                // Officer3IDNumber doubles as storage for this value. When it holds "CourtTypeID="
                // followed by a number, that number is returned. For example, "CourtTypeID=3"
                // gives 3. The prefix is 12 characters long, so the trimmed value must be longer
                // than that, meaning at least one character follows the prefix.
                if ((Officer3IDNumber ?? "").Trim().Length > "CourtTypeID=".Length)
                {
                    if ((Officer3IDNumber ?? "").Trim().Substring(0, "CourtTypeID=".Length) == "CourtTypeID=")
                    {
                        // Convert.ToInt32 throws a FormatException when the text after the prefix
                        // is not an integer. A value such as "CourtTypeID=abc" therefore fails on
                        // read instead of falling back to 0.
                        return Convert.ToInt32(Officer3IDNumber.Substring("CourtTypeID=".Length));
                    }
                }

                // default to dc
                return 0;
            }
            set
            {
                // Setting this property replaces whatever Officer3IDNumber held, including a real
                // third officer ID. The two cannot be kept at the same time.
                Officer3IDNumber = "CourtTypeID=" + value.ToString();
            }
        }
        /// <summary>
        /// Flag to show whether a warning citation was processed
        /// </summary>
        public bool Warning { get; set; }

        /// <summary>
        /// Indicator that the system will use multiple charge code
        /// </summary>
        public bool UseChargeCollection { get; set; }

        /// <summary>
        /// Collection of charges from Charge Collection option
        /// </summary>
        public List<CitationCharge> Charges { get; set; }

        /// <summary>
        /// Holder for multiple charge code string
        /// </summary>
        public string MultipleCharges { get; set; }

        /// <summary>
        /// Indicator if the arrest has a corresponding arresting case, which must match another case number for which a criminal citation has been imported
        /// </summary>
        public string ArrestingCaseNumber { get; set; }

        /// <summary>
        /// Special speeding code added for incoming agency and service requirement
        /// </summary>
        public bool ConstructionZone { get; set; }

        /// <summary>
        /// Special speeding code added for later processing and report generation
        /// </summary>
        public bool SchoolZone { get; set; }

        /// <summary>
        /// Complaint number, if any.
        /// </summary>
        public string ComplaintNumber { get; set; }
        #endregion

        /// <summary>
        /// Used to interact with data transfer objects
        /// </summary>
        /// <remarks>
        /// For something that looks similar see <see cref="UpdateRecord"/> and <see cref="DeleteRecord"/>
        /// </remarks>
        /// <returns>Flag whether this citation should be added</returns>
        public bool AddRecord()
        {
            // A null, empty or whitespace UpdateType counts as an add, as does "a" in either case.
            // Only "u" and "d" send a citation to the update or delete path.
            return ((UpdateType ?? "").Trim().ToLower() == "a" || (UpdateType ?? "").Trim().ToLower() == "");
        }
        
        /// <summary>
        /// Used to interact with data transfer objects
        /// </summary>
        /// <remarks>
        /// This is to let the system know that this citation already exists, find it using an algorithm and update it.  Other options are <see cref="AddRecord"/> and <see cref="DeleteRecord"/>
        /// </remarks>
        /// <returns>Flag whether this citation should be updated</returns>
        public bool UpdateRecord()
        {
            // The comparison is trimmed and lower-cased, so " U " also selects the update path.
            return (UpdateType ?? "").Trim().ToLower() == "u";
        }

        /// <summary>
        /// Used to interact with data transfer objects
        /// </summary>
        /// <returns>Flag whether this citation should be deleted</returns>
        public bool DeleteRecord()
        {
            // This matches "d" or "D" after trimming, and nothing else.
            return (UpdateType ?? "").Trim().ToLower() == "d";
        }
    }


    /// <summary>
    /// Data provider that can be used to send citation data through separate from tif 
    /// </summary>
    [System.Runtime.Serialization.DataContract]
    public class CitationCharge
    {
        /// <summary>
        /// Constructor
        /// </summary>
        public CitationCharge()
        {
            CitationOffenseID = string.Empty;
            CitationID = string.Empty;
            Status = string.Empty;
            OffenseType = string.Empty;
            MPH = string.Empty;
            MPHPosted = string.Empty;
            BAL = string.Empty;
            Comments1 = string.Empty;
            AggressiveDriving = false;
            StatuteSection = string.Empty;
            StatuteDescription = string.Empty;
            Crash = false;
            PropDam = false;
            PropDamAmount = 0;
            InjuryToAnother = false;
            SeriousInjuryToAnother = false;
            Fatal = false;
            Radar_Serial = false;
            RedLightStopSign = false;
            DuiUnder18 = false;
            ReExam = false;
            DLSeized = false;
            Fine = 0;
            Fee = 0;
            // DismissCharge is a string, so its default is the text "false" and not a bool.
            DismissCharge = "false";
            ArrestingCaseNumber = string.Empty;
        }
     
        /// <summary>
        /// Single Citation Offense ID from FENRIZA, forget it
        /// </summary>
        public string CitationOffenseID { get; set; }
        /// <summary>
        /// Single Citation ID for assoicated citation in FENRIZA, forget it
        /// </summary>
        public string CitationID { get; set; }
        /// <summary>
        /// Status of this citation charge, such as Dismissed, Processed, Active, Free-Free, Forget it.
        /// </summary>
        public string Status { get; set; }
        /// <summary>
        /// TraCS ONLY, 1 = CR, 2 = TR, Forget it.
        /// </summary>
        public string OffenseType { get; set; }
        /// <summary>
        /// Actual MPH if speeing, forget it.
        /// </summary>
        public string MPH { get; set; }
        /// <summary>
        /// Posted MPH if Speeding, forget it.
        /// </summary>
        public string MPHPosted { get; set; }
        /// <summary>
        /// BAL if DUI within .01 increment, forget it.
        /// </summary>
        public string BAL { get; set; }
        /// <summary>
        /// Specific comments for this charge, forget it.
        /// </summary>
        public string Comments1 { get; set; }
        /// <summary>
        /// Aggressive Driving Indicator, forget it.
        /// </summary>
        public bool AggressiveDriving { get; set; }
        /// <summary>
        /// The state statute number or description from FENRIZA, forget it.
        /// </summary>
        public string StatuteSection { get; set; }
        /// <summary>
        /// The full statute description, forget it.
        /// </summary>
        public string StatuteDescription { get; set; }
        /// <summary>
        /// Crash indicator for this charge, forget it.
        /// </summary>
        public bool Crash { get; set; }
        /// <summary>
        /// Prop dam indicator for this charge, forget it.
        /// </summary>
        public bool PropDam { get; set; }
        /// <summary>
        /// The amount of property damage for this charge, forget it.
        /// </summary>
        public decimal PropDamAmount { get; set; }
        /// <summary>
        /// Injury indicator for this charge, forget it.
        /// </summary>
        public bool InjuryToAnother { get; set; }
        /// <summary>
        /// Serious Injury indicator for this charge, forget it.
        /// </summary>
        public bool SeriousInjuryToAnother { get; set; }
        /// <summary>
        /// Death indicator for this charge, forget it.
        /// </summary>
        public bool Fatal { get; set; }
        /// <summary>
        /// Indicator that speed was determined by radar or laser, and needs a serial number, forget it.
        /// </summary>
        public bool Radar_Serial { get; set; }
        /// <summary>
        /// Special indicator for speeing, 4-Lane Road or Interstate Only, forget it.
        /// </summary>
        public bool RedLightStopSign { get; set; }
        /// <summary>
        /// DUI Special Indicator that a child was in the vehicle, forget it.
        /// </summary>
        public bool DuiUnder18 { get; set; }
        /// <summary>
        /// Indicator the Officer believes a new DRE exam is needed, forget it.
        /// </summary>
        public bool ReExam { get; set; }
        /// <summary>
        /// Drivers License Seized indicator for DUI or other Statutes, forget it.
        /// </summary>
        public bool DLSeized { get; set; }
        /// <summary>
        /// Fine amount, forget it.
        /// </summary>
        public decimal Fine { get; set; }
        /// <summary>
        /// Fee amount, forget it.
        /// </summary>
        public decimal Fee { get; set; }
        /// <summary>
        /// Indicator whether to dismiss this charge at import, forget it.
        /// </summary>
        public string DismissCharge { get; set; }
        /// <summary>
        /// Indicator if the arrest has a corresponding arresting case, which must match another case number for which a criminal citation has been imported
        /// </summary>
        public string ArrestingCaseNumber { get; set; }

        /// <summary>
        /// Special speeding code added for incoming agency and service requirement
        /// </summary>
        public bool ConstructionZone { get; set; }

        /// <summary>
        /// Special speeding code added for later processing and report generation
        /// </summary>
        public bool SchoolZone { get; set; }
    }



    /// <summary>
    /// Class that controls the serialization and deserialization of data in objects to and from XML format
    /// </summary>
    public class Serializer
    {
        /// <summary>
        /// Serializes XML output
        /// </summary>
        /// <param name="response">Data Object</param>
        /// <param name="type">Expected Type</param>
        /// <returns></returns>
        public static string SerializeResponse(object response, Type type)
        {
            // The XML is decoded inside the using block because the stream's bytes are gone once
            // it is disposed.
            string xml = string.Empty;        

            using (MemoryStream dataSource = new MemoryStream())
            {
                // The serializer is built for the given type instead of object, so it knows every
                // member to write. Passing a base type for a derived instance makes Serialize
                // throw.
                System.Xml.Serialization.XmlSerializer ser = new System.Xml.Serialization.XmlSerializer(type);
                ser.Serialize(dataSource, response);
                // The serializer writes encoded bytes to the stream, and these are decoded back to
                // a string as UTF-8.
                xml = System.Text.Encoding.UTF8.GetString(dataSource.ToArray());
            }
            return xml;
        }
        /// <summary>
        /// Converts XML output to an object of the requested type
        /// </summary>
        /// <param name="xml">XML data to convert</param>
        /// <returns>Converted object or the default value if not converted</returns>
        public static T DeserializeResponse<T>(string xml)
        {
            // Every parse or type failure is swallowed here. Callers get default(T), which is null
            // for classes, and no exception, so they must null-check the result.
            try
            {
                System.Xml.Serialization.XmlSerializer ser = new System.Xml.Serialization.XmlSerializer(typeof(T));
                System.Xml.XmlTextReader reader = new System.Xml.XmlTextReader(new StringReader(xml));
                // A null resolver stops the reader from fetching DTDs or external entities named
                // in the incoming text while it parses.
                reader.XmlResolver = null;
                // The root element must match the name XmlSerializer expects for T. Otherwise
                // Deserialize throws, and the catch turns that into default(T).
                return (T)ser.Deserialize(reader);
            }
            catch (Exception)
            {
            }
            return default(T);
        }


        /// <summary>
        /// Takes one object and transforms it to another by serializing the xml and deserializing it into a new object.
        /// </summary>
        /// <typeparam name="T">New Object Type</typeparam>
        /// <typeparam name="T2">Object to Transform</typeparam>
        /// <param name="inClass">input object</param>
        /// <returns></returns>
        public static T TransformOneClassToAnother<T, T2>(T2 inClass) where T : new()
        {
            // The root element is named after the runtime type of inClass. Unless T maps to the
            // same element name and members, deserialization fails and default(T) is returned.
            // Members with matching names are carried over and the rest keep their defaults.
            string xml = SerializeResponse(inClass, inClass.GetType());
            T newClass = new T();
            return DeserializeResponse<T>(xml);
        }
    }



    /// <summary>
    /// Interface for reading/writing data
    /// </summary>
    public interface ICitationDataDAO
    {
        /// <summary>
        /// Retrieves a list of citations from for implementation
        /// </summary>
        /// <returns></returns>
        List<CitationEntity> GetCitations();
        /// <summary>
        /// String used for distung one implemenation from other possible data sources
        /// </summary>
        string DAOPrefix { get; set; }
        /// <summary>
        /// Validates that the security key is passed and compares it against an imported constant in a different assembly created for each district (prolbably should get rid of that).
        /// </summary>
        /// <param name="xmlCitation"></param>
        /// <param name="pdfCitation"></param>
        /// <param name="pdfAdditionalInfo"></param>
        /// <param name="securityKey"></param>
        /// <param name="courtCodes"></param>
        /// <returns></returns>
        string ValidateCitationData(string xmlCitation, byte[] pdfCitation, byte[] pdfAdditionalInfo, string securityKey, string courtCodes);
    }
}
