namespace Oasis.LegalXml.CourtFiling.v40.Civil {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CivilCase-4.0", TypeName="DecedentEstateCaseType")]
    [System.Xml.Serialization.XmlRootAttribute("DecedentEstateCase", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CivilCase-4.0", IsNullable=false, ElementName="DecedentEstateCaseType")]
    public class DecedentEstateCaseType : Niem.Structures.v20.ComplexObjectType {
        
        private Niem.NiemCore.v20.PersonNameTextType personFullNameField;
        
        private Niem.NiemCore.v20.DateType personDeathDateField;
        
        private Niem.NiemCore.v20.DateType willFilingDateField;
        
        public DecedentEstateCaseType() {
        }
        
        public DecedentEstateCaseType(Niem.NiemCore.v20.PersonNameTextType personFullName, Niem.NiemCore.v20.DateType personDeathDate, Niem.NiemCore.v20.DateType willFilingDate) {
            this.personFullNameField = personFullName;
            this.personDeathDateField = personDeathDate;
            this.willFilingDateField = willFilingDate;
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, Order=0)]
        public Niem.NiemCore.v20.PersonNameTextType PersonFullName {
            get {
                return this.personFullNameField;
            }
            set {
                if ((object.ReferenceEquals(this.personFullNameField, value) != true)) {
                    this.personFullNameField = value;
                    this.RaisePropertyChanged("PersonFullName");
                }
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, Order=1)]
        public Niem.NiemCore.v20.DateType PersonDeathDate {
            get {
                return this.personDeathDateField;
            }
            set {
                if ((object.ReferenceEquals(this.personDeathDateField, value) != true)) {
                    this.personDeathDateField = value;
                    this.RaisePropertyChanged("PersonDeathDate");
                }
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public Niem.NiemCore.v20.DateType WillFilingDate {
            get {
                return this.willFilingDateField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("WillFilingDate");
                }
                if ((object.ReferenceEquals(this.willFilingDateField, value) != true)) {
                    this.willFilingDateField = value;
                    this.RaisePropertyChanged("WillFilingDate");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.Civil {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CivilCase-4.0", TypeName="FiduciaryCaseType")]
    [System.Xml.Serialization.XmlRootAttribute("FiduciaryCase", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CivilCase-4.0", IsNullable=false, ElementName="FiduciaryCaseType")]
    public class FiduciaryCaseType : Niem.Structures.v20.ComplexObjectType {
        
        private Niem.NiemCore.v20.TextType fiduciaryTypeCodeField;
        
        private Niem.NiemCore.v20.TextType personFiduciaryAssociationTypeTextField;
        
        public FiduciaryCaseType() {
        }
        
        public FiduciaryCaseType(Niem.NiemCore.v20.TextType fiduciaryTypeCode, Niem.NiemCore.v20.TextType personFiduciaryAssociationTypeText) {
            this.fiduciaryTypeCodeField = fiduciaryTypeCode;
            this.personFiduciaryAssociationTypeTextField = personFiduciaryAssociationTypeText;
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public Niem.NiemCore.v20.TextType FiduciaryTypeCode {
            get {
                return this.fiduciaryTypeCodeField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("FiduciaryTypeCode");
                }
                if ((object.ReferenceEquals(this.fiduciaryTypeCodeField, value) != true)) {
                    this.fiduciaryTypeCodeField = value;
                    this.RaisePropertyChanged("FiduciaryTypeCode");
                }
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public Niem.NiemCore.v20.TextType PersonFiduciaryAssociationTypeText {
            get {
                return this.personFiduciaryAssociationTypeTextField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("PersonFiduciaryAssociationTypeText");
                }
                if ((object.ReferenceEquals(this.personFiduciaryAssociationTypeTextField, value) != true)) {
                    this.personFiduciaryAssociationTypeTextField = value;
                    this.RaisePropertyChanged("PersonFiduciaryAssociationTypeText");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.Civil {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CivilCase-4.0", TypeName="PersonFiduciaryAssociationType")]
    [System.Xml.Serialization.XmlRootAttribute("PersonFiduciaryAssociation", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CivilCase-4.0", IsNullable=false, ElementName="PersonFiduciaryAssociationType")]
    public class PersonFiduciaryAssociationType : Niem.NiemCore.v20.PersonAssociationType {
        
        private Niem.NiemCore.v20.TextType personFiduciaryAssociationTypeTextField;
        
        public PersonFiduciaryAssociationType() {
        }
        
        public PersonFiduciaryAssociationType(Niem.NiemCore.v20.TextType personFiduciaryAssociationTypeText) {
            this.personFiduciaryAssociationTypeTextField = personFiduciaryAssociationTypeText;
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public Niem.NiemCore.v20.TextType PersonFiduciaryAssociationTypeText {
            get {
                return this.personFiduciaryAssociationTypeTextField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("PersonFiduciaryAssociationTypeText");
                }
                if ((object.ReferenceEquals(this.personFiduciaryAssociationTypeTextField, value) != true)) {
                    this.personFiduciaryAssociationTypeTextField = value;
                    this.RaisePropertyChanged("PersonFiduciaryAssociationTypeText");
                }
            }
        }
    }
}
