/*
 * Describes a traffic citation exchange document as classes that
 * System.Xml.Serialization.XmlSerializer turns into XML and back, with TrafficCitation as the root
 * element. Each class only stores values: a private backing field sits behind a plain get/set
 * property, and there is no logic or validation. The attributes choose the XML namespace of each
 * element, which is how the document mixes elements from NIEM core, the Justice domain and an
 * extensions namespace. Types named by joining a parent and a child name, such as
 * ChargeChargeStatute, are anonymous types that appear only nested inside their parent. Some
 * elements point to others through the structures id and ref attributes instead of being nested.
 */
namespace GADAO {
    using System.Xml.Serialization;

    /// <summary>
    /// AnonymousType=true marks this as an inline schema type, so no named type is written for it.
    /// The XmlRoot attribute puts the root element in the exchange namespace and does not write a
    /// null root as nil.
    /// </summary>
    [System.Xml.Serialization.XmlType(AnonymousType=true, Namespace="http://www.mydalnolia.com/niem/exchanges/TrafficCitation/2.0")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://www.mydalnolia.com/niem/exchanges/TrafficCitation/2.0", IsNullable=false)]
    public class TrafficCitation {
        /// <summary>
        /// Every backing field starts as null. The serializer omits a null reference-typed element,
        /// so parts of the citation that are never assigned simply do not appear in the output.
        /// </summary>
        private Citation citationField;

        private CitationLocation citationLocationField;

        private ContactInformation contactInformationField;

        private CourtAppearance courtAppearanceField;

        private Image imageField;

        /// <summary>
        /// An array, unlike the other members, so the document can hold several locations.
        /// </summary>
        private Location[] locationField;

        private OfficerPerson officerPersonField;

        private RadarDevice radarDeviceField;

        private SpeedDetectionIndicators speedDetectionIndicatorsField;

        private SubjectPerson subjectPersonField;

        private Vehicle vehicleField;

        private VehicleSearchActivity vehicleSearchActivityField;

        private ActivityLocationAssociation activityLocationAssociationField;

        private LocationOrganizationAssociation locationOrganizationAssociationField;

        private OrganizationContactInformationAssociation organizationContactInformationAssociationField;

        private PersonConveyanceAssociation personConveyanceAssociationField;

        private PersonOrganizationAssociation personOrganizationAssociationField;

        private ResidenceAssociation residenceAssociationField;

        private VehicleSearchActivityVehicleAssociation vehicleSearchActivityVehicleAssociationField;

        /// <summary>
        /// The element namespace given here overrides the exchange namespace of the root type, so
        /// Citation is written in the extensions namespace.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
        public Citation Citation {
            get {
                return this.citationField;
            }
            set {
                this.citationField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
        public CitationLocation CitationLocation {
            get {
                return this.citationLocationField;
            }
            set {
                this.citationLocationField = value;
            }
        }

        /// <summary>
        /// ContactInformation, Location, Vehicle and most of the association elements are placed in
        /// the niem-core namespace. Image and ActivityLocationAssociation go in the jxdm namespace,
        /// and the remaining members go in the extensions namespace.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public ContactInformation ContactInformation {
            get {
                return this.contactInformationField;
            }
            set {
                this.contactInformationField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
        public CourtAppearance CourtAppearance {
            get {
                return this.courtAppearanceField;
            }
            set {
                this.courtAppearanceField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.1")]
        public Image Image {
            get {
                return this.imageField;
            }
            set {
                this.imageField = value;
            }
        }

        /// <summary>
        /// Naming the element "Location" makes the serializer write one Location element per array
        /// item with no wrapper element. For example, a two-item array gives two sibling Location
        /// elements, and a null or empty array writes none.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Location", Namespace="http://niem.gov/niem/niem-core/2.0")]
        public Location[] Location {
            get {
                return this.locationField;
            }
            set {
                this.locationField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
        public OfficerPerson OfficerPerson {
            get {
                return this.officerPersonField;
            }
            set {
                this.officerPersonField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
        public RadarDevice RadarDevice {
            get {
                return this.radarDeviceField;
            }
            set {
                this.radarDeviceField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
        public SpeedDetectionIndicators SpeedDetectionIndicators {
            get {
                return this.speedDetectionIndicatorsField;
            }
            set {
                this.speedDetectionIndicatorsField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
        public SubjectPerson SubjectPerson {
            get {
                return this.subjectPersonField;
            }
            set {
                this.subjectPersonField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public Vehicle Vehicle {
            get {
                return this.vehicleField;
            }
            set {
                this.vehicleField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
        public VehicleSearchActivity VehicleSearchActivity {
            get {
                return this.vehicleSearchActivityField;
            }
            set {
                this.vehicleSearchActivityField = value;
            }
        }

        /// <summary>
        /// The association elements link objects that are written elsewhere in the document. The
        /// link is made through their own content rather than by nesting one object inside another.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.1")]
        public ActivityLocationAssociation ActivityLocationAssociation {
            get {
                return this.activityLocationAssociationField;
            }
            set {
                this.activityLocationAssociationField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public LocationOrganizationAssociation LocationOrganizationAssociation {
            get {
                return this.locationOrganizationAssociationField;
            }
            set {
                this.locationOrganizationAssociationField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public OrganizationContactInformationAssociation OrganizationContactInformationAssociation {
            get {
                return this.organizationContactInformationAssociationField;
            }
            set {
                this.organizationContactInformationAssociationField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public PersonConveyanceAssociation PersonConveyanceAssociation {
            get {
                return this.personConveyanceAssociationField;
            }
            set {
                this.personConveyanceAssociationField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public PersonOrganizationAssociation PersonOrganizationAssociation {
            get {
                return this.personOrganizationAssociationField;
            }
            set {
                this.personOrganizationAssociationField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public ResidenceAssociation ResidenceAssociation {
            get {
                return this.residenceAssociationField;
            }
            set {
                this.residenceAssociationField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
        public VehicleSearchActivityVehicleAssociation VehicleSearchActivityVehicleAssociation {
            get {
                return this.vehicleSearchActivityVehicleAssociationField;
            }
            set {
                this.vehicleSearchActivityVehicleAssociationField = value;
            }
        }
    }

    /// <summary>
    /// The citation itself, written in the extensions namespace. Members without an
    /// XmlElementAttribute inherit that namespace from this type.
    /// </summary>
    [System.Xml.Serialization.XmlType(AnonymousType=true, Namespace="http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0", IsNullable=false)]
    public class Citation {
        /// <summary>
        /// ActivityDate is a wrapper object rather than a DateTime, so a null field leaves out the
        /// whole ActivityDate element. The DateTime inside it, by contrast, is always written.
        /// </summary>
        private ActivityDate activityDateField;

        private string activityReasonTextField;

        private ActivityStatus activityStatusField;

        private ArrestAgencyRecordIdentification arrestAgencyRecordIdentificationField;

        private Charge chargeField;

        private CitationCitationIndicators citationIndicatorsField;

        private CitationIssuingOfficial citationIssuingOfficialField;

        private DrivingIncident drivingIncidentField;

        private CitationLawEnforcementAgency lawEnforcementAgencyField;

        /// <summary>
        /// Holds the value written as the qualified id attribute. Other elements can refer to this
        /// citation by putting the same value in their ref attribute.
        /// </summary>
        private string idField;

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public ActivityDate ActivityDate {
            get {
                return this.activityDateField;
            }
            set {
                this.activityDateField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public string ActivityReasonText {
            get {
                return this.activityReasonTextField;
            }
            set {
                this.activityReasonTextField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public ActivityStatus ActivityStatus {
            get {
                return this.activityStatusField;
            }
            set {
                this.activityStatusField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.1")]
        public ArrestAgencyRecordIdentification ArrestAgencyRecordIdentification {
            get {
                return this.arrestAgencyRecordIdentificationField;
            }
            set {
                this.arrestAgencyRecordIdentificationField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.1")]
        public Charge Charge {
            get {
                return this.chargeField;
            }
            set {
                this.chargeField = value;
            }
        }

        /// <summary>
        /// Has no XmlElementAttribute, so the CitationIndicators element is written in Citation's
        /// extensions namespace.
        /// </summary>
        public CitationCitationIndicators CitationIndicators {
            get {
                return this.citationIndicatorsField;
            }
            set {
                this.citationIndicatorsField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.1")]
        public CitationIssuingOfficial CitationIssuingOfficial {
            get {
                return this.citationIssuingOfficialField;
            }
            set {
                this.citationIssuingOfficialField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.1")]
        public DrivingIncident DrivingIncident {
            get {
                return this.drivingIncidentField;
            }
            set {
                this.drivingIncidentField = value;
            }
        }

        /// <summary>
        /// Also has no XmlElementAttribute, so LawEnforcementAgency is written in the extensions
        /// namespace under that exact name.
        /// </summary>
        public CitationLawEnforcementAgency LawEnforcementAgency {
            get {
                return this.lawEnforcementAgencyField;
            }
            set {
                this.lawEnforcementAgencyField = value;
            }
        }

        /// <summary>
        /// Form Qualified makes the serializer prefix the id attribute with the structures
        /// namespace. Without this, the attribute would be written with no namespace. A null id
        /// leaves the attribute out.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0")]
        public string id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }
    }

    /// <summary>
    /// Wraps one DateTime so the date appears as a nested DateTime element in the niem-core
    /// namespace.
    /// </summary>
    [System.Xml.Serialization.XmlType(AnonymousType=true, Namespace="http://niem.gov/niem/niem-core/2.0")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    public class ActivityDate {
        /// <summary>
        /// A value type, so it is always serialized even when never set. An unset value is written
        /// as 0001-01-01T00:00:00, which is DateTime.MinValue.
        /// </summary>
        private System.DateTime dateTimeField;

        public System.DateTime DateTime {
            get {
                return this.dateTimeField;
            }
            set {
                this.dateTimeField = value;
            }
        }
    }

    /// <summary>
    /// Carries the status date one level deeper than ActivityDate does: ActivityStatus, then
    /// StatusDate, then DateTime.
    /// </summary>
    [System.Xml.Serialization.XmlType(AnonymousType=true, Namespace="http://niem.gov/niem/niem-core/2.0")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    public class ActivityStatus {
        private ActivityStatusStatusDate statusDateField;

        public ActivityStatusStatusDate StatusDate {
            get {
                return this.statusDateField;
            }
            set {
                this.statusDateField = value;
            }
        }
    }

    /// <summary>
    /// Has XmlType but no XmlRoot, unlike ActivityDate. In this file it appears only as the
    /// StatusDate member of ActivityStatus.
    /// </summary>
    [System.Xml.Serialization.XmlType(AnonymousType=true, Namespace="http://niem.gov/niem/niem-core/2.0")]
    public class ActivityStatusStatusDate {
        /// <summary>
        /// Like the ActivityDate field, it is always written, and an unset value serializes as
        /// DateTime.MinValue.
        /// </summary>
        private System.DateTime dateTimeField;

        public System.DateTime DateTime {
            get {
                return this.dateTimeField;
            }
            set {
                this.dateTimeField = value;
            }
        }
    }

    /// <summary>
    /// The class sits in the jxdm namespace, while its only child element is placed in niem-core. A
    /// single record carries both namespaces.
    /// </summary>
    [System.Xml.Serialization.XmlType(AnonymousType=true, Namespace="http://niem.gov/niem/domains/jxdm/4.1")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.1", IsNullable=false)]
    public class ArrestAgencyRecordIdentification {
        private string identificationIDField;

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public string IdentificationID {
            get {
                return this.identificationIDField;
            }
            set {
                this.identificationIDField = value;
            }
        }
    }

    /// <summary>
    /// Its four members have no XmlElementAttribute, so all of them are written in the jxdm
    /// namespace of this type.
    /// </summary>
    [System.Xml.Serialization.XmlType(AnonymousType=true, Namespace="http://niem.gov/niem/domains/jxdm/4.1")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.1", IsNullable=false)]
    public class Charge {
        private string chargeDescriptionTextField;

        private string chargeSeverityTextField;

        private ChargeChargeStatute chargeStatuteField;

        private string chargeTextField;

        /// <summary>
        /// The three string members are omitted from the XML when null. An empty string is still
        /// written, as an empty element.
        /// </summary>
        public string ChargeDescriptionText {
            get {
                return this.chargeDescriptionTextField;
            }
            set {
                this.chargeDescriptionTextField = value;
            }
        }

        public string ChargeSeverityText {
            get {
                return this.chargeSeverityTextField;
            }
            set {
                this.chargeSeverityTextField = value;
            }
        }

        public ChargeChargeStatute ChargeStatute {
            get {
                return this.chargeStatuteField;
            }
            set {
                this.chargeStatuteField = value;
            }
        }

        public string ChargeText {
            get {
                return this.chargeTextField;
            }
            set {
                this.chargeTextField = value;
            }
        }
    }

    /// <summary>
    /// Nests the statute identifier two levels down: ChargeStatute, then
    /// StatuteCodeSectionIdentification, then IdentificationID.
    /// </summary>
    [System.Xml.Serialization.XmlType(AnonymousType=true, Namespace="http://niem.gov/niem/domains/jxdm/4.1")]
    public class ChargeChargeStatute {
        private ChargeChargeStatuteStatuteCodeSectionIdentification statuteCodeSectionIdentificationField;

        public ChargeChargeStatuteStatuteCodeSectionIdentification StatuteCodeSectionIdentification {
            get {
                return this.statuteCodeSectionIdentificationField;
            }
            set {
                this.statuteCodeSectionIdentificationField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlType(AnonymousType=true, Namespace="http://niem.gov/niem/domains/jxdm/4.1")]
    public class ChargeChargeStatuteStatuteCodeSectionIdentification {
        /// <summary>
        /// The same IdentificationID element in niem-core appears in several classes in this file,
        /// each in its own wrapper, so its meaning comes from the parent element.
        /// </summary>
        private string identificationIDField;

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public string IdentificationID {
            get {
                return this.identificationIDField;
            }
            set {
                this.identificationIDField = value;
            }
        }
    }

    /// <summary>
    /// Holds 14 yes/no flags as bool, while the flat entity keeps the same flags as strings.
    /// </summary>
    [System.Xml.Serialization.XmlType(AnonymousType=true, Namespace="http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0")]
    public class CitationCitationIndicators {
        /// <summary>
        /// bool members have no Specified companion, so all 14 flags are always serialized. A flag
        /// never set is written as false and cannot be told apart from an explicit false.
        /// </summary>
        private bool subjectWarningIndicatorField;

        private bool stateLawIndicatorField;

        private bool localOrdinanceIndicatorField;

        private bool twoLaneRoadIndicatorField;

        private bool schoolZoneIndicatorField;

        private bool constructionZoneIndicatorField;

        private bool sixteenPlusPassengersIndicatorField;

        private bool accidentIndicatorField;

        private bool injuriesIndicatorField;

        private bool fatalitiesIndicatorField;

        private bool cMVViolationIndicatorField;

        private bool driverAccuracyCheckIndicatorField;

        private bool hazMatViolationIndicatorField;

        private bool driversLicenseDisplayedInLieuOfBailIndicatorField;

        /// <summary>
        /// The order of the properties below is the order the serializer writes the elements.
        /// Reordering them changes the XML sequence.
        /// </summary>
        public bool SubjectWarningIndicator {
            get {
                return this.subjectWarningIndicatorField;
            }
            set {
                this.subjectWarningIndicatorField = value;
            }
        }

        public bool StateLawIndicator {
            get {
                return this.stateLawIndicatorField;
            }
            set {
                this.stateLawIndicatorField = value;
            }
        }

        public bool LocalOrdinanceIndicator {
            get {
                return this.localOrdinanceIndicatorField;
            }
            set {
                this.localOrdinanceIndicatorField = value;
            }
        }

        public bool TwoLaneRoadIndicator {
            get {
                return this.twoLaneRoadIndicatorField;
            }
            set {
                this.twoLaneRoadIndicatorField = value;
            }
        }

        public bool SchoolZoneIndicator {
            get {
                return this.schoolZoneIndicatorField;
            }
            set {
                this.schoolZoneIndicatorField = value;
            }
        }

        public bool ConstructionZoneIndicator {
            get {
                return this.constructionZoneIndicatorField;
            }
            set {
                this.constructionZoneIndicatorField = value;
            }
        }

        public bool SixteenPlusPassengersIndicator {
            get {
                return this.sixteenPlusPassengersIndicatorField;
            }
            set {
                this.sixteenPlusPassengersIndicatorField = value;
            }
        }

        public bool AccidentIndicator {
            get {
                return this.accidentIndicatorField;
            }
            set {
                this.accidentIndicatorField = value;
            }
        }

        public bool InjuriesIndicator {
            get {
                return this.injuriesIndicatorField;
            }
            set {
                this.injuriesIndicatorField = value;
            }
        }

        public bool FatalitiesIndicator {
            get {
                return this.fatalitiesIndicatorField;
            }
            set {
                this.fatalitiesIndicatorField = value;
            }
        }

        public bool CMVViolationIndicator {
            get {
                return this.cMVViolationIndicatorField;
            }
            set {
                this.cMVViolationIndicatorField = value;
            }
        }

        public bool DriverAccuracyCheckIndicator {
            get {
                return this.driverAccuracyCheckIndicatorField;
            }
            set {
                this.driverAccuracyCheckIndicatorField = value;
            }
        }

        public bool HazMatViolationIndicator {
            get {
                return this.hazMatViolationIndicatorField;
            }
            set {
                this.hazMatViolationIndicatorField = value;
            }
        }

        public bool DriversLicenseDisplayedInLieuOfBailIndicator {
            get {
                return this.driversLicenseDisplayedInLieuOfBailIndicatorField;
            }
            set {
                this.driversLicenseDisplayedInLieuOfBailIndicatorField = value;
            }
        }
    }

    /// <summary>
    /// Groups the issuing officer's person reference, badge and unit. It is placed in the jxdm
    /// namespace, except RoleOfPersonReference, which is in niem-core.
    /// </summary>
    [System.Xml.Serialization.XmlType(AnonymousType=true, Namespace="http://niem.gov/niem/domains/jxdm/4.1")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.1", IsNullable=false)]
    public class CitationIssuingOfficial {
        private RoleOfPersonReference roleOfPersonReferenceField;

        private CitationIssuingOfficialEnforcementOfficialBadgeIdentification enforcementOfficialBadgeIdentificationField;

        private CitationIssuingOfficialEnforcementOfficialUnit enforcementOfficialUnitField;

        /// <summary>
        /// Names the officer by reference instead of embedding a person. The ref value is expected
        /// to equal the id of an officer person element elsewhere in the document.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public RoleOfPersonReference RoleOfPersonReference {
            get {
                return this.roleOfPersonReferenceField;
            }
            set {
                this.roleOfPersonReferenceField = value;
            }
        }

        /// <summary>
        /// Without an XmlElementAttribute, the badge element takes the jxdm namespace of this
        /// class, while the IdentificationID inside it is in niem-core.
        /// </summary>
        public CitationIssuingOfficialEnforcementOfficialBadgeIdentification EnforcementOfficialBadgeIdentification {
            get {
                return this.enforcementOfficialBadgeIdentificationField;
            }
            set {
                this.enforcementOfficialBadgeIdentificationField = value;
            }
        }

        public CitationIssuingOfficialEnforcementOfficialUnit EnforcementOfficialUnit {
            get {
                return this.enforcementOfficialUnitField;
            }
            set {
                this.enforcementOfficialUnitField = value;
            }
        }
    }

    /// <summary>
    /// Has no child elements. Its whole content is the ref attribute.
    /// </summary>
    [System.Xml.Serialization.XmlType(AnonymousType=true, Namespace="http://niem.gov/niem/niem-core/2.0")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    public class RoleOfPersonReference {
        private string refField;

        /// <summary>
        /// The @ prefix lets the C# keyword ref serve as a property name. The serializer writes it
        /// as the attribute ref, qualified in the structures namespace. A null value leaves the
        /// attribute out, leaving the reference empty.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0")]
        public string @ref {
            get {
                return this.refField;
            }
            set {
                this.refField = value;
            }
        }
    }

    /// <summary>
    /// Wraps the badge number so it is written as an IdentificationID element in niem-core rather
    /// than as a direct string.
    /// </summary>
    [System.Xml.Serialization.XmlType(AnonymousType=true, Namespace="http://niem.gov/niem/domains/jxdm/4.1")]
    public class CitationIssuingOfficialEnforcementOfficialBadgeIdentification {
        private string identificationIDField;

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public string IdentificationID {
            get {
                return this.identificationIDField;
            }
            set {
                this.identificationIDField = value;
            }
        }
    }

    /// <summary>
    /// Pairs the unit name with a section identifier. The two are independent, and either can be
    /// null and left out.
    /// </summary>
    [System.Xml.Serialization.XmlType(AnonymousType=true, Namespace="http://niem.gov/niem/domains/jxdm/4.1")]
    public class CitationIssuingOfficialEnforcementOfficialUnit {
        private string enforcementUnitNameField;

        private CitationIssuingOfficialEnforcementOfficialUnitEnforcementUnitSectionIdentification enforcementUnitSectionIdentificationField;

        /// <summary>
        /// Written as an EnforcementUnitName element in the jxdm namespace, and omitted when null.
        /// </summary>
        public string EnforcementUnitName {
            get {
                return this.enforcementUnitNameField;
            }
            set {
                this.enforcementUnitNameField = value;
            }
        }

        public CitationIssuingOfficialEnforcementOfficialUnitEnforcementUnitSectionIdentification EnforcementUnitSectionIdentification {
            get {
                return this.enforcementUnitSectionIdentificationField;
            }
            set {
                this.enforcementUnitSectionIdentificationField = value;
            }
        }
    }

    /// <summary>
    /// One more wrapper level, so the section number ends up at EnforcementOfficialUnit, then
    /// EnforcementUnitSectionIdentification, then IdentificationID.
    /// </summary>
    [System.Xml.Serialization.XmlType(AnonymousType=true, Namespace="http://niem.gov/niem/domains/jxdm/4.1")]
    public class CitationIssuingOfficialEnforcementOfficialUnitEnforcementUnitSectionIdentification {
        private string identificationIDField;

        /// <summary>
        /// Like the other IdentificationID members, it is placed in niem-core by its explicit
        /// namespace, even though its class is in jxdm.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public string IdentificationID {
            get {
                return this.identificationIDField;
            }
            set {
                this.identificationIDField = value;
            }
        }
    }
}
