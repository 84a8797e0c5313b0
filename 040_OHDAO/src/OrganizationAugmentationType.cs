namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/")]
    [System.Xml.Serialization.XmlRootAttribute("OrganizationAugmentation", Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/", IsNullable=false)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class OrganizationAugmentationType : AugmentationType {
        private JurisdictionType[] organizationJurisdictionField;

        private IdentificationType organizationORIIdentificationField;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("OrganizationJurisdiction")]
        public JurisdictionType[] OrganizationJurisdiction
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

        /// <remarks/>
        public IdentificationType OrganizationORIIdentification
        {
            get
            {
                return this.organizationORIIdentificationField;
            }
            set
            {
                this.organizationORIIdentificationField = value;
            }
        }
    }
}
