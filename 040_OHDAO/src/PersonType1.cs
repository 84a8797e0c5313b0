namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="PersonType", Namespace="http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")]
    [System.Xml.Serialization.XmlRootAttribute("Person", Namespace="http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0", IsNullable=false)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class PersonType1 : PersonType {
        private PersonAugmentationType personAugmentationField;

        private DrivingLicenseCommercialClassType drivingLicenseCommercialClassCodeField;

        private @string endorsementRestrictionsCodeField;

        private boolean documentAttachedField;

        private boolean accompanyingCriminalChargeField;

        private boolean addressVerifiedField;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/")]
        public PersonAugmentationType PersonAugmentation
        {
            get
            {
                return this.personAugmentationField;
            }
            set
            {
                this.personAugmentationField = value;
            }
        }

        /// <remarks/>
        public DrivingLicenseCommercialClassType DrivingLicenseCommercialClassCode
        {
            get
            {
                return this.drivingLicenseCommercialClassCodeField;
            }
            set
            {
                this.drivingLicenseCommercialClassCodeField = value;
            }
        }

        /// <remarks/>
        public @string EndorsementRestrictionsCode
        {
            get
            {
                return this.endorsementRestrictionsCodeField;
            }
            set
            {
                this.endorsementRestrictionsCodeField = value;
            }
        }

        /// <remarks/>
        public boolean DocumentAttached
        {
            get
            {
                return this.documentAttachedField;
            }
            set
            {
                this.documentAttachedField = value;
            }
        }

        /// <remarks/>
        public boolean AccompanyingCriminalCharge
        {
            get
            {
                return this.accompanyingCriminalChargeField;
            }
            set
            {
                this.accompanyingCriminalChargeField = value;
            }
        }

        /// <remarks/>
        public boolean AddressVerified
        {
            get
            {
                return this.addressVerifiedField;
            }
            set
            {
                this.addressVerifiedField = value;
            }
        }
    }
}
