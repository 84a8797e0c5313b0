namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PersonType1))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/niem-core/3.0/")]
    [System.Xml.Serialization.XmlRootAttribute("EntityPerson", Namespace="http://release.niem.gov/niem/niem-core/3.0/", IsNullable=false)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class PersonType : ObjectType {
        private DateType personBirthDateField;

        private LocationType personBirthLocationField;

        private EYECodeType itemField;

        private HAICodeType item1Field;

        private PersonNameType personNameField;

        private SEXCodeType item2Field;

        private RACCodeType item3Field;

        private IdentificationType personSSNIdentificationField;

        private TextType personWeightDescriptionTextField;

        private TextType personHeightDescriptionTextField;

        /// <remarks/>
        public DateType PersonBirthDate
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

        /// <remarks/>
        public LocationType PersonBirthLocation
        {
            get
            {
                return this.personBirthLocationField;
            }
            set
            {
                this.personBirthLocationField = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("PersonEyeColorCode")]
        public EYECodeType PersonEyeColorCode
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

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("PersonHairColorCode")]
        public HAICodeType PersonHairColorCode
        {
            get
            {
                return this.item1Field;
            }
            set
            {
                this.item1Field = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public PersonNameType PersonName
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

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("PersonSexCode")]
        public SEXCodeType PersonSexCode
        {
            get
            {
                return this.item2Field;
            }
            set
            {
                this.item2Field = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("PersonRaceCode")]
        public RACCodeType PersonRaceCode
        {
            get
            {
                return this.item3Field;
            }
            set
            {
                this.item3Field = value;
            }
        }

        /// <remarks/>
        public IdentificationType PersonSSNIdentification
        {
            get
            {
                return this.personSSNIdentificationField;
            }
            set
            {
                this.personSSNIdentificationField = value;
            }
        }

        /// <remarks/>
        public TextType PersonWeightDescriptionText
        {
            get
            {
                return this.personWeightDescriptionTextField;
            }
            set
            {
                this.personWeightDescriptionTextField = value;
            }
        }

        /// <remarks/>
        public TextType PersonHeightDescriptionText
        {
            get
            {
                return this.personHeightDescriptionTextField;
            }
            set
            {
                this.personHeightDescriptionTextField = value;
            }
        }
    }
}
