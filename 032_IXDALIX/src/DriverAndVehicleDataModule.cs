/*
 * Holds a traffic citation as a tree of plain classes that XmlSerializer reads from and writes to
 * XML. Citation sits at the root, and each nested class carries one branch: the issuing officer,
 * the agency, the court, the charge, the incident, the vehicle, the case and the cited person. The
 * classes store what they are given and compute nothing; each property only reads or writes its
 * private backing field. Attributes decide the XML shape, placing each class and element in either
 * the citation's own namespace or the jxdm 3.0.3 namespace, and giving some elements names a C#
 * identifier cannot hold. ActivityID and DrivingIncident are reused by more than one parent.
 */
using System;
using System.Xml.Serialization;

namespace IXDALIX
{
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.maximus.com/justice/IJISBroker/XSD/")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "http://www.maximus.com/justice/IJISBroker/XSD/", IsNullable = false)]
    public partial class Citation
    {

        /// <summary>
        /// Same ActivityID type that CitationIncident uses, so any change to that class reshapes
        /// the ID element in both places in the XML.
        /// </summary>
        private ActivityID activityIDField;

        /// <summary>
        /// The activity moment is split in two: the date here and the clock time in
        /// activityTimeField. Each is serialized under its own XML type, so neither DateTime
        /// carries the full moment on its own.
        /// </summary>
        private System.Nullable<System.DateTime> activityDateField;

        /// <summary>
        /// Nullable, so a citation built without a time holds null here rather than a fake midnight
        /// value.
        /// </summary>
        private System.Nullable<System.DateTime> activityTimeField;

        /// <summary>
        /// Officer branch; when this is null the serializer writes no CitationIssuingOfficial
        /// element at all, like the other reference-typed fields below.
        /// </summary>
        private CitationIssuingOfficial citationIssuingOfficialField;

        private CitationAgency citationAgencyField;

        /// <summary>
        /// Wrapper whose only content is the Court; the wrapper stays in the citation namespace
        /// while the Court inside moves to jxdm.
        /// </summary>
        private CitationDocumentExchangeData documentExchangeDataField;

        /// <summary>
        /// Charge and Incident both reach a DrivingIncident, one through CitationCharge and one
        /// through CitationIncident, so they are two separate values that may differ.
        /// </summary>
        private CitationCharge chargeField;

        private CourtAppearance courtAppearanceField;

        private CitationIncident incidentField;

        private CitationVehicle vehicleField;

        private CitationCase caseField;

        private CitationCitationSubject citationSubjectField;

        /// <summary>
        /// A plain bool rather than Nullable, so XML that lacks this element reads back as false,
        /// and this field alone cannot tell "not sent" from "false".
        /// </summary>
        private bool citationCompanionCitationIndicatorField;

        /// <summary>
        /// A property attribute that gives no Namespace takes the namespace of the enclosing type,
        /// which here is the citation's own. This one is moved to jxdm explicitly, and removing the
        /// Namespace argument would move the element and stop readers that expect it there.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public ActivityID ActivityID
        {
            get
            {
                return this.activityIDField;
            }
            set
            {
                this.activityIDField = value;
            }
        }

        /// <summary>
        /// DataType "date" makes the serializer write only the calendar day, so any time of day set
        /// on this value is dropped on write and comes back as midnight on read.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3", DataType = "date")]
        public System.Nullable<System.DateTime> ActivityDate
        {
            get
            {
                return this.activityDateField;
            }
            set
            {
                this.activityDateField = value;
            }
        }

        /// <summary>
        /// DataType "time" makes the serializer write only the time of day, so the date part of
        /// this DateTime is not carried through XML and must be taken from ActivityDate.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3", DataType = "time")]
        public System.Nullable<System.DateTime> ActivityTime
        {
            get
            {
                return this.activityTimeField;
            }
            set
            {
                this.activityTimeField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public CitationIssuingOfficial CitationIssuingOfficial
        {
            get
            {
                return this.citationIssuingOfficialField;
            }
            set
            {
                this.citationIssuingOfficialField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public CitationAgency CitationAgency
        {
            get
            {
                return this.citationAgencyField;
            }
            set
            {
                this.citationAgencyField = value;
            }
        }

        /// <summary>
        /// No Namespace is given, so this element is written in the citation's own namespace, as
        /// are Charge, Incident, Vehicle, Case, CitationSubject and the companion indicator below.
        /// </summary>
        public CitationDocumentExchangeData DocumentExchangeData
        {
            get
            {
                return this.documentExchangeDataField;
            }
            set
            {
                this.documentExchangeDataField = value;
            }
        }

        public CitationCharge Charge
        {
            get
            {
                return this.chargeField;
            }
            set
            {
                this.chargeField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public CourtAppearance CourtAppearance
        {
            get
            {
                return this.courtAppearanceField;
            }
            set
            {
                this.courtAppearanceField = value;
            }
        }

        public CitationIncident Incident
        {
            get
            {
                return this.incidentField;
            }
            set
            {
                this.incidentField = value;
            }
        }

        public CitationVehicle Vehicle
        {
            get
            {
                return this.vehicleField;
            }
            set
            {
                this.vehicleField = value;
            }
        }

        public CitationCase Case
        {
            get
            {
                return this.caseField;
            }
            set
            {
                this.caseField = value;
            }
        }

        /// <summary>
        /// The cited person's branch, whose own child elements mostly switch to the jxdm namespace.
        /// </summary>
        public CitationCitationSubject CitationSubject
        {
            get
            {
                return this.citationSubjectField;
            }
            set
            {
                this.citationSubjectField = value;
            }
        }

        /// <summary>
        /// Non-nullable bool: a missing element deserializes to false, and the property has no
        /// state meaning "unknown".
        /// </summary>
        public bool CitationCompanionCitationIndicator
        {
            get
            {
                return this.citationCompanionCitationIndicatorField;
            }
            set
            {
                this.citationCompanionCitationIndicatorField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3", IsNullable = false)]
    public partial class ActivityID
    {

        /// <summary>
        /// Any string is accepted with no format check; a null ID leaves the ID element out of the
        /// output.
        /// </summary>
        private string idField;

        public string ID
        {
            get
            {
                return this.idField;
            }
            set
            {
                this.idField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3", IsNullable = false)]
    public partial class CitationIssuingOfficial
    {

        /// <summary>
        /// Name, employer jurisdiction and badge ID each sit in a wrapper class that mirrors the
        /// XML nesting, so reaching the jurisdiction text takes three levels (Employment, then
        /// EmploymentEmployer.Organization, then OrganizationJurisdiction).
        /// </summary>
        private CitationIssuingOfficialPersonName personNameField;

        private CitationIssuingOfficialEmployment employmentField;

        private CitationIssuingOfficialEnforcementOfficialBadgeID enforcementOfficialBadgeIDField;

        public CitationIssuingOfficialPersonName PersonName
        {
            get
            {
                return this.personNameField;
            }
            set
            {
                this.personNameField = value;
            }
        }

        public CitationIssuingOfficialEmployment Employment
        {
            get
            {
                return this.employmentField;
            }
            set
            {
                this.employmentField = value;
            }
        }

        public CitationIssuingOfficialEnforcementOfficialBadgeID EnforcementOfficialBadgeID
        {
            get
            {
                return this.enforcementOfficialBadgeIDField;
            }
            set
            {
                this.enforcementOfficialBadgeIDField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class CitationIssuingOfficialPersonName
    {

        /// <summary>
        /// The officer's name is one free-text string, unlike the cited person's PersonName, which
        /// is split into given, middle and surname.
        /// </summary>
        private string personFullNameField;

        public string PersonFullName
        {
            get
            {
                return this.personFullNameField;
            }
            set
            {
                this.personFullNameField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class CitationIssuingOfficialEmployment
    {

        /// <summary>
        /// Only wrapper level; it exists because the XML has an Employment element between the
        /// officer and the organization.
        /// </summary>
        private CitationIssuingOfficialEmploymentEmploymentEmployerOrganization employmentEmployerOrganizationField;

        /// <summary>
        /// C# identifiers cannot contain a dot, so the dotted element name is set here. Renaming
        /// the property leaves the XML name unchanged, but editing this string changes what is read
        /// and written.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("EmploymentEmployer.Organization")]
        public CitationIssuingOfficialEmploymentEmploymentEmployerOrganization EmploymentEmployerOrganization
        {
            get
            {
                return this.employmentEmployerOrganizationField;
            }
            set
            {
                this.employmentEmployerOrganizationField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class CitationIssuingOfficialEmploymentEmploymentEmployerOrganization
    {

        /// <summary>
        /// Holds the organization's jurisdiction. The class has the same shape as
        /// CitationAgencyOrganizationJurisdiction but is a distinct type, so the two can change
        /// independently.
        /// </summary>
        private CitationIssuingOfficialEmploymentEmploymentEmployerOrganizationOrganizationJurisdiction organizationJurisdictionField;

        public CitationIssuingOfficialEmploymentEmploymentEmployerOrganizationOrganizationJurisdiction OrganizationJurisdiction
        {
            get
            {
                return this.organizationJurisdictionField;
            }
            set
            {
                this.organizationJurisdictionField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class CitationIssuingOfficialEmploymentEmploymentEmployerOrganizationOrganizationJurisdiction
    {

        /// <summary>
        /// Free text, stored and written as given.
        /// </summary>
        private string jurisdictionTextField;

        public string JurisdictionText
        {
            get
            {
                return this.jurisdictionTextField;
            }
            set
            {
                this.jurisdictionTextField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class CitationIssuingOfficialEnforcementOfficialBadgeID
    {

        /// <summary>
        /// Badge number kept as text, so leading zeros or letters survive a round trip.
        /// </summary>
        private string idField;

        public string ID
        {
            get
            {
                return this.idField;
            }
            set
            {
                this.idField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3", IsNullable = false)]
    public partial class CitationAgency
    {

        /// <summary>
        /// Agency name as plain text; a null value omits the element.
        /// </summary>
        private string organizationNameField;

        /// <summary>
        /// Wrapper around the agency ORI identifier. It matches CourtOrganizationORIID in shape but
        /// is a separate type, so one value cannot be assigned to the other without copying.
        /// </summary>
        private CitationAgencyOrganizationORIID organizationORIIDField;

        /// <summary>
        /// Typed as object, so no structure is fixed for the location. A value set here must be of
        /// a type the serializer knows, otherwise serializing the citation fails.
        /// </summary>
        private object organizationLocationField;

        /// <summary>
        /// Agency jurisdiction, kept apart from the officer's employer jurisdiction even though
        /// both hold a single JurisdictionText.
        /// </summary>
        private CitationAgencyOrganizationJurisdiction organizationJurisdictionField;

        public string OrganizationName
        {
            get
            {
                return this.organizationNameField;
            }
            set
            {
                this.organizationNameField = value;
            }
        }

        public CitationAgencyOrganizationORIID OrganizationORIID
        {
            get
            {
                return this.organizationORIIDField;
            }
            set
            {
                this.organizationORIIDField = value;
            }
        }

        public object OrganizationLocation
        {
            get
            {
                return this.organizationLocationField;
            }
            set
            {
                this.organizationLocationField = value;
            }
        }

        public CitationAgencyOrganizationJurisdiction OrganizationJurisdiction
        {
            get
            {
                return this.organizationJurisdictionField;
            }
            set
            {
                this.organizationJurisdictionField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class CitationAgencyOrganizationORIID
    {

        private string idField;

        public string ID
        {
            get
            {
                return this.idField;
            }
            set
            {
                this.idField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class CitationAgencyOrganizationJurisdiction
    {

        private string jurisdictionTextField;

        public string JurisdictionText
        {
            get
            {
                return this.jurisdictionTextField;
            }
            set
            {
                this.jurisdictionTextField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.maximus.com/justice/IJISBroker/XSD/")]
    public partial class CitationDocumentExchangeData
    {

        /// <summary>
        /// The wrapper lives in the citation namespace, but the attribute below places the Court
        /// element itself in jxdm, matching Court's own type namespace.
        /// </summary>
        private Court courtField;

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public Court Court
        {
            get
            {
                return this.courtField;
            }
            set
            {
                this.courtField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3", IsNullable = false)]
    public partial class Court
    {

        /// <summary>
        /// Court name; Court can also serve as an XML root on its own because of its XmlRoot
        /// attribute.
        /// </summary>
        private string organizationNameField;

        private CourtOrganizationORIID organizationORIIDField;

        /// <summary>
        /// Court street address, built from typed parts rather than a single text line.
        /// </summary>
        private CourtOrganizationLocation organizationLocationField;

        /// <summary>
        /// Court phone sits under an extra contact wrapper, matching the nesting of the XML.
        /// </summary>
        private CourtPrimaryContactInformation primaryContactInformationField;

        public string OrganizationName
        {
            get
            {
                return this.organizationNameField;
            }
            set
            {
                this.organizationNameField = value;
            }
        }

        public CourtOrganizationORIID OrganizationORIID
        {
            get
            {
                return this.organizationORIIDField;
            }
            set
            {
                this.organizationORIIDField = value;
            }
        }

        public CourtOrganizationLocation OrganizationLocation
        {
            get
            {
                return this.organizationLocationField;
            }
            set
            {
                this.organizationLocationField = value;
            }
        }

        public CourtPrimaryContactInformation PrimaryContactInformation
        {
            get
            {
                return this.primaryContactInformationField;
            }
            set
            {
                this.primaryContactInformationField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class CourtOrganizationORIID
    {

        /// <summary>
        /// ORI identifier as a string, with no length or format check.
        /// </summary>
        private string idField;

        public string ID
        {
            get
            {
                return this.idField;
            }
            set
            {
                this.idField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class CourtOrganizationLocation
    {

        /// <summary>
        /// Single-field wrapper that adds the LocationAddress level between OrganizationLocation
        /// and the address parts.
        /// </summary>
        private CourtOrganizationLocationLocationAddress locationAddressField;

        public CourtOrganizationLocationLocationAddress LocationAddress
        {
            get
            {
                return this.locationAddressField;
            }
            set
            {
                this.locationAddressField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class CourtOrganizationLocationLocationAddress
    {

        /// <summary>
        /// The court address is split into street, city, state and postal code, each written as its
        /// own element in the order the properties appear.
        /// </summary>
        private CourtOrganizationLocationLocationAddressLocationStreet locationStreetField;

        private string locationCityNameField;

        /// <summary>
        /// Two-letter postal state code by convention, but any string is accepted and written
        /// unchanged.
        /// </summary>
        private string locationStateCodeUSPostalServiceField;

        private CourtOrganizationLocationLocationAddressLocationPostalCodeID locationPostalCodeIDField;

        public CourtOrganizationLocationLocationAddressLocationStreet LocationStreet
        {
            get
            {
                return this.locationStreetField;
            }
            set
            {
                this.locationStreetField = value;
            }
        }

        public string LocationCityName
        {
            get
            {
                return this.locationCityNameField;
            }
            set
            {
                this.locationCityNameField = value;
            }
        }

        /// <summary>
        /// The dotted element name cannot be a C# identifier, so it is given explicitly; the
        /// mailing address class below uses the same name.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("LocationStateCode.USPostalService")]
        public string LocationStateCodeUSPostalService
        {
            get
            {
                return this.locationStateCodeUSPostalServiceField;
            }
            set
            {
                this.locationStateCodeUSPostalServiceField = value;
            }
        }

        public CourtOrganizationLocationLocationAddressLocationPostalCodeID LocationPostalCodeID
        {
            get
            {
                return this.locationPostalCodeIDField;
            }
            set
            {
                this.locationPostalCodeIDField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class CourtOrganizationLocationLocationAddressLocationStreet
    {

        /// <summary>
        /// The court street is a plain string, while the cited person's mailing street uses
        /// StreetFullText, which can also carry a commentText attribute.
        /// </summary>
        private string streetNameField;

        public string StreetName
        {
            get
            {
                return this.streetNameField;
            }
            set
            {
                this.streetNameField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class CourtOrganizationLocationLocationAddressLocationPostalCodeID
    {

        /// <summary>
        /// Postal code kept as a string so leading zeros and ZIP+4 hyphens are preserved rather
        /// than parsed as a number.
        /// </summary>
        private string idField;

        public string ID
        {
            get
            {
                return this.idField;
            }
            set
            {
                this.idField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class CourtPrimaryContactInformation
    {

        /// <summary>
        /// Wrapper for the court phone; unlike PrimaryContactInformation.ContactTelephoneNumber,
        /// this one is strongly typed.
        /// </summary>
        private CourtPrimaryContactInformationContactTelephoneNumber contactTelephoneNumberField;

        public CourtPrimaryContactInformationContactTelephoneNumber ContactTelephoneNumber
        {
            get
            {
                return this.contactTelephoneNumberField;
            }
            set
            {
                this.contactTelephoneNumberField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class CourtPrimaryContactInformationContactTelephoneNumber
    {

        /// <summary>
        /// Full phone number as text; no digits-only or length rule is applied.
        /// </summary>
        private string telephoneNumberFullIDField;

        public string TelephoneNumberFullID
        {
            get
            {
                return this.telephoneNumberFullIDField;
            }
            set
            {
                this.telephoneNumberFullIDField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.maximus.com/justice/IJISBroker/XSD/")]
    public partial class CitationCharge
    {

        /// <summary>
        /// Same DrivingIncident type as CitationIncident.DrivingIncident, placed in jxdm by the
        /// attribute below while PrimaryActionText stays in the citation namespace.
        /// </summary>
        private DrivingIncident drivingIncidentField;

        /// <summary>
        /// No Namespace on its property, so this element takes the citation namespace of
        /// CitationCharge.
        /// </summary>
        private string primaryActionTextField;

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public DrivingIncident DrivingIncident
        {
            get
            {
                return this.drivingIncidentField;
            }
            set
            {
                this.drivingIncidentField = value;
            }
        }

        public string PrimaryActionText
        {
            get
            {
                return this.primaryActionTextField;
            }
            set
            {
                this.primaryActionTextField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class DrivingIncidentIncidentCategory
    {

        /// <summary>
        /// Non-nullable bool, so an incident category read without this element reports no accident
        /// involved.
        /// </summary>
        private bool incidentTrafficAccidentInvolvedIndicatorField;

        public bool IncidentTrafficAccidentInvolvedIndicator
        {
            get
            {
                return this.incidentTrafficAccidentInvolvedIndicatorField;
            }
            set
            {
                this.incidentTrafficAccidentInvolvedIndicatorField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class DrivingIncidentIncidentLocation
    {

        /// <summary>
        /// Holds the location description element, which carries both an attribute and text content
        /// through the class below.
        /// </summary>
        private DrivingIncidentIncidentLocationLocationDescriptionText locationDescriptionTextField;

        public DrivingIncidentIncidentLocationLocationDescriptionText LocationDescriptionText
        {
            get
            {
                return this.locationDescriptionTextField;
            }
            set
            {
                this.locationDescriptionTextField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class DrivingIncidentIncidentLocationLocationDescriptionText
    {

        /// <summary>
        /// Stored in an XML attribute, not a child element. The lowercase property name becomes the
        /// attribute name exactly as written.
        /// </summary>
        private string commentTextField;

        /// <summary>
        /// Holds the element's text content, so the description is written as the element's inner
        /// text beside the commentText attribute.
        /// </summary>
        private string valueField;

        /// <summary>
        /// Form Qualified makes the attribute carry the jxdm namespace prefix instead of being
        /// unprefixed, so readers must look it up by namespace and name.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute(Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        public string commentText
        {
            get
            {
                return this.commentTextField;
            }
            set
            {
                this.commentTextField = value;
            }
        }

        /// <summary>
        /// XmlText puts this string directly inside the element; a class may have only one such
        /// member.
        /// </summary>
        [System.Xml.Serialization.XmlTextAttribute()]
        public string Value
        {
            get
            {
                return this.valueField;
            }
            set
            {
                this.valueField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3", IsNullable = false)]
    public partial class CourtAppearance
    {

        /// <summary>
        /// Appearance date and time are held separately, like ActivityDate and ActivityTime on
        /// Citation, and each is written under its own XML type.
        /// </summary>
        private System.Nullable<System.DateTime> courtAppearanceDateField;

        private System.Nullable<System.DateTime> courtAppearanceTimeField;

        /// <summary>
        /// The property sets no Namespace, so the element takes CourtAppearance's jxdm namespace;
        /// only the day part is written.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType = "date")]
        public System.Nullable<System.DateTime> CourtAppearanceDate
        {
            get
            {
                return this.courtAppearanceDateField;
            }
            set
            {
                this.courtAppearanceDateField = value;
            }
        }

        /// <summary>
        /// Only the time of day is written; combine it with CourtAppearanceDate to get the full
        /// appearance moment.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType = "time")]
        public System.Nullable<System.DateTime> CourtAppearanceTime
        {
            get
            {
                return this.courtAppearanceTimeField;
            }
            set
            {
                this.courtAppearanceTimeField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.maximus.com/justice/IJISBroker/XSD/")]
    public partial class CitationIncident
    {

        /// <summary>
        /// Same ActivityID type as Citation.ActivityID; the incident can carry its own ID separate
        /// from the citation's.
        /// </summary>
        private ActivityID activityIDField;

        /// <summary>
        /// Location with only a county name; it also carries XmlRoot, so it can be read as a
        /// standalone document.
        /// </summary>
        private IncidentLocation incidentLocationField;

        /// <summary>
        /// A second DrivingIncident, independent of the one under Charge; setting one does not
        /// update the other.
        /// </summary>
        private DrivingIncident drivingIncidentField;

        /// <summary>
        /// Injury description as free text in the citation namespace, since its property gives
        /// none.
        /// </summary>
        private string injuryTextField;

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public ActivityID ActivityID
        {
            get
            {
                return this.activityIDField;
            }
            set
            {
                this.activityIDField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public IncidentLocation IncidentLocation
        {
            get
            {
                return this.incidentLocationField;
            }
            set
            {
                this.incidentLocationField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public DrivingIncident DrivingIncident
        {
            get
            {
                return this.drivingIncidentField;
            }
            set
            {
                this.drivingIncidentField = value;
            }
        }

        public string InjuryText
        {
            get
            {
                return this.injuryTextField;
            }
            set
            {
                this.injuryTextField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3", IsNullable = false)]
    public partial class IncidentLocation
    {

        /// <summary>
        /// Single-field wrapper that adds the LocationAddress level under IncidentLocation.
        /// </summary>
        private IncidentLocationLocationAddress locationAddressField;

        public IncidentLocationLocationAddress LocationAddress
        {
            get
            {
                return this.locationAddressField;
            }
            set
            {
                this.locationAddressField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class IncidentLocationLocationAddress
    {

        /// <summary>
        /// County name as text; a null value omits the element.
        /// </summary>
        private string locationCountyNameField;

        public string LocationCountyName
        {
            get
            {
                return this.locationCountyNameField;
            }
            set
            {
                this.locationCountyNameField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.maximus.com/justice/IJISBroker/XSD/")]
    public partial class CitationVehicle
    {

        /// <summary>
        /// Registration details are nested in their own type, while make, year, model, style and
        /// color are flat strings on this class.
        /// </summary>
        private VehicleRegistration vehicleRegistrationField;

        /// <summary>
        /// Vehicle codes are stored as plain strings with no lookup or validation, so any value
        /// passes through unchanged.
        /// </summary>
        private string vehicleMakeCodeField;

        /// <summary>
        /// Despite the name, the model year is a string rather than a DateTime, so it has no date
        /// formatting and is written exactly as set.
        /// </summary>
        private string vehicleModelYearDateField;

        private string vehicleModelCodeTextField;

        private string vehicleStyleCodeField;

        private string vehicleColorPrimaryCodeField;

        /// <summary>
        /// Each vehicle property below is moved to jxdm explicitly, while the CitationVehicle
        /// element itself stays in the citation namespace.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public VehicleRegistration VehicleRegistration
        {
            get
            {
                return this.vehicleRegistrationField;
            }
            set
            {
                this.vehicleRegistrationField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public string VehicleMakeCode
        {
            get
            {
                return this.vehicleMakeCodeField;
            }
            set
            {
                this.vehicleMakeCodeField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public string VehicleModelYearDate
        {
            get
            {
                return this.vehicleModelYearDateField;
            }
            set
            {
                this.vehicleModelYearDateField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public string VehicleModelCodeText
        {
            get
            {
                return this.vehicleModelCodeTextField;
            }
            set
            {
                this.vehicleModelCodeTextField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public string VehicleStyleCode
        {
            get
            {
                return this.vehicleStyleCodeField;
            }
            set
            {
                this.vehicleStyleCodeField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public string VehicleColorPrimaryCode
        {
            get
            {
                return this.vehicleColorPrimaryCodeField;
            }
            set
            {
                this.vehicleColorPrimaryCodeField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3", IsNullable = false)]
    public partial class VehicleRegistration
    {

        /// <summary>
        /// Registering state as a postal code string, written under the dotted element name given
        /// on its property.
        /// </summary>
        private string registrationJurisdictionCodeUSPostalServiceField;

        /// <summary>
        /// Plate number and its expiry are grouped in one wrapper type.
        /// </summary>
        private VehicleRegistrationVehicleRegistrationPlateID vehicleRegistrationPlateIDField;

        /// <summary>
        /// The dot in the element name is why the name is given explicitly; the C# property drops
        /// it.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("RegistrationJurisdictionCode.USPostalService")]
        public string RegistrationJurisdictionCodeUSPostalService
        {
            get
            {
                return this.registrationJurisdictionCodeUSPostalServiceField;
            }
            set
            {
                this.registrationJurisdictionCodeUSPostalServiceField = value;
            }
        }

        public VehicleRegistrationVehicleRegistrationPlateID VehicleRegistrationPlateID
        {
            get
            {
                return this.vehicleRegistrationPlateIDField;
            }
            set
            {
                this.vehicleRegistrationPlateIDField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class VehicleRegistrationVehicleRegistrationPlateID
    {

        /// <summary>
        /// Plate number as text, keeping letters and leading zeros.
        /// </summary>
        private string idField;

        /// <summary>
        /// Expiry as a date only; a null value means no expiry was supplied.
        /// </summary>
        private System.Nullable<System.DateTime> iDExpirationDateField;

        public string ID
        {
            get
            {
                return this.idField;
            }
            set
            {
                this.idField = value;
            }
        }

        /// <summary>
        /// DataType "date" writes only the day, so any time part set on the expiry is lost.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType = "date")]
        public System.Nullable<System.DateTime> IDExpirationDate
        {
            get
            {
                return this.iDExpirationDateField;
            }
            set
            {
                this.iDExpirationDateField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.maximus.com/justice/IJISBroker/XSD/")]
    public partial class CitationCase
    {

        /// <summary>
        /// Case type as free text, written in jxdm by the attribute on its property.
        /// </summary>
        private string caseTypeTextField;

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public string CaseTypeText
        {
            get
            {
                return this.caseTypeTextField;
            }
            set
            {
                this.caseTypeTextField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.maximus.com/justice/IJISBroker/XSD/")]
    public partial class CitationCitationSubject
    {

        /// <summary>
        /// The cited person's structured name, reusing the PersonName root type.
        /// </summary>
        private PersonName personNameField;

        private PrimaryContactInformation primaryContactInformationField;

        /// <summary>
        /// Birth date as a day only, like the other "date" fields, and nullable so an unknown birth
        /// date stays null.
        /// </summary>
        private System.Nullable<System.DateTime> personBirthDateField;

        /// <summary>
        /// DriverLicense and PersonPhysicalDetails are referenced here but are not defined in this
        /// file.
        /// </summary>
        private DriverLicense driverLicenseField;

        private PersonPhysicalDetails personPhysicalDetailsField;

        /// <summary>
        /// Non-nullable bool, so a subject read without this element is recorded as not under the
        /// influence.
        /// </summary>
        private bool driverUnderInfluenceIndicatorField;

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public PersonName PersonName
        {
            get
            {
                return this.personNameField;
            }
            set
            {
                this.personNameField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public PrimaryContactInformation PrimaryContactInformation
        {
            get
            {
                return this.primaryContactInformationField;
            }
            set
            {
                this.primaryContactInformationField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3", DataType = "date")]
        public System.Nullable<System.DateTime> PersonBirthDate
        {
            get
            {
                return this.personBirthDateField;
            }
            set
            {
                this.personBirthDateField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public DriverLicense DriverLicense
        {
            get
            {
                return this.driverLicenseField;
            }
            set
            {
                this.driverLicenseField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
        public PersonPhysicalDetails PersonPhysicalDetails
        {
            get
            {
                return this.personPhysicalDetailsField;
            }
            set
            {
                this.personPhysicalDetailsField = value;
            }
        }

        public bool DriverUnderInfluenceIndicator
        {
            get
            {
                return this.driverUnderInfluenceIndicatorField;
            }
            set
            {
                this.driverUnderInfluenceIndicatorField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3", IsNullable = false)]
    public partial class PersonName
    {

        /// <summary>
        /// Name split into three parts, each omitted from the XML when null.
        /// </summary>
        private string personGivenNameField;

        private string personMiddleNameField;

        private string personSurNameField;

        public string PersonGivenName
        {
            get
            {
                return this.personGivenNameField;
            }
            set
            {
                this.personGivenNameField = value;
            }
        }

        public string PersonMiddleName
        {
            get
            {
                return this.personMiddleNameField;
            }
            set
            {
                this.personMiddleNameField = value;
            }
        }

        public string PersonSurName
        {
            get
            {
                return this.personSurNameField;
            }
            set
            {
                this.personSurNameField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3", IsNullable = false)]
    public partial class PrimaryContactInformation
    {

        /// <summary>
        /// Typed as object, unlike the court's phone, so any value must be of a type the serializer
        /// can handle or serializing fails.
        /// </summary>
        private object contactTelephoneNumberField;

        /// <summary>
        /// The mailing address holds the same four parts as the court address, but its street is a
        /// StreetFullText that can carry a comment.
        /// </summary>
        private PrimaryContactInformationContactMailingAddress contactMailingAddressField;

        public object ContactTelephoneNumber
        {
            get
            {
                return this.contactTelephoneNumberField;
            }
            set
            {
                this.contactTelephoneNumberField = value;
            }
        }

        public PrimaryContactInformationContactMailingAddress ContactMailingAddress
        {
            get
            {
                return this.contactMailingAddressField;
            }
            set
            {
                this.contactMailingAddressField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class PrimaryContactInformationContactMailingAddress
    {

        /// <summary>
        /// Street wrapper; the actual street text is two levels down, in StreetFullText.Value.
        /// </summary>
        private PrimaryContactInformationContactMailingAddressLocationStreet locationStreetField;

        private string locationCityNameField;

        /// <summary>
        /// State code as an unchecked string, written under the dotted element name set on its
        /// property.
        /// </summary>
        private string locationStateCodeUSPostalServiceField;

        /// <summary>
        /// Postal code wrapper, a separate type from the court's even though both hold one ID
        /// string.
        /// </summary>
        private PrimaryContactInformationContactMailingAddressLocationPostalCodeID locationPostalCodeIDField;

        public PrimaryContactInformationContactMailingAddressLocationStreet LocationStreet
        {
            get
            {
                return this.locationStreetField;
            }
            set
            {
                this.locationStreetField = value;
            }
        }

        public string LocationCityName
        {
            get
            {
                return this.locationCityNameField;
            }
            set
            {
                this.locationCityNameField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute("LocationStateCode.USPostalService")]
        public string LocationStateCodeUSPostalService
        {
            get
            {
                return this.locationStateCodeUSPostalServiceField;
            }
            set
            {
                this.locationStateCodeUSPostalServiceField = value;
            }
        }

        public PrimaryContactInformationContactMailingAddressLocationPostalCodeID LocationPostalCodeID
        {
            get
            {
                return this.locationPostalCodeIDField;
            }
            set
            {
                this.locationPostalCodeIDField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class PrimaryContactInformationContactMailingAddressLocationStreet
    {

        /// <summary>
        /// Wrapper that lets the street line carry both text and a commentText attribute.
        /// </summary>
        private PrimaryContactInformationContactMailingAddressLocationStreetStreetFullText streetFullTextField;

        public PrimaryContactInformationContactMailingAddressLocationStreetStreetFullText StreetFullText
        {
            get
            {
                return this.streetFullTextField;
            }
            set
            {
                this.streetFullTextField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class PrimaryContactInformationContactMailingAddressLocationStreetStreetFullText
    {

        /// <summary>
        /// Goes into a namespace-qualified attribute named exactly commentText.
        /// </summary>
        private string commentTextField;

        /// <summary>
        /// Street text written as the element's inner content.
        /// </summary>
        private string valueField;

        /// <summary>
        /// Qualified form gives the attribute the jxdm namespace, matching
        /// DrivingIncidentIncidentLocationLocationDescriptionText.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute(Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        public string commentText
        {
            get
            {
                return this.commentTextField;
            }
            set
            {
                this.commentTextField = value;
            }
        }

        /// <summary>
        /// Only one XmlText member is allowed per class, and here it holds the full street line.
        /// </summary>
        [System.Xml.Serialization.XmlTextAttribute()]
        public string Value
        {
            get
            {
                return this.valueField;
            }
            set
            {
                this.valueField = value;
            }
        }
    }
}
