namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/niem-core/3.0/")]
    [System.Xml.Serialization.XmlRootAttribute("PersonContactInformationAssociation", Namespace="http://release.niem.gov/niem/niem-core/3.0/", IsNullable=false)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class PersonContactInformationAssociationType : AssociationType1 {
        private ReferenceType personReferenceField;

        private ReferenceType contactInformationReferenceField;

        /// <remarks/>
        public ReferenceType PersonReference
        {
            get
            {
                return this.personReferenceField;
            }
            set
            {
                this.personReferenceField = value;
            }
        }

        /// <remarks/>
        public ReferenceType ContactInformationReference
        {
            get
            {
                return this.contactInformationReferenceField;
            }
            set
            {
                this.contactInformationReferenceField = value;
            }
        }
    }
}
