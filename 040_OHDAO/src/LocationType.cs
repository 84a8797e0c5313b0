namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CitationLocationType))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/niem-core/3.0/")]
    [System.Xml.Serialization.XmlRootAttribute("CitationIssuedLocation", Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/", IsNullable=false)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class LocationType : ObjectType {
        private AddressType itemField;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Address")]
        public AddressType Item
        {
            get
            {
                return this.itemField;
            }
            set
            {
                this.itemField = value;
            }
        }
    }
}
