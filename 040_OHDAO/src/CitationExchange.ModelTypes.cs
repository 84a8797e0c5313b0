// The eCitation exchange model types that the xsd.exe pieces of this part (OH.DAO, EComplaint.XSD.NIEM.Citation)
// refer to but do not hold, and the batch document and response that ZENLERIA reads and writes, with the members
// those pieces and ZENLERIA use; NIEM 3.0 proxy/core/jxdm namespaces, the exchange's own namespaces.
using System.Xml.Serialization;

namespace OH.DAO
{
    /// <summary>xs:boolean as a NIEM proxy element: the value in Value.</summary>
    [XmlType(Namespace = "http://release.niem.gov/niem/proxy/xsd/3.0/")]
    public partial class boolean
    {
        /// <summary>
        /// XmlSerializer writes the bool as the element text "true" or "false" and, when reading,
        /// also accepts "1" and "0".
        /// </summary>
        [XmlText] public bool Value { get; set; }
    }

    /// <summary>xs:string as a NIEM proxy element.</summary>
    [XmlType(Namespace = "http://release.niem.gov/niem/proxy/xsd/3.0/")]
    public partial class @string
    {
        /// <summary>
        /// The whole element content is this text; the element carries no attributes or child
        /// elements.
        /// </summary>
        [XmlText] public string Value { get; set; }
    }

    /// <summary>xs:date as a NIEM proxy element.</summary>
    [XmlType(Namespace = "http://release.niem.gov/niem/proxy/xsd/3.0/")]
    public partial class date
    {
        /// <summary>
        /// DataType "date" writes only the calendar date, so a value holding a time of 15:30 is
        /// written with the time of day dropped, and reading it back gives midnight.
        /// </summary>
        [XmlText(DataType = "date")] public System.DateTime Value { get; set; }
    }

    /// <summary>xs:gYear as a NIEM proxy element (kept as its text, e.g. "2019").</summary>
    [XmlType(Namespace = "http://release.niem.gov/niem/proxy/xsd/3.0/")]
    public partial class gYear
    {
        /// <summary>
        /// Kept as a string, so XmlSerializer does no year check and any text, such as "19",
        /// round-trips unchanged.
        /// </summary>
        [XmlText] public string Value { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/proxy/xsd/3.0/")]
    public partial class nonNegativeInteger
    {
        /// <summary>
        /// XmlSerializer only allows this DataType on a string member, so values larger than a long
        /// survive; the text is not turned into a number here.
        /// </summary>
        [XmlText(DataType = "nonNegativeInteger")] public string Value { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/proxy/xsd/3.0/")]
    public partial class @decimal
    {
        /// <summary>
        /// Written in invariant form with a '.' separator, and decimal keeps its scale, so 12.50m
        /// is written as "12.50", not "12.5".
        /// </summary>
        [XmlText] public decimal Value { get; set; }
    }

    /// <summary>Base of the NIEM object types (structures:ObjectType).</summary>
    [XmlType(Namespace = "http://release.niem.gov/niem/structures/3.0/")]
    public partial class ObjectType
    {
        /// <summary>
        /// Qualified form puts the attribute in the structures namespace, so it is written with
        /// that namespace's prefix; an unqualified attribute would be in no namespace and would not
        /// match the schema.
        /// </summary>
        [XmlAttribute(Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://release.niem.gov/niem/structures/3.0/")] public string id { get; set; }
    }

    /// <summary>Base of the NIEM augmentation types.</summary>
    [XmlType(Namespace = "http://release.niem.gov/niem/structures/3.0/")]
    public partial class AugmentationType : ObjectType
    {
    }

    /// <summary>A reference to another object of the document by its structures:id.</summary>
    [XmlType(Namespace = "http://release.niem.gov/niem/structures/3.0/")]
    public partial class ReferenceType
    {
        /// <summary>
        /// The @ escapes the C# keyword; the XML attribute is named "ref". XmlSerializer does not
        /// resolve it: a ref of "P1" only names the object whose id is "P1", and the reader has to
        /// do the match.
        /// </summary>
        [XmlAttribute(Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://release.niem.gov/niem/structures/3.0/")] public string @ref { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")]
    public partial class TextType
    {
        /// <summary>
        /// Plain text content; many niem-core elements below reuse this one type for unrelated
        /// fields.
        /// </summary>
        [XmlText] public string Value { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")]
    public partial class PersonNameTextType
    {
        [XmlText] public string Value { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")]
    public partial class DateType : ObjectType
    {
        /// <summary>
        /// The proxy date sits in a child element named Date, so IdentificationEffectiveDate is
        /// written as IdentificationEffectiveDate/Date rather than as bare text.
        /// </summary>
        [XmlElement("Date", Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public date Item { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")]
    public partial class MeasureType : ObjectType
    {
        /// <summary>
        /// The measure value is carried as text only; this type has no member for a unit.
        /// </summary>
        [XmlElement("MeasureValueText", Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public TextType Item { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")]
    public partial class AmountType : ObjectType
    {
        /// <summary>
        /// Nests one level deeper than the proxy types: the Amount child element holds the number
        /// as its text.
        /// </summary>
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public @decimal Amount { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")]
    public partial class StatusType : ObjectType
    {
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public TextType StatusDescriptionText { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")]
    public partial class JurisdictionType : ObjectType
    {
        /// <summary>
        /// Only the state code is carried; it is written in the niem-core namespace like the other
        /// members.
        /// </summary>
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public TextType LocationStateUSPostalServiceCode { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")]
    public partial class IdentificationType : ObjectType
    {
        /// <summary>
        /// Uses the proxy string, not TextType, so the id is written in the proxy element type
        /// while the dates and jurisdiction use niem-core types.
        /// </summary>
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public @string IdentificationID { get; set; }
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public DateType IdentificationEffectiveDate { get; set; }
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public DateType IdentificationExpirationDate { get; set; }
        /// <summary>
        /// Null members are left out of the output by XmlSerializer, so an identification without a
        /// jurisdiction simply has no such element.
        /// </summary>
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public JurisdictionType IdentificationJurisdiction { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")]
    public partial class OrganizationType : ObjectType
    {
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public TextType OrganizationName { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")]
    public partial class TelephoneNumberType : ObjectType
    {
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public TextType TelephoneNumberFullID { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")]
    public partial class AddressType : ObjectType
    {
        /// <summary>
        /// Every address member is optional in the same way: a null property writes no element, and
        /// elements are written in declaration order, full text first.
        /// </summary>
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public TextType AddressFullText { get; set; }
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public TextType LocationCityName { get; set; }
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public TextType LocationCountyCode { get; set; }
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public TextType LocationStateUSPostalServiceCode { get; set; }
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public TextType LocationPostalCode { get; set; }
        /// <summary>
        /// The telephone number nests inside the address instead of beside it in the contact
        /// information.
        /// </summary>
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public TelephoneNumberType ContactTelephoneNumber { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")]
    public partial class ContactInformationType : ObjectType
    {
        /// <summary>
        /// The array maps to repeated ContactMailingAddress elements with no wrapping element; a
        /// null or empty array writes none.
        /// </summary>
        [XmlElement("ContactMailingAddress", Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public AddressType[] Items { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/domains/jxdm/5.0/")]
    public partial class CourtType : OrganizationType
    {
        /// <summary>
        /// XmlSerializer writes base-class members first, so OrganizationName comes before
        /// CourtName in the output.
        /// </summary>
        [XmlElement(Namespace = "http://release.niem.gov/niem/domains/jxdm/5.0/")] public TextType CourtName { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/domains/jxdm/5.0/")]
    public partial class DriverLicenseType : ObjectType
    {
        /// <summary>
        /// The license number, dates and jurisdiction all come from the shared IdentificationType
        /// nested inside.
        /// </summary>
        [XmlElement(Namespace = "http://release.niem.gov/niem/domains/jxdm/5.0/")] public IdentificationType DriverLicenseIdentification { get; set; }
    }

    [XmlType(Namespace = "http://release.niem.gov/niem/domains/jxdm/5.0/")]
    public partial class PersonAugmentationType : AugmentationType
    {
        /// <summary>
        /// An augmentation derives from ObjectType through AugmentationType, so it can carry its
        /// own structures:id.
        /// </summary>
        [XmlElement(Namespace = "http://release.niem.gov/niem/domains/jxdm/5.0/")] public DriverLicenseType DriverLicense { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/citationCodes/1.0")]
    public partial class SEXCodeType
    {
        /// <summary>
        /// This and the following code types hold their code as bare text; nothing here checks the
        /// text against a code list, so any value is written and read as is.
        /// </summary>
        [XmlText] public string Value { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/citationCodes/1.0")]
    public partial class RACCodeType
    {
        [XmlText] public string Value { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/citationCodes/1.0")]
    public partial class EYECodeType
    {
        [XmlText] public string Value { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/citationCodes/1.0")]
    public partial class HAICodeType
    {
        [XmlText] public string Value { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/citationCodes/1.0")]
    public partial class DrivingLicenseCommercialClassType
    {
        [XmlText] public string Value { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/citationCodes/1.0")]
    public partial class DirectionCodeType
    {
        [XmlText] public string Value { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/citationCodes/1.0")]
    public partial class RoadType
    {
        [XmlText] public string Value { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/citationCodes/1.0")]
    public partial class OffenseCodeType
    {
        [XmlText] public string Value { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/citationCodes/1.0")]
    public partial class ViolationCodeType
    {
        [XmlText] public string Value { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/citationCodes/1.0")]
    public partial class CMVOveloadedType
    {
        [XmlText] public string Value { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/citationCodes/1.0")]
    public partial class CommercialCarrierUSDOTNumberType
    {
        [XmlText] public string Value { get; set; }
    }

    /// <summary>Citation vehicle type codes: 2 a commercial vehicle, 3 a motorcycle.</summary>
    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/citationCodes/1.0")]
    public enum VehicleTypeSimpleType
    {
        /// <summary>
        /// Item1 is the enum's default value 0, so a VehicleTypeCode whose Value was never set is
        /// still written as "1". XmlEnum maps each member to its digit text.
        /// </summary>
        [XmlEnum("1")] Item1,
        [XmlEnum("2")] Item2,
        /// <summary>
        /// Reading any text other than "1", "2" or "3" makes XmlSerializer throw, because no member
        /// maps to it.
        /// </summary>
        [XmlEnum("3")] Item3,
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/citationCodes/1.0")]
    public partial class VehicleTypeCode
    {
        [XmlText] public VehicleTypeSimpleType Value { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")]
    public partial class CourtCodeType : ObjectType
    {
        /// <summary>
        /// The court code is a TextType nested under an element of the extension namespace.
        /// </summary>
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public TextType CourtCode { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")]
    public partial class IncidentAreaType : ObjectType
    {
        /// <summary>
        /// The flag is a proxy boolean, so the element holds its value as child text, and a null
        /// flag writes no element at all.
        /// </summary>
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public boolean IsSchool { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")]
    public partial class ECourtAppearanceType : CourtAppearanceType
    {
        /// <summary>
        /// These extension members are written after the members inherited from
        /// CourtAppearanceType, since base-class members come first.
        /// </summary>
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public CourtCodeType CourtTypeCode { get; set; }
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public boolean CourtAppearanceMandatoryFlag { get; set; }
    }

    /// <summary>The citation of the exchange: the NIEM citation with the extension elements.</summary>
    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")]
    public partial class ECitationType : CitationType
    {
        /// <summary>
        /// Each member below is in the extension namespace and is written after the inherited
        /// citation members, in the order declared here.
        /// </summary>
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public TextType CrashSeverityCode { get; set; }
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public ECourtAppearanceType CourtAppearance { get; set; }
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public DriverLicenseStatusType DriverLicenseStatus { get; set; }
        /// <summary>
        /// Null members are skipped on output, so a citation with no intoxication data has no
        /// CitationIntoxication element.
        /// </summary>
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public OVI CitationIntoxication { get; set; }
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public IncidentAreaType IncidentArea { get; set; }
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public VehicleSpeed Speed { get; set; }
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public CitationVehicleType CitationVehicle { get; set; }
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public boolean ConstructionZoneIndicator { get; set; }
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public TextType FinancialResponsibilityProofCode { get; set; }
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public TextType Remarks { get; set; }
    }

    /// <summary>Root of a citation exchange document (one citation, its persons, contact information and vehicle).</summary>
    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange/1.0")]
    [XmlRoot("CitationBatchDocument", Namespace = "http://citations.example/NIEM/eCitation/CitationExchange/1.0", IsNullable = false)]
    public partial class CitationBatchDocumentType
    {
        /// <summary>
        /// One citation per document; the persons, contact information and vehicle sit beside it as
        /// siblings, not inside it.
        /// </summary>
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public ECitationType Citation { get; set; }
        /// <summary>
        /// Maps to repeated Person elements directly under the root with no wrapper; a null array
        /// writes none.
        /// </summary>
        [XmlElement("Person", Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public PersonType1[] Person { get; set; }
        /// <summary>
        /// Unlike its siblings, this element is in the niem-core namespace, so a reader that
        /// matches the extension namespace here finds nothing.
        /// </summary>
        [XmlElement("ContactInformation", Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public ContactInformationType[] ContactInformation { get; set; }
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")] public VehicleType Vehicle { get; set; }
    }

    /// <summary>Status of a submitted citation.</summary>
    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/CitationResponse/1.0")]
    public enum CaseFilingStatusTextType
    {
        /// <summary>
        /// Without XmlEnum the XML text is the member name itself, so "Success" and "Failed" must
        /// match case exactly when read; Success is the default value 0, so an unset StatusText is
        /// written as Success.
        /// </summary>
        Success,
        Failed,
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/CitationResponse/1.0")]
    public partial class StatusAugmentationType : AugmentationType
    {
        /// <summary>
        /// The reasons map to repeated StatusReasonText elements, so a failure can carry any number
        /// of them, including none.
        /// </summary>
        [XmlElement("StatusReasonText", Namespace = "http://citations.example/NIEM/eCitation/CitationResponse/1.0")] public TextType[] StatusReasonText { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/CitationResponse/1.0")]
    public partial class CitationStatusType
    {
        /// <summary>
        /// A value type, so it is always written; only the augmentation below can be left out by
        /// leaving it null.
        /// </summary>
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationResponse/1.0")] public CaseFilingStatusTextType StatusText { get; set; }
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationResponse/1.0")] public StatusAugmentationType StatusAugmentation { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/CitationResponse/1.0")]
    public partial class CitationType_Resp
    {
        /// <summary>
        /// Written in the niem-core namespace although the enclosing type belongs to the response
        /// namespace.
        /// </summary>
        [XmlElement(Namespace = "http://release.niem.gov/niem/niem-core/3.0/")] public IdentificationType ActivityIdentification { get; set; }
        /// <summary>
        /// Written in the jxdm namespace, reusing the plain OrganizationType, so only the agency
        /// name is carried.
        /// </summary>
        [XmlElement(Namespace = "http://release.niem.gov/niem/domains/jxdm/5.0/")] public OrganizationType CitationAgency { get; set; }
    }

    [XmlType(Namespace = "http://citations.example/NIEM/eCitation/CitationResponse/1.0")]
    [XmlRoot("CitationResponse", Namespace = "http://citations.example/NIEM/eCitation/CitationResponse/1.0", IsNullable = false)]
    public partial class CitationResponseType
    {
        /// <summary>
        /// The element name "Citation" given here, not the property name Citation_resp, is what is
        /// written and matched when read.
        /// </summary>
        [XmlElement("Citation", Namespace = "http://citations.example/NIEM/eCitation/CitationResponse/1.0")] public CitationType_Resp Citation_resp { get; set; }
        /// <summary>
        /// The element is written as lower-case "status", taken from the property name, so a reader
        /// must match that spelling exactly.
        /// </summary>
        [XmlElement(Namespace = "http://citations.example/NIEM/eCitation/CitationResponse/1.0")] public CitationStatusType status { get; set; }
    }
}
