/*
 * Wraps a mailing address postal code as an ID element under an anonymous XML type in the jxdm
 * 3.0.3 namespace.
 */
namespace IXDALIX
{
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    public partial class PrimaryContactInformationContactMailingAddressLocationPostalCodeID
    {
        private string idField;

        /// <summary>
        /// Kept as a string, so leading zeros survive.
        /// </summary>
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

}
