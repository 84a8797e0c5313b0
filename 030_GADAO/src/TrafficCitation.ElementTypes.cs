/*
 * Maps the parts of a traffic citation exchange document that GADAL reads onto plain classes for
 * XmlSerializer: citation location, court appearance, driving incident speeds, officer and agency,
 * the subject person with driver license, and the vehicle. These element classes nest into shared
 * NIEM types (LocationAddressType, PersonNameType, DateType, MeasureType, IdentificationType),
 * which hold their values as text. Every member names its element's namespace explicitly, so an
 * element binds only if it is in that namespace, not the one of its enclosing type. Elements no
 * class declares are skipped, and declared reference members that the document lacks stay null.
 */
namespace GADAO {
    using System.Xml.Serialization;

    // The TrafficCitation classes that Serializable.cs refers to but does not hold, with the members
    // GADAL reads of them. Namespaces: nc = niem-core 2.0, j = jxdm 4.1, s = structures 2.0,
    // ext = the TrafficCitationExtensions 2.0 namespace of the root's extension elements.

    [XmlType(AnonymousType = true, Namespace = "http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
    public class CitationLocation {
        /// <summary>
        /// The class sits in the extension namespace, but its address child is a niem-core element,
        /// so that element must carry the nc namespace to bind.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public LocationAddressType LocationAddress { get; set; }
    }

    /// <summary>
    /// Same address shape as CitationLocation, but in the niem-core namespace and with an id
    /// attribute.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class Location {
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public LocationAddressType LocationAddress { get; set; }

        /// <summary>
        /// Qualified form puts id in the structures namespace, so only s:id binds; a plain
        /// unprefixed id attribute leaves this null.
        /// </summary>
        [XmlAttribute(Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://niem.gov/niem/structures/2.0")]
        public string id { get; set; }
    }

    [XmlType(Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class LocationAddressType {
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public StructuredAddressType StructuredAddress { get; set; }
    }

    [XmlType(Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class StructuredAddressType {
        /// <summary>
        /// LocationStreet is wrapped in StreetType, so the full street text is at
        /// LocationStreet.StreetFullText, not in a string of its own.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public StreetType LocationStreet { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string LocationCityName { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string LocationCountyName { get; set; }
        /// <summary>
        /// Kept as text, so the state code is not checked against any list here.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string LocationStateUSPostalServiceCode { get; set; }
        /// <summary>
        /// A string, so the leading zeros of a postal code such as 02134 are kept.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string LocationPostalCode { get; set; }
    }

    [XmlType(Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class StreetType {
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string StreetFullText { get; set; }
    }

    [XmlType(AnonymousType = true, Namespace = "http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
    public class CourtAppearance {
        /// <summary>
        /// A jxdm element holding a niem-core DateType, so the date is read from
        /// CourtAppearanceDate.Date, .DateTime or .Year.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/domains/jxdm/4.1")]
        public DateType CourtAppearanceDate { get; set; }
        /// <summary>
        /// A bool, so an absent element reads as false, the same as an explicit false;
        /// XmlSerializer accepts true, false, 1 or 0 and throws on any other text.
        /// </summary>
        [XmlElement(Namespace = "http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
        public bool CourtAppearanceMandatoryIndicator { get; set; }
    }

    /// <summary>A NIEM date: one of Date, DateTime or Year, kept as the text of the document.</summary>
    [XmlType(Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class DateType {
        /// <summary>
        /// Nothing here parses these strings; each may be null, and a reader has to check which of
        /// the three the sender filled.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string Date { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string DateTime { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string Year { get; set; }
    }

    [XmlType(Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class MeasureType {
        /// <summary>
        /// The measure stays text, with no unit member, so a speed such as 65 reaches callers as
        /// the string "65".
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string MeasurePointValue { get; set; }
    }

    [XmlType(AnonymousType = true, Namespace = "http://niem.gov/niem/domains/jxdm/4.1")]
    public class DrivingIncident {
        /// <summary>
        /// The legal and recorded speeds share MeasureType, so comparing them means parsing both
        /// MeasurePointValue strings.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/domains/jxdm/4.1")]
        public MeasureType DrivingIncidentLegalSpeedRate { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/domains/jxdm/4.1")]
        public MeasureType DrivingIncidentRecordedSpeedRate { get; set; }
    }

    [XmlType(AnonymousType = true, Namespace = "http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
    public class CitationLawEnforcementAgency {
        /// <summary>
        /// The agency is known here only by its s:id; the class maps no other content.
        /// </summary>
        [XmlAttribute(Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://niem.gov/niem/structures/2.0")]
        public string id { get; set; }
    }

    [XmlType(Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class PersonNameType {
        /// <summary>
        /// Each name part is optional text; a missing middle name stays null rather than empty.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string PersonGivenName { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string PersonMiddleName { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string PersonSurName { get; set; }
    }

    [XmlType(AnonymousType = true, Namespace = "http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
    public class OfficerPerson {
        /// <summary>
        /// Reuses the niem-core PersonNameType that SubjectPerson also uses.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public PersonNameType PersonName { get; set; }
        [XmlAttribute(Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://niem.gov/niem/structures/2.0")]
        public string id { get; set; }
    }

    [XmlType(AnonymousType = true, Namespace = "http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
    public class SubjectPerson {
        /// <summary>
        /// The driver license sits under a jxdm PersonAugmentation, so it is reached as
        /// PersonAugmentation.DriverLicense, which is null when the augmentation is absent.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/domains/jxdm/4.1")]
        public PersonAugmentationType PersonAugmentation { get; set; }
        /// <summary>
        /// A DateType like the court date, so the birth date is text in one of its three members.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public DateType PersonBirthDate { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string PersonEyeColorCode { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string PersonHairColorCode { get; set; }
        /// <summary>
        /// Height and weight are MeasureType text, with no unit mapped.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public MeasureType PersonHeightMeasure { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public PersonNameType PersonName { get; set; }
        /// <summary>
        /// Race and sex stay the sender's code text, untranslated.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string PersonRaceCode { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string PersonSexCode { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public MeasureType PersonWeightMeasure { get; set; }
        [XmlAttribute(Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://niem.gov/niem/structures/2.0")]
        public string id { get; set; }
    }

    [XmlType(Namespace = "http://niem.gov/niem/domains/jxdm/4.1")]
    public class PersonAugmentationType {
        [XmlElement(Namespace = "http://niem.gov/niem/domains/jxdm/4.1")]
        public DriverLicenseType DriverLicense { get; set; }
    }

    [XmlType(Namespace = "http://niem.gov/niem/domains/jxdm/4.1")]
    public class DriverLicenseType {
        /// <summary>
        /// The license number is IdentificationType.IdentificationID, with its expiry and
        /// issuing-state code beside it; the element is niem-core inside a jxdm type.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public IdentificationType DriverLicenseIdentification { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/domains/jxdm/4.1")]
        public string DriverLicenseNonCommercialClassText { get; set; }
    }

    [XmlType(Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class IdentificationType {
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string IdentificationID { get; set; }
        /// <summary>
        /// The expiry is another DateType, so it is text and is not parsed.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public DateType IdentificationExpirationDate { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string IdentificationJurisdictionUSPostalServiceCode { get; set; }
    }

    [XmlType(AnonymousType = true, Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class Vehicle {
        /// <summary>
        /// The model year is text despite its Date name, so a year such as 2015 is not converted.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string ItemModelYearDate { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string VehicleColorPrimaryCode { get; set; }
        /// <summary>
        /// Shares IdentificationType with the driver license; for a vehicle, the identifier is in
        /// VehicleIdentification.IdentificationID.
        /// </summary>
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public IdentificationType VehicleIdentification { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string VehicleMakeCode { get; set; }
        [XmlElement(Namespace = "http://niem.gov/niem/niem-core/2.0")]
        public string VehicleStyleCode { get; set; }
        /// <summary>
        /// Like the other s:id attributes, this is null unless the vehicle element carries an id in
        /// the structures namespace.
        /// </summary>
        [XmlAttribute(Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://niem.gov/niem/structures/2.0")]
        public string id { get; set; }
    }

    // Elements of the exchange that GADAL does not read: kept so the document's root deserializes
    // with them present (their content is not mapped).
    [XmlType(AnonymousType = true, Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class ContactInformation { }

    [XmlType(AnonymousType = true, Namespace = "http://niem.gov/niem/domains/jxdm/4.1")]
    public class Image { }

    [XmlType(AnonymousType = true, Namespace = "http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
    public class RadarDevice { }

    [XmlType(AnonymousType = true, Namespace = "http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
    public class SpeedDetectionIndicators { }

    [XmlType(AnonymousType = true, Namespace = "http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
    public class VehicleSearchActivity { }

    [XmlType(AnonymousType = true, Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class ActivityLocationAssociation { }

    [XmlType(AnonymousType = true, Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class LocationOrganizationAssociation { }

    [XmlType(AnonymousType = true, Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class OrganizationContactInformationAssociation { }

    [XmlType(AnonymousType = true, Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class PersonConveyanceAssociation { }

    [XmlType(AnonymousType = true, Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class PersonOrganizationAssociation { }

    [XmlType(AnonymousType = true, Namespace = "http://niem.gov/niem/niem-core/2.0")]
    public class ResidenceAssociation { }

    [XmlType(AnonymousType = true, Namespace = "http://niem.gov/niem/domains/jxdm/4.1")]
    public class VehicleSearchActivityVehicleAssociation { }
}
