/*
 * Defines the object graph that XmlSerializer reads and writes for one citation: a Citation root
 * element with scalar citation fields, an image, one wrapped driver, an array of offenses and one
 * wrapped vehicle registration. Each class keeps private backing fields behind public read/write
 * properties, and the serializer maps those properties to child elements named after them. Dates
 * are stored as strings and converted to DateTime inside the accessors, so the object holds text
 * while callers and the XML work with DateTime values. A few get-only properties derive flags from
 * stored text. Nothing here links the nested records to their parent or checks any value.
 */
namespace OBNEVEL {
    using System;
    using System.Xml.Serialization;
    
    
    /// <summary>
    /// Both the schema type name and the root element name are set to Citation, so the XML uses
    /// Citation instead of the class name. IsNullable=true on the root means a null object is
    /// written as an element marked xsi:nil rather than as nothing.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute("Citation")]
    [System.Xml.Serialization.XmlRootAttribute("Citation", IsNullable=true)]
    public class FentetorCitation {
        
        /// <summary>
        /// Private backing fields for the properties below. XmlSerializer works only through public
        /// members, so renaming one of these fields changes no XML, but renaming a property renames
        /// its element.
        /// </summary>
        private string citationIDField;
        
        private string reportIDField;
        
        private string agencyCitationNumberField;
        
        private string countyField;
        
        private string agencyNameField;
        
        /// <summary>
        /// Typed as object, so any value compiles when assigned and nothing here restricts its
        /// kind. The same holds for the other object-typed fields in these classes, so code reading
        /// them must check the runtime type before use.
        /// </summary>
        private object agencyTypeField;
        
        private string dayOfWeekField;
        
        /// <summary>
        /// Only the CitationDate setter writes this string. The text format depends on the culture
        /// that was current when the setter ran.
        /// </summary>
        private string citationDateField;
        
        private string citationTimeField;
        
        private string officerNameField;
        
        private string officerIDField;
        
        private string badgeNumberField;
        
        private object officerRankField;
        
        private string troopUnitField;
        
        private string locStreet1Field;
        
        private object locFeetField;
        
        private object locMilesField;
        
        private string courtAppearField;
        
        private object arrestDeliveredField;
        
        private object companionCitationsField;
        
        private object violationSeverityField;
        
        /// <summary>
        /// A value type, so an unset fine reads 0 and is still written to XML. The string fields
        /// differ: a null string is left out of the output.
        /// </summary>
        private decimal fineField;
        
        private object personalChecksField;
        
        private string clerkAddressNameField;
        
        private string clerkAddress1Field;
        
        private string clerkAddress2Field;
        
        /// <summary>
        /// Kept as text here, whereas each offense keeps its own Fee as a decimal; nothing converts
        /// between the two or sums offense fees into this value.
        /// </summary>
        private string feeField;
        
        private object agencyNumberField;
        
        private string deliveredField;
        
        private string civilPenaltyField;
        
        /// <summary>
        /// Holds the single wrapped driver; see CitationCitationDrivers for why there is an extra
        /// nesting level.
        /// </summary>
        private CitationCitationDrivers citationDriversField;
        
        /// <summary>
        /// One element per offense. A null array leaves the CitationOffenses element out entirely,
        /// and an empty array writes an empty wrapper element.
        /// </summary>
        private CitationCitationOffense[] citationOffensesField;
        
        private CitationCitationRegistrations citationRegistrationsField;

        /// <summary>
        /// Raw image bytes with no format check; the serializer writes them as base64 text.
        /// </summary>
        private byte[] citationImage;

        /// <summary>
        /// The getter and setter pass the same array reference with no copy, so later changes a
        /// caller makes to the bytes are seen through this property.
        /// </summary>
        public byte[] CitationImage
        {
            get
            {
                return citationImage;
            }
            set
            {
                citationImage = value;
            }
        }

        /// <summary>
        /// Text key of the citation. The nested driver, offense and registration records each have
        /// their own CitationID property, and no code here copies this value into them.
        /// </summary>
        public string CitationID {
            get {
                return this.citationIDField;
            }
            set {
                this.citationIDField = value;
            }
        }

        public string ReportID {
            get {
                return this.reportIDField;
            }
            set {
                this.reportIDField = value;
            }
        }

        public string AgencyCitationNumber {
            get {
                return this.agencyCitationNumberField;
            }
            set {
                this.agencyCitationNumberField = value;
            }
        }

        public string County {
            get {
                return this.countyField;
            }
            set {
                this.countyField = value;
            }
        }

        public string AgencyName {
            get {
                return this.agencyNameField;
            }
            set {
                this.agencyNameField = value;
            }
        }

        /// <summary>
        /// Untyped, like the other object properties, so the XML form of the value depends on the
        /// runtime type of whatever was assigned.
        /// </summary>
        public object AgencyType {
            get {
                return this.agencyTypeField;
            }
            set {
                this.agencyTypeField = value;
            }
        }

        /// <summary>
        /// Stored independently of CitationDate; nothing derives one from the other or keeps them
        /// consistent.
        /// </summary>
        public string DayOfWeek
        {
            get
            {
                return this.dayOfWeekField;
            }
            set
            {
                this.dayOfWeekField = value;
            }
        }

        /// <summary>
        /// Converted on each read: the stored string is parsed with the current culture's rules.
        /// Null, empty or unparsable text yields DateTime.MinValue instead of an exception, so
        /// MinValue is the only sign that no usable date is stored.
        /// </summary>
        public DateTime CitationDate
        {
            get
            {
                DateTime dt = DateTime.MinValue;
                // The Boolean result of TryParse is discarded, so failure can be detected only by
                // comparing the returned value with MinValue.
                DateTime.TryParse(this.citationDateField, out dt);
                return dt;
            }
            set
            {
                // ToString() uses the current culture's general format, which keeps the time of
                // day. The value round-trips only while the culture stays the same; under a
                // culture with the other day/month order the text may parse with day and month
                // swapped, or fail and give MinValue.
                this.citationDateField = value.ToString();
            }
        }

        /// <summary>
        /// Plain text that is independent of the time of day the CitationDate setter stores;
        /// nothing reconciles the two.
        /// </summary>
        public string CitationTime {
            get {
                return this.citationTimeField;
            }
            set {
                this.citationTimeField = value;
            }
        }

        public string OfficerName
        {
            get
            {
                return this.officerNameField;
            }
            set
            {
                this.officerNameField = value;
            }
        }

        public string OfficerID {
            get {
                return this.officerIDField;
            }
            set {
                this.officerIDField = value;
            }
        }

        public string BadgeNumber {
            get {
                return this.badgeNumberField;
            }
            set {
                this.badgeNumberField = value;
            }
        }

        /// <summary>
        /// Object-typed, so a rank may arrive as text or any other value.
        /// </summary>
        public object OfficerRank {
            get {
                return this.officerRankField;
            }
            set {
                this.officerRankField = value;
            }
        }

        public string TroopUnit {
            get {
                return this.troopUnitField;
            }
            set {
                this.troopUnitField = value;
            }
        }

        public string LocStreet1 {
            get {
                return this.locStreet1Field;
            }
            set {
                this.locStreet1Field = value;
            }
        }

        /// <summary>
        /// Object-typed rather than numeric, so arithmetic on the distance needs an explicit
        /// conversion by the caller. LocMiles below works the same way.
        /// </summary>
        public object LocFeet {
            get {
                return this.locFeetField;
            }
            set {
                this.locFeetField = value;
            }
        }

        public object LocMiles {
            get {
                return this.locMilesField;
            }
            set {
                this.locMilesField = value;
            }
        }

        /// <summary>
        /// Uses the same string-backed conversion as CitationDate: current-culture parsing on read,
        /// MinValue when the text is null or fails to parse, and the time of day kept on write.
        /// </summary>
        public DateTime CourtAppear
        {
            get
            {
                DateTime dt = DateTime.MinValue;
                DateTime.TryParse(this.courtAppearField, out dt);
                return dt;
            }
            set
            {
                // Setting MinValue stores its culture text, which parses back to MinValue under
                // the same culture. An unset appearance therefore reads the same after a round
                // trip.
                this.courtAppearField = value.ToString();
            }
        }

        /// <summary>
        /// Untyped, unlike the Delivered property below, which is a string; the two are separate
        /// values and nothing here relates them.
        /// </summary>
        public object ArrestDelivered {
            get {
                return this.arrestDeliveredField;
            }
            set {
                this.arrestDeliveredField = value;
            }
        }

        public object CompanionCitations {
            get {
                return this.companionCitationsField;
            }
            set {
                this.companionCitationsField = value;
            }
        }

        public object ViolationSeverity {
            get {
                return this.violationSeverityField;
            }
            set {
                this.violationSeverityField = value;
            }
        }

        /// <summary>
        /// Serialized as a decimal number. When the element is absent on read, the field keeps its
        /// default of 0, so a missing fine and a zero fine look the same.
        /// </summary>
        public decimal Fine {
            get {
                return this.fineField;
            }
            set {
                this.fineField = value;
            }
        }

        public object PersonalChecks {
            get {
                return this.personalChecksField;
            }
            set {
                this.personalChecksField = value;
            }
        }

        public string ClerkAddressName {
            get {
                return this.clerkAddressNameField;
            }
            set {
                this.clerkAddressNameField = value;
            }
        }

        public string ClerkAddress1 {
            get {
                return this.clerkAddress1Field;
            }
            set {
                this.clerkAddress1Field = value;
            }
        }

        public string ClerkAddress2 {
            get {
                return this.clerkAddress2Field;
            }
            set {
                this.clerkAddress2Field = value;
            }
        }

        /// <summary>
        /// Text, so values such as an empty string or non-numeric input are accepted unchanged.
        /// </summary>
        public string Fee {
            get {
                return this.feeField;
            }
            set {
                this.feeField = value;
            }
        }

        public object AgencyNumber {
            get {
                return this.agencyNumberField;
            }
            set {
                this.agencyNumberField = value;
            }
        }

        public string Delivered {
            get {
                return this.deliveredField;
            }
            set {
                this.deliveredField = value;
            }
        }

        public string CivilPenalty {
            get {
                return this.civilPenaltyField;
            }
            set {
                this.civilPenaltyField = value;
            }
        }

        /// <summary>
        /// Null leaves the CitationDrivers element out, along with the driver and its photo.
        /// </summary>
        public CitationCitationDrivers CitationDrivers {
            get {
                return this.citationDriversField;
            }
            set {
                this.citationDriversField = value;
            }
        }

        /// <summary>
        /// The XML nests a CitationOffenses element around one CitationOffense element per array
        /// entry. IsNullable=false means null entries are not written as nil elements.
        /// </summary>
        [System.Xml.Serialization.XmlArrayItemAttribute("CitationOffense", IsNullable=false)]
        public CitationCitationOffense[] CitationOffenses {
            get {
                return this.citationOffensesField;
            }
            set {
                this.citationOffensesField = value;
            }
        }

        /// <summary>
        /// Null leaves the CitationRegistrations element and its single registration out of the
        /// XML.
        /// </summary>
        public CitationCitationRegistrations CitationRegistrations {
            get {
                return this.citationRegistrationsField;
            }
            set {
                this.citationRegistrationsField = value;
            }
        }
    }
    
    /// <summary>
    /// AnonymousType=true keeps this class from appearing as a named schema type. The class only
    /// adds a nesting level and holds one driver, so a citation carries at most one driver.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public class CitationCitationDrivers {
        private CitationCitationDriversCitationDriver citationDriverField;

        /// <summary>
        /// Its element is named CitationDriver after this property and sits inside CitationDrivers.
        /// </summary>
        public CitationCitationDriversCitationDriver CitationDriver {
            get {
                return this.citationDriverField;
            }
            set {
                this.citationDriverField = value;
            }
        }
    }
    
    /// <summary>
    /// One driver's details. Every field is text except the photo bytes, the untyped citation
    /// reference and the ethnicity, with DOB converted to a date through its property.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public class CitationCitationDriversCitationDriver {

        /// <summary>
        /// Photo bytes, written as base64. The property shares the array reference with callers, as
        /// CitationImage does.
        /// </summary>
        private byte[] driverPhoto;

        public byte[] DriverPhoto
        {
            get
            {
                return driverPhoto;
            }
            set
            {
                driverPhoto = value;
            }
        }
       
        private string citationDriverIDField;
        
        /// <summary>
        /// Object-typed here, while the offense and registration records type their CitationID as a
        /// string. Comparing the driver's value with the others needs a conversion first.
        /// </summary>
        private object citationIDField;
        
        private string lastNameField;
        
        private string firstNameField;
        
        private string middleNameField;
        
        private string streetAddressField;
        
        private string cityField;
        
        private string stateField;
        
        private string zipCodeField;
        
        private string differentThanDLField;
        
        /// <summary>
        /// Holds the month-first text that the DOB setter produces. It has no time component.
        /// </summary>
        private string dOBField;
        
        private string raceField;
        
        private string genderField;
        
        private string heightField;

        private string weightField;

        private string hairColorField;

        private string eyeColorField;

        private string homePhoneNumberField;

        private string cellPhoneNumberField;

        private string dLNumberField;
        
        private object ethnicityField;
        
        private string dLStateField;
        
        private string classField;
        
        private string cDLLicenseField;
        
        private string yearLicenseExpField;

        public string CitationDriverID
        {
            get
            {
                return this.citationDriverIDField;
            }
            set
            {
                this.citationDriverIDField = value;
            }
        }

        public object CitationID
        {
            get
            {
                return this.citationIDField;
            }
            set
            {
                this.citationIDField = value;
            }
        }

        public string LastName {
            get {
                return this.lastNameField;
            }
            set {
                this.lastNameField = value;
            }
        }

        public string FirstName {
            get {
                return this.firstNameField;
            }
            set {
                this.firstNameField = value;
            }
        }

        public string MiddleName {
            get {
                return this.middleNameField;
            }
            set {
                this.middleNameField = value;
            }
        }


        public string StreetAddress
        {
            get
            {
                return this.streetAddressField;
            }
            set
            {
                this.streetAddressField = value;
            }
        }

        public string City {
            get {
                return this.cityField;
            }
            set {
                this.cityField = value;
            }
        }

        public string State {
            get {
                return this.stateField;
            }
            set {
                this.stateField = value;
            }
        }

        public string ZipCode {
            get {
                return this.zipCodeField;
            }
            set {
                this.zipCodeField = value;
            }
        }

        public string DifferentThanDL
        {
            get
            {
                return this.differentThanDLField;
            }
            set
            {
                this.differentThanDLField = value;
            }
        }

        /// <summary>
        /// Unlike CitationDate, the setter drops the time of day, so the getter returns a date at
        /// midnight. A null field or text in any other layout gives MinValue.
        /// </summary>
        public DateTime DOB
        {
            get
            {
                DateTime dt = DateTime.MinValue;

                // Parsing uses the same month-first layout and culture separator that the setter
                // writes, so the day-first or month-first order of the culture does not matter.
                DateTime.TryParseExact(this.dOBField, "MM/dd/yyyy", null, System.Globalization.DateTimeStyles.None, out dt);
                return dt;

            }
            set 
            {
                // Hours, minutes and seconds of the assigned value are discarded here. The '/' in
                // the pattern is written as the current culture's date separator.
                this.dOBField = value.ToString("MM/dd/yyyy");
            }
        }

        public string Race {
            get {
                return this.raceField;
            }
            set {
                this.raceField = value;
            }
        }

        public string Gender {
            get {
                return this.genderField;
            }
            set {
                this.genderField = value;
            }
        }

        public string Height {
            get {
                return this.heightField;
            }
            set {
                this.heightField = value;
            }
        }

        public string DLNumber {
            get {
                return this.dLNumberField;
            }
            set {
                this.dLNumberField = value;
            }
        }

        /// <summary>
        /// Untyped, unlike the string Race and Gender fields beside it.
        /// </summary>
        public object Ethnicity {
            get {
                return this.ethnicityField;
            }
            set {
                this.ethnicityField = value;
            }
        }

        public string DLState {
            get {
                return this.dLStateField;
            }
            set {
                this.dLStateField = value;
            }
        }

        /// <summary>
        /// The element is named Class after this property; nothing checks the license class text.
        /// </summary>
        public string Class {
            get {
                return this.classField;
            }
            set {
                this.classField = value;
            }
        }

        public string CDLLicense {
            get {
                return this.cDLLicenseField;
            }
            set {
                this.cDLLicenseField = value;
            }
        }

        /// <summary>
        /// A year kept as text, so a range check or arithmetic needs parsing by the caller.
        /// </summary>
        public string YearLicenseExp {
            get {
                return this.yearLicenseExpField;
            }
            set {
                this.yearLicenseExpField = value;
            }
        }

        /// <summary>
        /// Weight, hair and eye colour, and both phone numbers are plain text with no format or
        /// unit check.
        /// </summary>
        public string Weight
        {
            get
            {
                return this.weightField;
            }
            set
            {
                this.weightField = value;
            }
        }

        public string HairColor
        {
            get
            {
                return this.hairColorField;
            }
            set
            {
                this.hairColorField = value;
            }
        }

        public string EyeColor
        {
            get
            {
                return this.eyeColorField;
            }
            set
            {
                this.eyeColorField = value;
            }
        }

        public string HomePhoneNumber
        {
            get
            {
                return this.homePhoneNumberField;
            }
            set
            {
                this.homePhoneNumberField = value;
            }
        }

        public string CellPhoneNumber
        {
            get
            {
                return this.cellPhoneNumberField;
            }
            set
            {
                this.cellPhoneNumberField = value;
            }
        }



    }

    /// <summary>
    /// One entry of the CitationOffenses array. Its CitationID is a string and is filled only by
    /// whoever builds the object.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public class CitationCitationOffense {
        
        private string citationOffenseIDField;
        
        private string citationIDField;
        
        private string statusField;
        
        private string offenseTypeField;
        
        /// <summary>
        /// Recorded and posted speeds are both text, so comparing them numerically needs parsing by
        /// the caller.
        /// </summary>
        private string mPHField;
        
        private string mPHPostedField;
        
        /// <summary>
        /// Kept as text with no numeric form offered.
        /// </summary>
        private string bALField;
        
        private string comments1Field;
        
        private string aggressiveDrivingField;
        
        private string statuteSectionField;
        
        private string statuteDescriptionField;
        
        private string crashField;
        
        private string propDamField;
        
        /// <summary>
        /// The amount is a decimal and PropDam is a separate text flag. A zero amount cannot be
        /// told apart from an unset one, and nothing checks that the flag agrees with the amount.
        /// </summary>
        private decimal propDamAmountField;
        
        private string injuryToAnotherField;
        
        private string seriousInjuryToAnotherField;
        
        private string fatalField;
        
        private string radar_SerialField;
        
        private string redLightStopSignField;
        
        private string duiUnder18Field;
        
        private string reExamField;
        
        private string dLSeizedField;
        
        /// <summary>
        /// Unlike the citation-level Fee string, these are decimals that default to 0 and are
        /// always written to the XML.
        /// </summary>
        private decimal fineField;
        
        private decimal feeField;
        
        /// <summary>
        /// Raw text that ConstructionZone returns unchanged and ConstructionZoneBool reads as a
        /// flag; the same split applies to schoolZoneField.
        /// </summary>
        private string constructionZoneField;
        
        private string schoolZoneField;

        /// <summary>
        /// Text identifier for this offense, not checked for uniqueness within the array.
        /// </summary>
        public string CitationOffenseID
        {
            get
            {
                return this.citationOffenseIDField;
            }
            set
            {
                this.citationOffenseIDField = value;
            }
        }

        public string CitationID
        {
            get
            {
                return this.citationIDField;
            }
            set
            {
                this.citationIDField = value;
            }
        }

        public string Status
        {
            get
            {
                return this.statusField;
            }
            set
            {
                this.statusField = value;
            }
        }

        public string OffenseType
        {
            get
            {
                return this.offenseTypeField;
            }
            set
            {
                this.offenseTypeField = value;
            }
        }

        public string MPH
        {
            get
            {
                return this.mPHField;
            }
            set
            {
                this.mPHField = value;
            }
        }

        public string MPHPosted
        {
            get
            {
                return this.mPHPostedField;
            }
            set
            {
                this.mPHPostedField = value;
            }
        }

        public string BAL
        {
            get
            {
                return this.bALField;
            }
            set
            {
                this.bALField = value;
            }
        }

        public string Comments1
        {
            get
            {
                return this.comments1Field;
            }
            set
            {
                this.comments1Field = value;
            }
        }


        public string AggressiveDriving
        {
            get
            {
                return this.aggressiveDrivingField;
            }
            set
            {
                this.aggressiveDrivingField = value;
            }
        }

        public string StatuteSection
        {
            get
            {
                return this.statuteSectionField;
            }
            set
            {
                this.statuteSectionField = value;
            }
        }

        public string StatuteDescription
        {
            get
            {
                return this.statuteDescriptionField;
            }
            set
            {
                this.statuteDescriptionField = value;
            }
        }

        public string Crash
        {
            get
            {
                return this.crashField;
            }
            set
            {
                this.crashField = value;
            }
        }


        public string PropDam
        {
            get
            {
                return this.propDamField;
            }
            set
            {
                this.propDamField = value;
            }
        }

        public decimal PropDamAmount
        {
            get
            {
                return this.propDamAmountField;
            }
            set
            {
                this.propDamAmountField = value;
            }
        }

        public string InjuryToAnother
        {
            get
            {
                return this.injuryToAnotherField;
            }
            set
            {
                this.injuryToAnotherField = value;
            }
        }

        public string SeriousInjuryToAnother
        {
            get
            {
                return this.seriousInjuryToAnotherField;
            }
            set
            {
                this.seriousInjuryToAnotherField = value;
            }
        }

        public string Fatal
        {
            get
            {
                return this.fatalField;
            }
            set
            {
                this.fatalField = value;
            }
        }

        /// <summary>
        /// The underscore is kept in the element name, which comes from the property name.
        /// </summary>
        public string Radar_Serial
        {
            get
            {
                return this.radar_SerialField;
            }
            set
            {
                this.radar_SerialField = value;
            }
        }

        public string RedLightStopSign
        {
            get
            {
                return this.redLightStopSignField;
            }
            set
            {
                this.redLightStopSignField = value;
            }
        }

        public string DuiUnder18
        {
            get
            {
                return this.duiUnder18Field;
            }
            set
            {
                this.duiUnder18Field = value;
            }
        }


        public string ReExam
        {
            get
            {
                return this.reExamField;
            }
            set
            {
                this.reExamField = value;
            }
        }

        public string DLSeized
        {
            get
            {
                return this.dLSeizedField;
            }
            set
            {
                this.dLSeizedField = value;
            }
        }

        public decimal Fine
        {
            get
            {
                return this.fineField;
            }
            set
            {
                this.fineField = value;
            }
        }

        /// <summary>
        /// Decimal, while the citation's Fee property is text; no code here adds offense fees to
        /// it.
        /// </summary>
        public decimal Fee
        {
            get
            {
                return this.feeField;
            }
            set
            {
                this.feeField = value;
            }
        }

        /// <summary>
        /// Returns the stored text as given; SchoolZoneBool below offers the same value as a flag.
        /// </summary>
        public string SchoolZone
        {
            get
            {
                return this.schoolZoneField;
            }
            set
            {
                this.schoolZoneField = value;
            }
        }

        /// <summary>
        /// Get-only, so XmlSerializer skips it and the XML carries only the SchoolZone text.
        /// Boolean.TryParse accepts True or False in any letter case, ignoring surrounding
        /// whitespace; text such as Y, 1 or null gives false.
        /// </summary>
        public bool SchoolZoneBool
        {
            get
            {
                Boolean b;
                // The parse result is ignored. A failed parse leaves b false, so unparsable text
                // and an explicit False both give false.
                Boolean.TryParse(this.schoolZoneField, out b);
                return b;
            }
        }

        public string ConstructionZone
        {
            get
            {
                return this.constructionZoneField;
            }
            set
            {
                this.constructionZoneField = value;
            }
        }

        /// <summary>
        /// Follows the same rules as SchoolZoneBool. For example, "true" or " TRUE " gives true,
        /// while "yes" gives false, and the property is not serialized.
        /// </summary>
        public bool ConstructionZoneBool
        {
            get
            {
                Boolean b;
                Boolean.TryParse(this.constructionZoneField, out b);
                return b;
            }
        }
    }
    
    /// <summary>
    /// Anonymous wrapper that adds one nesting level and holds a single registration, so a citation
    /// carries at most one vehicle.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public class CitationCitationRegistrations {
        private CitationCitationRegistrationsCitationRegistration citationRegistrationField;
        
        public CitationCitationRegistrationsCitationRegistration CitationRegistration {
            get {
                return this.citationRegistrationField;
            }
            set {
                this.citationRegistrationField = value;
            }
        }
    }
    
    /// <summary>
    /// One vehicle registration. Every value is text, including the years and the checkbox flags,
    /// so no range, format or boolean conversion happens on read or write.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public class CitationCitationRegistrationsCitationRegistration {
        
        private string citationRegistrationIDField;
        
        private string citationIDField;
        
        private string commMtrVehField;
        
        private string hazMatField;
        
        private string yearVehField;
        
        private string makeVehField;
        
        private string styleVehField;
        
        private string colorVehField;
        
        private string licenseNumberField;
        
        private string licenseStateField;
        
        private string yearTagExpField;
        
        /// <summary>
        /// Checkbox state kept as raw text; unlike the zone flags on offenses, no boolean view is
        /// offered for this or the motorcycle checkbox.
        /// </summary>
        private string pass16CheckboxField;
        
        private string mcycleCheckboxField;
        
        private string vinField;

        public string CitationRegistrationID
        {
            get
            {
                return this.citationRegistrationIDField;
            }
            set
            {
                this.citationRegistrationIDField = value;
            }
        }

        /// <summary>
        /// A string reference to the parent citation, set only by whoever builds the object.
        /// </summary>
        public string CitationID
        {
            get
            {
                return this.citationIDField;
            }
            set
            {
                this.citationIDField = value;
            }
        }

        public string CommMtrVeh
        {
            get
            {
                return this.commMtrVehField;
            }
            set
            {
                this.commMtrVehField = value;
            }
        }

        public string HazMat
        {
            get
            {
                return this.hazMatField;
            }
            set
            {
                this.hazMatField = value;
            }
        }

        /// <summary>
        /// Year text with no numeric check; YearTagExp below works the same way.
        /// </summary>
        public string YearVeh
        {
            get
            {
                return this.yearVehField;
            }
            set
            {
                this.yearVehField = value;
            }
        }

        public string MakeVeh
        {
            get
            {
                return this.makeVehField;
            }
            set
            {
                this.makeVehField = value;
            }
        }

        public string StyleVeh
        {
            get
            {
                return this.styleVehField;
            }
            set
            {
                this.styleVehField = value;
            }
        }

        public string ColorVeh
        {
            get
            {
                return this.colorVehField;
            }
            set
            {
                this.colorVehField = value;
            }
        }

        public string LicenseNumber
        {
            get
            {
                return this.licenseNumberField;
            }
            set
            {
                this.licenseNumberField = value;
            }
        }

        public string LicenseState
        {
            get
            {
                return this.licenseStateField;
            }
            set
            {
                this.licenseStateField = value;
            }
        }

        public string YearTagExp
        {
            get
            {
                return this.yearTagExpField;
            }
            set
            {
                this.yearTagExpField = value;
            }
        }

        public string Pass16Checkbox
        {
            get
            {
                return this.pass16CheckboxField;
            }
            set
            {
                this.pass16CheckboxField = value;
            }
        }

        public string McycleCheckbox
        {
            get
            {
                return this.mcycleCheckboxField;
            }
            set
            {
                this.mcycleCheckboxField = value;
            }
        }

        /// <summary>
        /// The element is named VIN after this property, not after the lower-case field; the value
        /// is not checked for length or characters.
        /// </summary>
        public string VIN
        {
            get
            {
                return this.vinField;
            }
            set
            {
                this.vinField = value;
            }
        }
    }
}
