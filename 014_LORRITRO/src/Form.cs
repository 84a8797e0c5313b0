/*
 * Gives the shape of the e-citation form XML for XmlSerializer. Form is the root element, each
 * section class is a child element named after its property, and FormCodeDescription holds code
 * and description pairs. Deserialising a document into Form yields nested objects. Absent elements
 * leave reference and nullable properties null, and leave non-nullable DateTime at
 * DateTime.MinValue.
 */
using System;
using System.Xml.Serialization;

namespace LORRITRO
{
    // The APS e-citation form ("Form" XML of the UNC/FTP folders and of the API's v3/form_data), written
    // from what APSDAL reads of it. Coded values carry a Code and a Description.

    [XmlRoot("Form")]
    public class Form
    {
        /// <summary>
        /// Element names follow the property names (for example Officer, not FormOfficer), because
        /// no XmlElement attribute renames them.
        /// </summary>
        public FormMetaData FormMetaData { get; set; }
        public FormOfficer Officer { get; set; }
        public FormDefendant Defendant { get; set; }
        public FormVehicle Vehicle { get; set; }
        public FormLocation Location { get; set; }
        public FormCourt Court { get; set; }
        public FormIncidentConditions IncidentConditions { get; set; }
        public FormViolation Violation { get; set; }
    }

    /// <summary>A coded value of the form: the code and its text.</summary>
    public class FormCodeDescription
    {
        public string Code { get; set; }
        public string Description { get; set; }
    }

    public class FormMetaData
    {
        public string FormNumber { get; set; }
        /// <summary>
        /// This property is non-nullable, so a missing element leaves DateTime.MinValue, and an
        /// element with empty content makes deserialisation throw.
        /// </summary>
        public DateTime IncidentDate { get; set; }
        public string CustomerId { get; set; }
    }

    public class FormOfficer
    {
        public string BadgeNumber { get; set; }
        public string FirstName { get; set; }
        public string MiddleName { get; set; }
        public string LastName { get; set; }
    }

    public class FormDefendant
    {
        public string FirstName { get; set; }
        public string MiddleName { get; set; }
        public string LastName { get; set; }
        /// <summary>
        /// A nullable date is null when its element is absent or marked xsi:nil.
        /// </summary>
        public DateTime? DateOfBirth { get; set; }
        public FormCodeDescription Gender { get; set; }
        public FormCodeDescription Race { get; set; }
        /// <summary>
        /// Weight and height are kept as text, so no unit or number format is enforced on them.
        /// </summary>
        public string Weight { get; set; }
        public string Height { get; set; }
        public FormCodeDescription EyeColor { get; set; }
        public FormCodeDescription HairColor { get; set; }
        public FormCodeDescription DriversLicenseClass { get; set; }
        public string DriversLicenseNumber { get; set; }
        public FormCodeDescription DriversLicenseState { get; set; }
        public DateTime? ExpiryDate { get; set; }
        public string AddressStreet { get; set; }
        public string AddressCity { get; set; }
        public FormCodeDescription AddressState { get; set; }
        public string AddressZipCode { get; set; }
        public string PhoneNumber { get; set; }
    }

    public class FormVehicle
    {
        public FormCodeDescription Type { get; set; }
        public FormCodeDescription CommercialVehicle { get; set; }
        public FormCodeDescription Hazmat { get; set; }
        public FormCodeDescription Passenger { get; set; }
        public FormCodeDescription Color { get; set; }
        /// <summary>
        /// Years are strings, so values such as "2019", or blanks, pass through unparsed.
        /// </summary>
        public string Year { get; set; }
        public string RegistrationYear { get; set; }
        public FormCodeDescription Make { get; set; }
        public string RegistrationNumber { get; set; }
        public FormCodeDescription RegistrationState { get; set; }
    }

    public class FormLocation
    {
        public FormCodeDescription County { get; set; }
        public FormCodeDescription City { get; set; }
        /// <summary>
        /// Direction has the same Code and Description members as FormCodeDescription but its own
        /// type, and both serialise as the same child elements.
        /// </summary>
        public FormLocationDirection Direction { get; set; }
        public string Miles { get; set; }
        public string MilePost { get; set; }
        public FormCodeDescription Street { get; set; }
    }

    public class FormLocationDirection
    {
        public string Code { get; set; }
        public string Description { get; set; }
    }

    public class FormCourt
    {
        public FormCodeDescription Name { get; set; }
        public DateTime? ArrestDate { get; set; }
        public DateTime? AppearanceDate { get; set; }
        public FormCodeDescription State { get; set; }
        public FormCodeDescription City { get; set; }
        public string ZipCode { get; set; }
        public FormCodeDescription LicenseDisplayed { get; set; }
    }

    public class FormIncidentConditions
    {
        public FormCodeDescription Accident { get; set; }
        public FormCodeDescription Injury { get; set; }
        public FormCodeDescription Fatality { get; set; }
        /// <summary>
        /// XmlArrayItem makes RoadSurface a wrapper element holding repeated RoadSurface children,
        /// each carrying Code and Description; when the wrapper is absent, the array stays null.
        /// </summary>
        [XmlArrayItem("RoadSurface")]
        public FormCodeDescription[] RoadSurface { get; set; }
    }

    public class FormViolation
    {
        public string ViolationCode { get; set; }
        public string Description { get; set; }
        /// <summary>
        /// Speeds and the test result are text, so any numeric comparison has to parse them first.
        /// </summary>
        public string ActualSpeed { get; set; }
        public string PostedSpeed { get; set; }
        public string DuiTestResult { get; set; }
        public string Remarks { get; set; }
    }
}
