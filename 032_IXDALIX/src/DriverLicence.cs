/*
 * Maps a driver licence record to XML in the jxdm 3.0.3 namespace for XmlSerializer. DriverLicense
 * is the only class here marked as a root element. It holds an authorization ID block and a permit
 * block as child objects, next to an expiry date and a commercial status code. Every class is a
 * plain property bag whose accessors pass values straight through with no checks, so any
 * validation falls to callers or the schema.
 */
namespace IXDALIX
{
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3", IsNullable = false)]
    public partial class DriverLicense
    {

        /// <summary>
        /// Stays null until set, and a null child object is left out of the serialized output.
        /// </summary>
        private DriverLicenseDriverAuthorizationIDDetailed driverAuthorizationIDDetailedField;

        /// <summary>
        /// Nullable because DateTime is a value type and could not otherwise be absent;
        /// XmlSerializer writes a null value as an element marked xsi:nil rather than dropping it.
        /// </summary>
        private System.Nullable<System.DateTime> driverAuthorizationExpirationDateField;

        private string driverLicenseCommercialStatusCodeField;

        private DriverLicenseDriverLicensePermit driverLicensePermitField;

        /// <summary>
        /// The element name contains a dot, which a C# identifier cannot, so the name is given here
        /// instead of being taken from the property.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("DriverAuthorizationID.Detailed")]
        public DriverLicenseDriverAuthorizationIDDetailed DriverAuthorizationIDDetailed
        {
            get
            {
                return this.driverAuthorizationIDDetailedField;
            }
            set
            {
                this.driverAuthorizationIDDetailedField = value;
            }
        }

        /// <summary>
        /// DataType date makes XmlSerializer write only the date part, so 2025-03-01T17:30 is
        /// written as 2025-03-01 and the time is lost on a round trip.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType = "date")]
        public System.Nullable<System.DateTime> DriverAuthorizationExpirationDate
        {
            get
            {
                return this.driverAuthorizationExpirationDateField;
            }
            set
            {
                this.driverAuthorizationExpirationDateField = value;
            }
        }

        /// <summary>
        /// With no attribute, the element takes the property name and the class namespace; the code
        /// is free text and is not checked against any code list.
        /// </summary>
        public string DriverLicenseCommercialStatusCode
        {
            get
            {
                return this.driverLicenseCommercialStatusCodeField;
            }
            set
            {
                this.driverLicenseCommercialStatusCodeField = value;
            }
        }

        public DriverLicenseDriverLicensePermit DriverLicensePermit
        {
            get
            {
                return this.driverLicensePermitField;
            }
            set
            {
                this.driverLicensePermitField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class DriverLicenseDriverAuthorizationIDDetailed
    {

        private string idField;

        private string iDIssuingAuthorityTextField;

        private string iDJurisdictionCodencicLISField;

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

        public string IDIssuingAuthorityText
        {
            get
            {
                return this.iDIssuingAuthorityTextField;
            }
            set
            {
                this.iDIssuingAuthorityTextField = value;
            }
        }

        /// <summary>
        /// The dotted element name again needs an explicit attribute, while the property name drops
        /// the dot.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("IDJurisdictionCode.ncicLIS")]
        public string IDJurisdictionCodencicLIS
        {
            get
            {
                return this.iDJurisdictionCodencicLISField;
            }
            set
            {
                this.iDJurisdictionCodencicLISField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class DriverLicenseDriverLicensePermit
    {

        /// <summary>
        /// The permit block's only field; if it is null while the block is set, the permit element
        /// is written empty.
        /// </summary>
        private string driverLicensePermitClassificationTextField;

        public string DriverLicensePermitClassificationText
        {
            get
            {
                return this.driverLicensePermitClassificationTextField;
            }
            set
            {
                this.driverLicensePermitClassificationTextField = value;
            }
        }
    }

}
