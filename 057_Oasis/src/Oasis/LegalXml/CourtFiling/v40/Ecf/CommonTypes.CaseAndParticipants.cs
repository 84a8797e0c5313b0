namespace Oasis.LegalXml.CourtFiling.v40.Ecf {
    using Niem.Structures.v20;
    using Niem.NiemCore.v20;
    // ECF 4.0 common types (urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0) that the generated set refers to.
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="CaseAugmentationType")]
    [System.Xml.Serialization.XmlRootAttribute("CaseAugmentation", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false)]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CaseAugmentationType2))]
    public class CaseAugmentationType : AugmentationType {
        
        private System.Collections.Generic.List<CaseParticipantType> caseParticipantField;
        
        private System.Collections.Generic.List<OrganizationAssociationType> organizationAssociationField;
        
        private System.Collections.Generic.List<PersonOrganizationAssociationType> personOrganizationAssociationField;
        
        private System.Collections.Generic.List<RelatedCaseAssociationType> relatedCaseAssociationField;
        
        private System.Collections.Generic.List<EntityType> caseOtherEntityAttorneyField;
        
        private System.Collections.Generic.List<AliasType> aliasField;
        
        public CaseAugmentationType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseParticipant", Order=0)]
        public System.Collections.Generic.List<CaseParticipantType> CaseParticipant {
            get {
                return this.caseParticipantField;
            }
            set {
                if ((object.ReferenceEquals(this.caseParticipantField, value) != true)) {
                    this.caseParticipantField = value;
                    this.RaisePropertyChanged("CaseParticipant");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("OrganizationAssociation", Order=1)]
        public System.Collections.Generic.List<OrganizationAssociationType> OrganizationAssociation {
            get {
                return this.organizationAssociationField;
            }
            set {
                if ((object.ReferenceEquals(this.organizationAssociationField, value) != true)) {
                    this.organizationAssociationField = value;
                    this.RaisePropertyChanged("OrganizationAssociation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PersonOrganizationAssociation", Order=2)]
        public System.Collections.Generic.List<PersonOrganizationAssociationType> PersonOrganizationAssociation {
            get {
                return this.personOrganizationAssociationField;
            }
            set {
                if ((object.ReferenceEquals(this.personOrganizationAssociationField, value) != true)) {
                    this.personOrganizationAssociationField = value;
                    this.RaisePropertyChanged("PersonOrganizationAssociation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("RelatedCaseAssociation", Order=3)]
        public System.Collections.Generic.List<RelatedCaseAssociationType> RelatedCaseAssociation {
            get {
                return this.relatedCaseAssociationField;
            }
            set {
                if ((object.ReferenceEquals(this.relatedCaseAssociationField, value) != true)) {
                    this.relatedCaseAssociationField = value;
                    this.RaisePropertyChanged("RelatedCaseAssociation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseOtherEntityAttorney", Order=4)]
        public System.Collections.Generic.List<EntityType> CaseOtherEntityAttorney {
            get {
                return this.caseOtherEntityAttorneyField;
            }
            set {
                if ((object.ReferenceEquals(this.caseOtherEntityAttorneyField, value) != true)) {
                    this.caseOtherEntityAttorneyField = value;
                    this.RaisePropertyChanged("CaseOtherEntityAttorney");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Alias", Order=5)]
        public System.Collections.Generic.List<AliasType> Alias {
            get {
                return this.aliasField;
            }
            set {
                if ((object.ReferenceEquals(this.aliasField, value) != true)) {
                    this.aliasField = value;
                    this.RaisePropertyChanged("Alias");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="CaseParticipantType")]
    [System.Xml.Serialization.XmlRootAttribute("CaseParticipant", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false)]
    public class CaseParticipantType : EntityType {
        
        private TextType caseParticipantRoleCodeField;
        
        public CaseParticipantType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseParticipantRoleCode", Order=0)]
        public TextType CaseParticipantRoleCode {
            get {
                return this.caseParticipantRoleCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.caseParticipantRoleCodeField, value) != true)) {
                    this.caseParticipantRoleCodeField = value;
                    this.RaisePropertyChanged("CaseParticipantRoleCode");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="PersonType")]
    [System.Xml.Serialization.XmlRootAttribute("EntityPerson", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false)]
    public class PersonType : Niem.NiemCore.v20.PersonType {
        
        private PersonAugmentationType personAugmentationField;
        
        public PersonType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PersonAugmentation", Order=0)]
        public PersonAugmentationType PersonAugmentation {
            get {
                return this.personAugmentationField;
            }
            set {
                if ((object.ReferenceEquals(this.personAugmentationField, value) != true)) {
                    this.personAugmentationField = value;
                    this.RaisePropertyChanged("PersonAugmentation");
                }
            }
        }
        
        /// <summary>
        /// A person from plain fields (see the NIEM person's constructor of the same shape).
        /// </summary>
        public PersonType(string id, string prefix, string givenName, string middleName, string surName, string suffix, string eportalUserId)
            : base(id, prefix, givenName, middleName, surName, suffix, eportalUserId) {
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="PersonAugmentationType")]
    [System.Xml.Serialization.XmlRootAttribute("PersonAugmentation", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false)]
    public class PersonAugmentationType : AugmentationType {
        
        private ElectronicServiceInformationType electronicServiceInformationField;
        
        private System.Collections.Generic.List<ContactInformationType> contactInformationField;
        
        private DriverLicenseType personDriverLicenseField;
        
        public PersonAugmentationType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ElectronicServiceInformation", Order=0)]
        public ElectronicServiceInformationType ElectronicServiceInformation {
            get {
                return this.electronicServiceInformationField;
            }
            set {
                if ((object.ReferenceEquals(this.electronicServiceInformationField, value) != true)) {
                    this.electronicServiceInformationField = value;
                    this.RaisePropertyChanged("ElectronicServiceInformation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ContactInformation", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<ContactInformationType> ContactInformation {
            get {
                return this.contactInformationField;
            }
            set {
                if ((object.ReferenceEquals(this.contactInformationField, value) != true)) {
                    this.contactInformationField = value;
                    this.RaisePropertyChanged("ContactInformation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PersonDriverLicense", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, Order=2)]
        public DriverLicenseType PersonDriverLicense {
            get {
                return this.personDriverLicenseField;
            }
            set {
                if ((object.ReferenceEquals(this.personDriverLicenseField, value) != true)) {
                    this.personDriverLicenseField = value;
                    this.RaisePropertyChanged("PersonDriverLicense");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="ElectronicServiceInformationType")]
    [System.Xml.Serialization.XmlRootAttribute("ElectronicServiceInformation", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false)]
    public class ElectronicServiceInformationType : ComplexObjectType {
        
        private IdentificationType serviceRecipientIDField;
        
        private IdentificationType receivingMDELocationIDField;
        
        private string receivingMDEProfileCodeField;
        
        public ElectronicServiceInformationType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ServiceRecipientID", Order=0)]
        public IdentificationType ServiceRecipientID {
            get {
                return this.serviceRecipientIDField;
            }
            set {
                if ((object.ReferenceEquals(this.serviceRecipientIDField, value) != true)) {
                    this.serviceRecipientIDField = value;
                    this.RaisePropertyChanged("ServiceRecipientID");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ReceivingMDELocationID", Order=1)]
        public IdentificationType ReceivingMDELocationID {
            get {
                return this.receivingMDELocationIDField;
            }
            set {
                if ((object.ReferenceEquals(this.receivingMDELocationIDField, value) != true)) {
                    this.receivingMDELocationIDField = value;
                    this.RaisePropertyChanged("ReceivingMDELocationID");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ReceivingMDEProfileCode", DataType="normalizedString", Order=2)]
        public string ReceivingMDEProfileCode {
            get {
                return this.receivingMDEProfileCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.receivingMDEProfileCodeField, value) != true)) {
                    this.receivingMDEProfileCodeField = value;
                    this.RaisePropertyChanged("ReceivingMDEProfileCode");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="InsuranceType")]
    [System.Xml.Serialization.XmlRootAttribute("Insurance", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false)]
    public class InsuranceType : Niem.NiemCore.v20.InsuranceType {
        
        public InsuranceType() {
        }
    }
}

namespace Oasis.LegalXml.CourtFiling.v40.Ecf {
    
    /// <summary>
    /// Choice identifier of the filing's case: which case element (by schema) the case object is written as.
    /// The first seven stand for the elements; the others are names the callers use, which the
    /// message classes read as the element they name.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IncludeInSchema=false)]
    public enum CaseTypeSelectionType {
        
        [System.Xml.Serialization.XmlEnumAttribute("http://niem.gov/niem/niem-core/2.0:Case")]
        NiemCase,
        
        [System.Xml.Serialization.XmlEnumAttribute("urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:AppellateCase-4.0:AppellateCase")]
        Appellate,
        
        [System.Xml.Serialization.XmlEnumAttribute("urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CitationCase-4.0:Case")]
        CitationCase,
        
        [System.Xml.Serialization.XmlEnumAttribute("urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CivilCase-4.0:Case")]
        CivilCase,
        
        [System.Xml.Serialization.XmlEnumAttribute("urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CriminalCase-4.0:Case")]
        CriminalCase,
        
        [System.Xml.Serialization.XmlEnumAttribute("urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DomesticCase-4.0:Case")]
        DomesticCase,
        
        [System.Xml.Serialization.XmlEnumAttribute("urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:JuvenileCase-4.0:Case")]
        JuvenileCase,
        
        Unknown,
        
        AppellateCase,
        
        Civil,
        
        appellate,
        
        citation,
        
        civil,
        
        criminal,
        
        domestic,
        
        juvenile,
    }
    
    /// <summary>
    /// Choice identifier of the court-event actor's role reference (nc:RoleOfPersonReference,
    /// nc:RoleOfOrganizationReference, nc:RoleOfItemReference).
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", IncludeInSchema=false)]
    public enum RoleChoiceType {
        
        RoleOfItemReference,
        
        RoleOfOrganizationReference,
        
        RoleOfPersonReference,
    }
}
