/*
 * Holds one traffic citation record as a flat set of string properties covering the charge,
 * citation indicators, issuing officer, agency, location, subject person, driver's license,
 * vehicle, trailer and vehicle search. The constructor sets every property to an empty string, so
 * a new instance returns no null until a caller assigns one. No property parses, validates or
 * converts its value. Dates, speeds, years and yes/no indicators are all kept as text, and any
 * reading of them as numbers, dates or booleans happens in the code that uses them.
 */
using System;

namespace GADAO
{
    /// <summary>
    /// Internal, so only code in the same assembly can create or read it. Its property names match
    /// elements of the serializable citation classes, but every value here is a string where those
    /// classes use bool, DateTime or nested objects.
    /// </summary>
    internal class GAEntity
    { 
        /// <summary>
        /// Sets all 87 properties to string.Empty, in the order they are declared below. A property
        /// added later without a matching line here starts as null, and calling a string method on
        /// it would throw a NullReferenceException.
        /// </summary>
        public GAEntity() 
        {
            this.ActivityDate = string.Empty;;
            IdentificationID = string.Empty;;
            StatusDate = string.Empty;;
            CitationNumber = string.Empty;;
            ChargeDescription = string.Empty;;
            ChargeSeverity = string.Empty;;
            ChargeStatute = string.Empty;;
            ChargeText = string.Empty;;
            SubjectWarningIndicator = string.Empty;;
            StateLawIndicator = string.Empty;;
            LocalOrdinanceIndicator = string.Empty;;
            TwoLaneRoadIndicator = string.Empty;;
            SchoolZoneIndicator = string.Empty;;
            ConstructionZoneIndicator = string.Empty;;
            SixteenPlusPassengersIndicator = string.Empty;;
            AccidentIndicator = string.Empty;;
            InjuriesIndicator = string.Empty;;
            FatalitiesIndicator = string.Empty;;
            CMVViolationIndicator = string.Empty;;
            DriverAccuracyCheckIndicator = string.Empty;;
            HazMatViolationIndicator = string.Empty;;
            DriversLicenseDisplayedInLieuOfBailIndicator = string.Empty;;
            EnforcementOfficialBadgeIdentification = string.Empty;;
            EnforcementOfficialUnitName = string.Empty;;
            EnforcementOfficialSection = string.Empty;;
            RoadDescription = string.Empty;;
            RoadCategory = string.Empty;;
            TrafficDescription = string.Empty;;
            WeatherDescription = string.Empty;;
            ActualSpeed = string.Empty;;
            PostedSpeed = string.Empty;;
            LawEnforcementAgencyCode = string.Empty;;
            LawEnforcementAgencyName = string.Empty;;
            LawEnforcementAgencyID = string.Empty;;
            LocationStreet = string.Empty;;
            LocationCountyName = string.Empty;;
            this.LocationCrossStreet = string.Empty;;
            Address1 = string.Empty;;
            City = string.Empty;;
            State = string.Empty;;
            Zip = string.Empty;;
            OfficerName = string.Empty;;
            LaserDetectionIndicator = string.Empty;;
            RadarDetectionIndicator = string.Empty;;
            VASCARDetectionIndicator = string.Empty;;
            PatrolVehicleDetectionIndicator = string.Empty;;
            SpeedingByOtherDetectionIndicator = string.Empty;;
            BirthDate = string.Empty;;
            EyeColor = string.Empty;;
            HairColor = string.Empty;;
            Height = string.Empty;;
            FirstName = string.Empty;;
            MiddleName = string.Empty;;
            LastName = string.Empty;;
            Race = string.Empty;;
            Gender = string.Empty;;
            Weight = string.Empty;;
            IntoxicationAlcoholInvolvedIndicator = string.Empty;;
            IntoxicationBloodTestIndicator = string.Empty;;
            IntoxicationBreathTestIndicator = string.Empty;;
            IntoxicationUrineTestIndicator = string.Empty;;
            IntoxicationOtherTestIndicator = string.Empty;;
            DLNumber = string.Empty;;
            DLExpirationDate = string.Empty;;
            DLState = string.Empty;;
            DLCommercial = string.Empty;;
            DLClass = string.Empty;;
            VehicleColor = string.Empty;;
            VehicleModel = string.Empty;;
            VehicleYear = string.Empty;;
            VehicleStyle = string.Empty;;
            TrailerTag = string.Empty;;
            TrailerTagExpirationYear = string.Empty;;
            TrailerTagState = string.Empty;;
            VehicleTag = string.Empty;;
            VehicleTagExpirationYear = string.Empty;;
            VehicleTagState = string.Empty;;
            VehicleSearchIndicator = string.Empty;;
            ConsentIndicator = string.Empty;;
            IncidentToArrestIndicator = string.Empty;;
            PCIndicator = string.Empty;;
            InventoryIndicator = string.Empty;;
            ContrabandFoundIndicator = string.Empty;;
            ContrabandDrugsFoundIndicator = string.Empty;;
            ContrabandWeaponsFoundIndicator = string.Empty;;
            ContrabandCurrencyFoundIndicator = string.Empty;;
            ContrabandOtherFoundIndicator = string.Empty;;
        }
        /// <summary>
        /// ActivityDate and StatusDate are plain text with no format check, so any string is
        /// accepted, including the empty default.
        /// </summary>
        public String ActivityDate { get; set; } 
        public String IdentificationID { get; set; } 
        public String StatusDate { get; set; } 
        public String CitationNumber { get; set; }
        public String ChargeDescription { get; set; }
        public String ChargeSeverity { get; set; }
        public String ChargeStatute { get; set; }
        public String ChargeText { get; set; }
        /// <summary>
        /// The Indicator properties hold flags as text rather than bool. The empty default is
        /// distinct from any true or false text a caller might store, so code that reads them must
        /// decide how to treat empty.
        /// </summary>
        public String SubjectWarningIndicator { get; set; }
        public String StateLawIndicator { get; set; }
        public String LocalOrdinanceIndicator { get; set; }
        public String TwoLaneRoadIndicator { get; set; }
        public String SchoolZoneIndicator { get; set; }
        public String ConstructionZoneIndicator { get; set; }
        public String SixteenPlusPassengersIndicator { get; set; }
        public String AccidentIndicator { get; set; }
        public String InjuriesIndicator { get; set; }
        public String FatalitiesIndicator { get; set; }
        public String CMVViolationIndicator { get; set; }
        public String DriverAccuracyCheckIndicator { get; set; }
        public String HazMatViolationIndicator { get; set; }
        public String DriversLicenseDisplayedInLieuOfBailIndicator { get; set; }
        /// <summary>
        /// The issuing officer's badge, unit and section are three separate strings, and nothing
        /// ties them to OfficerName or to one another.
        /// </summary>
        public String EnforcementOfficialBadgeIdentification { get; set; }
        public String EnforcementOfficialUnitName { get; set; }
        public String EnforcementOfficialSection { get; set; }
        public String RoadDescription { get; set; }
        public String RoadCategory { get; set; }
        public String TrafficDescription { get; set; }
        public String WeatherDescription { get; set; }
        /// <summary>
        /// Speeds are strings, so comparing them as text puts them in the wrong order. Ordinally,
        /// "9" sorts after "65" because '9' follows '6'. Parse both values to numbers before
        /// comparing a speed with the limit.
        /// </summary>
        public String ActualSpeed { get; set; }
        public String PostedSpeed { get; set; }
        public String LawEnforcementAgencyCode { get; set; }
        public String LawEnforcementAgencyName { get; set; }
        /// <summary>
        /// Agency code, name and ID are stored independently, and nothing checks that they describe
        /// the same agency.
        /// </summary>
        public String LawEnforcementAgencyID { get; set; }
        /// <summary>
        /// The Location fields describe where the event happened. Address1 through Zip form a
        /// separate set, and neither set fills in the other.
        /// </summary>
        public String LocationStreet { get; set; }
        public String LocationCountyName { get; set; }
        public String LocationCrossStreet { get; set; }
        public String Address1 { get; set; }
        public String City { get; set; }
        public String State { get; set; }
        public String Zip { get; set; }
        public String OfficerName { get; set; }
        /// <summary>
        /// The detection method indicators are independent strings. More than one can be non-empty,
        /// because nothing here makes them exclusive.
        /// </summary>
        public String LaserDetectionIndicator { get; set; }
        public String RadarDetectionIndicator { get; set; }
        public String VASCARDetectionIndicator { get; set; }
        public String PatrolVehicleDetectionIndicator { get; set; }
        public String SpeedingByOtherDetectionIndicator { get; set; }
        /// <summary>
        /// BirthDate, Height and Weight are free text with no unit or format, so "5'10" and "70"
        /// are equally valid values.
        /// </summary>
        public String BirthDate { get; set; }
        public String EyeColor { get; set; }
        public String HairColor { get; set; }
        public String Height { get; set; }
        public String FirstName { get; set; }
        public String MiddleName { get; set; }
        public String LastName { get; set; }
        public String Race { get; set; }
        public String Gender { get; set; }
        public String Weight { get; set; }
        /// <summary>
        /// The intoxication flags are separate strings. An alcohol flag does not require any of the
        /// test flags to be set, and none of the test flags requires the alcohol flag.
        /// </summary>
        public String IntoxicationAlcoholInvolvedIndicator { get; set; }
        public String IntoxicationBloodTestIndicator { get; set; }
        public String IntoxicationBreathTestIndicator { get; set; }
        public String IntoxicationUrineTestIndicator { get; set; }
        public String IntoxicationOtherTestIndicator { get; set; }
        /// <summary>
        /// Driver's license fields. DLExpirationDate is text like the other dates, and DLCommercial
        /// is a text flag rather than a bool.
        /// </summary>
        public String DLNumber { get; set; }
        public String DLExpirationDate { get; set; }
        public String DLState { get; set; }
        public String DLCommercial { get; set; }
        public String DLClass { get; set; }
        public String VehicleColor { get; set; }
        public String VehicleModel { get; set; }
        public String VehicleYear { get; set; }
        public String VehicleStyle { get; set; }
        /// <summary>
        /// The trailer tag and the vehicle tag each carry their own number, expiration year and
        /// state, and no value is copied or checked between them.
        /// </summary>
        public String TrailerTag { get; set; }
        public String TrailerTagExpirationYear { get; set; }
        public String TrailerTagState { get; set; }
        public String VehicleTag { get; set; }
        public String VehicleTagExpirationYear { get; set; }
        public String VehicleTagState { get; set; }
        /// <summary>
        /// The search indicators and the contraband indicators are not linked. A contraband flag
        /// can be set while VehicleSearchIndicator stays empty.
        /// </summary>
        public String VehicleSearchIndicator { get; set; }
        public String ConsentIndicator { get; set; }
        public String IncidentToArrestIndicator { get; set; }
        public String PCIndicator { get; set; }
        public String InventoryIndicator { get; set; }
        public String ContrabandFoundIndicator { get; set; }
        public String ContrabandDrugsFoundIndicator { get; set; }
        public String ContrabandWeaponsFoundIndicator { get; set; }
        public String ContrabandCurrencyFoundIndicator { get; set; }
        public String ContrabandOtherFoundIndicator { get; set; }
    }
}
