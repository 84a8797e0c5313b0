/*
 * Holds one record as a flat set of public string properties plus two byte-array images, with no
 * behaviour beyond storage. The constructor gives almost every string an empty value, so code that
 * reads, concatenates or measures a field right after construction gets text rather than null. The
 * second-officer group and AdditionalComments are the exceptions and stay null until assigned. No
 * value is parsed, trimmed, padded or validated here, so lengths, formats and codes depend
 * entirely on whoever fills the object. Each instance is mutable and shares no state with any
 * other, so records can be built and changed independently.
 */
namespace EVRELOR
{
    /// <summary>
    /// Each string property maps to one field position in JALVEVIA6Fields, where that position is
    /// the member's number. Numeric and date values such as speeds, fine amount, dates and
    /// coordinates are kept as text, so any format or range check happens wherever the record is
    /// filled or read, not here.
    /// </summary>
    public class JALVEVIA6Entity
    {
        /// <summary>
        /// Assignments follow the property declaration order, which makes a skipped property easy
        /// to spot. None depends on another, so their order has no effect. A string property added
        /// to the class without a matching line here starts as null, not empty, unlike most of its
        /// neighbours.
        /// </summary>
        public JALVEVIA6Entity()
        {
            UpdateType = string.Empty;
            // CitationNumber and CheckDigit are stored side by side but nothing here computes or
            // compares them, so a mismatched pair is accepted as-is.
            CitationNumber = string.Empty;
            CheckDigit = string.Empty;
            CountyNumber = string.Empty;
            JurisdictionNumber = string.Empty;
            CityName = string.Empty;
            IssueAgencyType = string.Empty;
            IssueAgencyCode = string.Empty;
            IssueAgencyName = string.Empty;
            DayofWeek = string.Empty;
            // The time of day is split across OffenseTime and OffenseTimeampm, and nothing here
            // joins them. A reader needs both to rebuild the time, for example "0815" plus "PM".
            OffenseDate = string.Empty;
            OffenseTime = string.Empty;
            OffenseTimeampm = string.Empty;
            DriverFirstName = string.Empty;
            DriverMiddleName = string.Empty;
            DriverLastName = string.Empty;
            DriverSuffix = string.Empty;
            StreetAddress = string.Empty;
            AddressdiffthanDriverLicense = string.Empty;
            City = string.Empty;
            StateofDriversAddress = string.Empty;
            ZipCode = string.Empty;
            Telephone = string.Empty;
            // BirthDate stays text, so comparing two records by this value compares strings, not
            // dates, unless the caller parses them first.
            BirthDate = string.Empty;
            Race = string.Empty;
            Sex = string.Empty;
            Height = string.Empty;
            DriverLicenseNumber = string.Empty;
            DriverLicenseState = string.Empty;
            DriverLicenseClass = string.Empty;
            DriverLicenseExpireYear = string.Empty;
            CommercialVehicleCode = string.Empty;
            VehicleYear = string.Empty;
            VehicleMake = string.Empty;
            VehicleStyle = string.Empty;
            VehicleColor = string.Empty;
            HazardousMaterials = string.Empty;
            VehicleTagNumber = string.Empty;
            VehicleTrailerTagNumber = string.Empty;
            VehicleState = string.Empty;
            VehicleTagExpirationYear = string.Empty;
            CompanionCitation = string.Empty;
            ViolationLocation = string.Empty;
            // DistanceFeet and DistanceMiles are independent strings. Nothing here stops both from
            // being set, or neither.
            DistanceFeet = string.Empty;
            DistanceMiles = string.Empty;
            // The four direction flags are separate values with no check that only one is marked,
            // so a record may carry several or none.
            DirectionN = string.Empty;
            DirectionS = string.Empty;
            DirectionE = string.Empty;
            DirectionW = string.Empty;
            OfNode = string.Empty;
            // Both speeds default to an empty string, so int.Parse on a freshly constructed record
            // throws FormatException. A caller that computes ActualSpeed minus PostedSpeed, such
            // as 72 minus 55 giving 17, must handle the empty case first.
            ActualSpeed = string.Empty;
            PostedSpeed = string.Empty;
            Hwy4Lane = string.Empty;
            HwyInterstate = string.Empty;
            ViolationCareless = string.Empty;
            ViolationDevice = string.Empty;
            ViolationRow = string.Empty;
            ViolationLane = string.Empty;
            ViolationPassing = string.Empty;
            ViolationChild = string.Empty;
            ViolationDUI = string.Empty;
            // AlcoholLevel is free text with no numeric range enforced here.
            AlcoholLevel = string.Empty;
            ViolationSeatbelt = string.Empty;
            ViolationEquipment = string.Empty;
            ViolationTagLess = string.Empty;
            ViolationTagMore = string.Empty;
            ViolationInsurance = string.Empty;
            ViolationExpiredDriverLicense = string.Empty;
            ViolationExpDrLicenseMore = string.Empty;
            ViolationInvalidDriverLicense = string.Empty;
            ViolationSuspendedLicense = string.Empty;
            OtherComments = string.Empty;
            ViolationCode = string.Empty;
            // Filler and Filler2 have their own numbered positions in the layout. Removing them
            // would leave a gap at positions 74 and 138 in JALVEVIA6Fields.
            Filler = string.Empty;
            StateStatuteIndicator = string.Empty;
            Section = string.Empty;
            SubSection = string.Empty;
            Crash = string.Empty;
            PropertyDamage = string.Empty;
            PropertyDamageAmount = string.Empty;
            Injury = string.Empty;
            SeriousInjury = string.Empty;
            FatalInjury = string.Empty;
            // MethodofArrest and the three court-appearance flags that follow are independent
            // strings. Nothing here makes them mutually exclusive or ties them to CourtDate being
            // filled.
            MethodofArrest = string.Empty;
            CriminalViolCourtAppRequired = string.Empty;
            InfractionCourtAppRequired = string.Empty;
            InfractionCourtNoAppRequired = string.Empty;
            CourtDate = string.Empty;
            // CourtTime and CourtTimeampm pair the same way as the offence time, even though
            // CourtName is assigned between them. Both halves are needed to read the time.
            CourtTime = string.Empty;
            CourtName = string.Empty;
            CourtTimeampm = string.Empty;
            CourtAddress1 = string.Empty;
            CourtCity = string.Empty;
            CourtState = string.Empty;
            CourtZip = string.Empty;
            ArrestDeliveredTo = string.Empty;
            ArrestDeliveredDate = string.Empty;
            TrooperRank = string.Empty;
            TrooperFirstName = string.Empty;
            TrooperMiddleName = string.Empty;
            TrooperLastName = string.Empty;
            TrooperBadgeNumber = string.Empty;
            TrooperID = string.Empty;
            TrooperUnit = string.Empty;
            BAL08orAbove = string.Empty;
            DUIRefuse = string.Empty;
            DUIlicensesurrendered = string.Empty;
            DUIlicenseRSN = string.Empty;
            DUIeligible = string.Empty;
            DUIeligibleRSN = string.Empty;
            DUIBARoff = string.Empty;
            Status = string.Empty;
            AggressiveDriverFlag = string.Empty;
            Criminalindicator = string.Empty;
            // Fineamount starts empty and is never converted here, so a blank fine and a missing
            // fine look the same to any reader of this object.
            Fineamount = string.Empty;
            FormVersion = string.Empty;
            IssueDate = string.Empty;
            OfficerDeliveryVerification = string.Empty;
            DueDate = string.Empty;
            Motorcycle = string.Empty;
            Passenger16Vehicle = string.Empty;
            OfficerReExam = string.Empty;
            ViolationDUIPassengerUnder18 = string.Empty;
            ECitation = string.Empty;
            NameChange = string.Empty;
            CommercialDL = string.Empty;
            // The GPS coordinates are kept as text, so sign, precision and decimal separator are
            // whatever the source supplied.
            GPSLattitude = string.Empty;
            GPSLongitude = string.Empty;
            ViolationSignalRedLight = string.Empty;
            ViolationWorkersPresent = string.Empty;
            ViolationHandheldDevice = string.Empty;
            ViolationSchoolZone = string.Empty;
            AgencyIdentifier = string.Empty;
            PermanentRegistration = string.Empty;
            SpeedMeasuringDeviceID = string.Empty;
            DLSeized = string.Empty;
            Business = string.Empty;
            Filler2 = string.Empty;
            // Assigning null matches the default for a reference-type property. Null means no
            // image is attached, which callers can tell apart from a zero-length array.
            OfficerSignatureFile = null;
            DefendantSignatureFile = null;
        }

        /// <summary>
        /// Every property has a public setter, so any caller can put null back into a field. The
        /// empty-string defaults are only a starting state, not a rule the class keeps.
        /// </summary>
        public string UpdateType { get; set; }
        public string CitationNumber { get; set; }
        public string CheckDigit { get; set; }
        public string CountyNumber { get; set; }
        public string JurisdictionNumber { get; set; }
        public string CityName { get; set; }
        public string IssueAgencyType { get; set; }
        public string IssueAgencyCode { get; set; }
        public string IssueAgencyName { get; set; }
        public string DayofWeek { get; set; }
        public string OffenseDate { get; set; }
        public string OffenseTime { get; set; }
        public string OffenseTimeampm { get; set; }
        public string DriverFirstName { get; set; }
        public string DriverMiddleName { get; set; }
        public string DriverLastName { get; set; }
        public string DriverSuffix { get; set; }
        public string StreetAddress { get; set; }
        /// <summary>
        /// AddressdiffthanDriverLicense is a single string flag, and nothing here compares
        /// StreetAddress with any licence data to set it.
        /// </summary>
        public string AddressdiffthanDriverLicense { get; set; }
        public string City { get; set; }
        public string StateofDriversAddress { get; set; }
        public string ZipCode { get; set; }
        public string Telephone { get; set; }
        public string BirthDate { get; set; }
        public string Race { get; set; }
        public string Sex { get; set; }
        public string Height { get; set; }
        public string DriverLicenseNumber { get; set; }
        public string DriverLicenseState { get; set; }
        public string DriverLicenseClass { get; set; }
        /// <summary>
        /// DriverLicenseExpireYear and VehicleTagExpirationYear hold years as text. Comparing them
        /// with a current year needs parsing, and the empty default fails that parse.
        /// </summary>
        public string DriverLicenseExpireYear { get; set; }
        public string CommercialVehicleCode { get; set; }
        public string VehicleYear { get; set; }
        public string VehicleMake { get; set; }
        public string VehicleStyle { get; set; }
        public string VehicleColor { get; set; }
        public string HazardousMaterials { get; set; }
        public string VehicleTagNumber { get; set; }
        public string VehicleTrailerTagNumber { get; set; }
        public string VehicleState { get; set; }
        public string VehicleTagExpirationYear { get; set; }
        public string CompanionCitation { get; set; }
        public string ViolationLocation { get; set; }
        public string DistanceFeet { get; set; }
        public string DistanceMiles { get; set; }
        public string DirectionN { get; set; }
        public string DirectionS { get; set; }
        public string DirectionE { get; set; }
        public string DirectionW { get; set; }
        public string OfNode { get; set; }
        public string ActualSpeed { get; set; }
        public string PostedSpeed { get; set; }
        public string Hwy4Lane { get; set; }
        public string HwyInterstate { get; set; }
        public string ViolationCareless { get; set; }
        public string ViolationDevice { get; set; }
        public string ViolationRow { get; set; }
        public string ViolationLane { get; set; }
        public string ViolationPassing { get; set; }
        public string ViolationChild { get; set; }
        public string ViolationDUI { get; set; }
        public string AlcoholLevel { get; set; }
        public string ViolationSeatbelt { get; set; }
        public string ViolationEquipment { get; set; }
        public string ViolationTagLess { get; set; }
        public string ViolationTagMore { get; set; }
        public string ViolationInsurance { get; set; }
        public string ViolationExpiredDriverLicense { get; set; }
        public string ViolationExpDrLicenseMore { get; set; }
        public string ViolationInvalidDriverLicense { get; set; }
        public string ViolationSuspendedLicense { get; set; }
        public string OtherComments { get; set; }
        public string ViolationCode { get; set; }
        /// <summary>
        /// Filler carries no meaning of its own but still holds whatever string is assigned, so a
        /// caller can place text in it like any other field.
        /// </summary>
        public string Filler { get; set; }
        public string StateStatuteIndicator { get; set; }
        public string Section { get; set; }
        public string SubSection { get; set; }
        public string Crash { get; set; }
        public string PropertyDamage { get; set; }
        public string PropertyDamageAmount { get; set; }
        public string Injury { get; set; }
        public string SeriousInjury { get; set; }
        public string FatalInjury { get; set; }
        public string MethodofArrest { get; set; }
        public string CriminalViolCourtAppRequired { get; set; }
        public string InfractionCourtAppRequired { get; set; }
        public string InfractionCourtNoAppRequired { get; set; }
        public string CourtDate { get; set; }
        public string CourtTime { get; set; }
        public string CourtName { get; set; }
        public string CourtTimeampm { get; set; }
        public string CourtAddress1 { get; set; }
        public string CourtCity { get; set; }
        public string CourtState { get; set; }
        public string CourtZip { get; set; }
        public string ArrestDeliveredTo { get; set; }
        public string ArrestDeliveredDate { get; set; }
        public string TrooperRank { get; set; }
        public string TrooperFirstName { get; set; }
        public string TrooperMiddleName { get; set; }
        public string TrooperLastName { get; set; }
        public string TrooperBadgeNumber { get; set; }
        public string TrooperID { get; set; }
        public string TrooperUnit { get; set; }
        /// <summary>
        /// The second-officer fields, positions 140 to 146 in JALVEVIA6Fields, are not initialized
        /// by the constructor and read as null until assigned.
        /// </summary>
        public string Trooper2Rank { get; set; }
        public string Trooper2FirstName { get; set; }
        public string Trooper2MiddleName { get; set; }
        public string Trooper2LastName { get; set; }
        public string Trooper2BadgeNumber { get; set; }
        public string Trooper2ID { get; set; }
        public string Trooper2Unit { get; set; }
        /// <summary>
        /// The DUI group from BAL08orAbove down to DUIBARoff is stored as loose strings with no
        /// cross-check. A refusal and a recorded result can both be present.
        /// </summary>
        public string BAL08orAbove { get; set; }
        public string DUIRefuse { get; set; }
        public string DUIlicensesurrendered { get; set; }
        public string DUIlicenseRSN { get; set; }
        public string DUIeligible { get; set; }
        public string DUIeligibleRSN { get; set; }
        public string DUIBARoff { get; set; }
        /// <summary>
        /// Status and the flags after it are plain strings. Any allowed set of codes is not known
        /// to this class.
        /// </summary>
        public string Status { get; set; }
        public string AggressiveDriverFlag { get; set; }
        public string Criminalindicator { get; set; }
        public string Fineamount { get; set; }
        public string FormVersion { get; set; }
        public string IssueDate { get; set; }
        public string OfficerDeliveryVerification { get; set; }
        public string DueDate { get; set; }
        public string Motorcycle { get; set; }
        public string Passenger16Vehicle { get; set; }
        public string OfficerReExam { get; set; }
        public string ViolationDUIPassengerUnder18 { get; set; }
        /// <summary>
        /// ECitation, NameChange and CommercialDL are independent flags. CommercialDL is not linked
        /// to CommercialVehicleCode or DriverLicenseClass here.
        /// </summary>
        public string ECitation { get; set; }
        public string NameChange { get; set; }
        public string CommercialDL { get; set; }
        public string GPSLattitude { get; set; }
        public string GPSLongitude { get; set; }
        public string ViolationSignalRedLight { get; set; }
        public string ViolationWorkersPresent { get; set; }
        public string ViolationHandheldDevice { get; set; }
        public string ViolationSchoolZone { get; set; }
        public string AgencyIdentifier { get; set; }
        public string PermanentRegistration { get; set; }
        /// <summary>
        /// SpeedMeasuringDeviceID sits apart from the speed values. Nothing requires it to be
        /// filled when ActualSpeed is.
        /// </summary>
        public string SpeedMeasuringDeviceID { get; set; }
        public string DLSeized { get; set; }
        public string Business { get; set; }
        public string Filler2 { get; set; }
        /// <summary>
        /// AdditionalComments is not set in the constructor, so it reads as null rather than empty
        /// until assigned. Code that concatenates or measures it must handle null, unlike
        /// OtherComments.
        /// </summary>
        public string AdditionalComments { get; set; }
        /// <summary>
        /// The signature images have no position in JALVEVIA6Fields, so a pass over the numbered
        /// fields never covers them.
        /// </summary>
        public byte[] OfficerSignatureFile { get; set; }
        /// <summary>
        /// The auto-property stores the array reference it receives. Later changes to the caller's
        /// array through that reference show up in this record, and the reverse is also true.
        /// </summary>
        public byte[] DefendantSignatureFile { get; set; }
    }
}
