namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/niem-core/3.0/")]
    [System.Xml.Serialization.XmlRootAttribute("PersonName", Namespace="http://release.niem.gov/niem/niem-core/3.0/", IsNullable=true)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class PersonNameType : ObjectType {
        private PersonNameTextType personGivenNameField;

        private PersonNameTextType personMiddleNameField;

        private PersonNameTextType personSurNameField;

        private TextType personNameSuffixTextField;

        /// <remarks/>
        public PersonNameTextType PersonGivenName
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

        /// <remarks/>
        public PersonNameTextType PersonMiddleName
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

        /// <remarks/>
        public PersonNameTextType PersonSurName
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

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public TextType PersonNameSuffixText
        {
            get
            {
                return this.personNameSuffixTextField;
            }
            set
            {
                this.personNameSuffixTextField = value;
            }
        }
    }
}
