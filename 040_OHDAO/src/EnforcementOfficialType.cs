namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(EnforcementOfficialType1))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/")]
    [System.Xml.Serialization.XmlRootAttribute("CitationIssuingOfficial", Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/", IsNullable=false)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class EnforcementOfficialType : ObjectType {
        private PersonNameTextType personFullNameField;

        private IdentificationType enforcementOfficialBadgeIdentificationField;

        private TextType enforcementOfficialAreaField;

        private TextType enforcementOfficialPostField;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://release.niem.gov/niem/niem-core/3.0/")]
        public PersonNameTextType PersonFullName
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

        /// <remarks/>
        public IdentificationType EnforcementOfficialBadgeIdentification
        {
            get
            {
                return this.enforcementOfficialBadgeIdentificationField;
            }
            set
            {
                this.enforcementOfficialBadgeIdentificationField = value;
            }
        }

        /// <remarks/>
        public TextType EnforcementOfficialArea
        {
            get
            {
                return this.enforcementOfficialAreaField;
            }
            set
            {
                this.enforcementOfficialAreaField = value;
            }
        }

        /// <remarks/>
        public TextType EnforcementOfficialPost
        {
            get
            {
                return this.enforcementOfficialPostField;
            }
            set
            {
                this.enforcementOfficialPostField = value;
            }
        }
    }
}
