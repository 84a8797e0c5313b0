namespace Niem.NiemCore.v20 {
    using Niem.Structures.v20;
    // NIEM 2.0 core types (http://niem.gov/niem/niem-core/2.0) that the generated set refers to.
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="ActivityType")]
    [System.Xml.Serialization.XmlRootAttribute("Activity", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CaseType))]
    public class ActivityType : ComplexObjectType {
        
        private System.Collections.Generic.List<IdentificationType> activityIdentificationField;
        
        private System.Collections.Generic.List<TextType> activityCategoryTextField;
        
        private System.Collections.Generic.List<TextType> activityDescriptionTextField;
        
        private System.Collections.Generic.List<StatusType> activityStatusField;
        
        private System.Collections.Generic.List<object> activityDateRepresentationsField;
        
        public ActivityType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ActivityIdentification", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<IdentificationType> ActivityIdentification {
            get {
                return this.activityIdentificationField;
            }
            set {
                if ((object.ReferenceEquals(this.activityIdentificationField, value) != true)) {
                    this.activityIdentificationField = value;
                    this.RaisePropertyChanged("ActivityIdentification");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ActivityCategoryText", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<TextType> ActivityCategoryText {
            get {
                return this.activityCategoryTextField;
            }
            set {
                if ((object.ReferenceEquals(this.activityCategoryTextField, value) != true)) {
                    this.activityCategoryTextField = value;
                    this.RaisePropertyChanged("ActivityCategoryText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ActivityDescriptionText", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<TextType> ActivityDescriptionText {
            get {
                return this.activityDescriptionTextField;
            }
            set {
                if ((object.ReferenceEquals(this.activityDescriptionTextField, value) != true)) {
                    this.activityDescriptionTextField = value;
                    this.RaisePropertyChanged("ActivityDescriptionText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ActivityStatus", IsNullable=true, Order=3)]
        public System.Collections.Generic.List<StatusType> ActivityStatus {
            get {
                return this.activityStatusField;
            }
            set {
                if ((object.ReferenceEquals(this.activityStatusField, value) != true)) {
                    this.activityStatusField = value;
                    this.RaisePropertyChanged("ActivityStatus");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ActivityDate", typeof(DateType), Order=4)]
        [System.Xml.Serialization.XmlElementAttribute("ActivityDateRange", typeof(DateRangeType), Order=4)]
        public System.Collections.Generic.List<object> ActivityDateRepresentations {
            get {
                return this.activityDateRepresentationsField;
            }
            set {
                if ((object.ReferenceEquals(this.activityDateRepresentationsField, value) != true)) {
                    this.activityDateRepresentationsField = value;
                    this.RaisePropertyChanged("ActivityDateRepresentations");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="IncidentType")]
    [System.Xml.Serialization.XmlRootAttribute("Incident", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Niem.Domains.Jxdm.v40.ViolationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Niem.Domains.Jxdm.v40.DrivingIncidentType))]
    public class IncidentType : ActivityType {
        
        private System.Collections.Generic.List<LocationType> incidentLocationField;
        
        public IncidentType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("IncidentLocation", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<LocationType> IncidentLocation {
            get {
                return this.incidentLocationField;
            }
            set {
                if ((object.ReferenceEquals(this.incidentLocationField, value) != true)) {
                    this.incidentLocationField = value;
                    this.RaisePropertyChanged("IncidentLocation");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="CaseType")]
    [System.Xml.Serialization.XmlRootAttribute("Case", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    public class CaseType : ActivityType {
        
        private System.Collections.Generic.List<TextType> caseTitleTextField;
        
        private System.Collections.Generic.List<TextType> caseCategoryTextField;
        
        private System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> caseTrackingIDField;
        
        private System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> caseDocketIDField;
        
        public CaseType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseTitleText", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<TextType> CaseTitleText {
            get {
                return this.caseTitleTextField;
            }
            set {
                if ((object.ReferenceEquals(this.caseTitleTextField, value) != true)) {
                    this.caseTitleTextField = value;
                    this.RaisePropertyChanged("CaseTitleText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseCategoryText", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<TextType> CaseCategoryText {
            get {
                return this.caseCategoryTextField;
            }
            set {
                if ((object.ReferenceEquals(this.caseCategoryTextField, value) != true)) {
                    this.caseCategoryTextField = value;
                    this.RaisePropertyChanged("CaseCategoryText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseTrackingID", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> CaseTrackingID {
            get {
                return this.caseTrackingIDField;
            }
            set {
                if ((object.ReferenceEquals(this.caseTrackingIDField, value) != true)) {
                    this.caseTrackingIDField = value;
                    this.RaisePropertyChanged("CaseTrackingID");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseDocketID", IsNullable=true, Order=3)]
        public System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> CaseDocketID {
            get {
                return this.caseDocketIDField;
            }
            set {
                if ((object.ReferenceEquals(this.caseDocketIDField, value) != true)) {
                    this.caseDocketIDField = value;
                    this.RaisePropertyChanged("CaseDocketID");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="BiometricType")]
    [System.Xml.Serialization.XmlRootAttribute("Biometric", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(FingerprintType))]
    public class BiometricType : ComplexObjectType {
        
        private System.Collections.Generic.List<TextType> biometricCategoryTextField;
        
        private System.Collections.Generic.List<TextType> biometricDescriptionTextField;
        
        private System.Collections.Generic.List<ImageType> biometricImageField;
        
        public BiometricType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("BiometricCategoryText", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<TextType> BiometricCategoryText {
            get {
                return this.biometricCategoryTextField;
            }
            set {
                if ((object.ReferenceEquals(this.biometricCategoryTextField, value) != true)) {
                    this.biometricCategoryTextField = value;
                    this.RaisePropertyChanged("BiometricCategoryText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("BiometricDescriptionText", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<TextType> BiometricDescriptionText {
            get {
                return this.biometricDescriptionTextField;
            }
            set {
                if ((object.ReferenceEquals(this.biometricDescriptionTextField, value) != true)) {
                    this.biometricDescriptionTextField = value;
                    this.RaisePropertyChanged("BiometricDescriptionText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("BiometricImage", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<ImageType> BiometricImage {
            get {
                return this.biometricImageField;
            }
            set {
                if ((object.ReferenceEquals(this.biometricImageField, value) != true)) {
                    this.biometricImageField = value;
                    this.RaisePropertyChanged("BiometricImage");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="FingerprintType")]
    [System.Xml.Serialization.XmlRootAttribute("Fingerprint", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    public class FingerprintType : BiometricType {
        
        private System.Collections.Generic.List<Niem.AnsiNist.v20.FPCCodeSimpleType> fingerprintPositionCodeField;
        
        public FingerprintType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("FingerprintPositionCode", Order=0)]
        public System.Collections.Generic.List<Niem.AnsiNist.v20.FPCCodeSimpleType> FingerprintPositionCode {
            get {
                return this.fingerprintPositionCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.fingerprintPositionCodeField, value) != true)) {
                    this.fingerprintPositionCodeField = value;
                    this.RaisePropertyChanged("FingerprintPositionCode");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="PersonAssociationType")]
    [System.Xml.Serialization.XmlRootAttribute("PersonAssociation", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    public class PersonAssociationType : AssociationType {
        
        private System.Collections.Generic.List<ReferenceType> personReferenceField;
        
        public PersonAssociationType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PersonReference", Order=0)]
        public System.Collections.Generic.List<ReferenceType> PersonReference {
            get {
                return this.personReferenceField;
            }
            set {
                if ((object.ReferenceEquals(this.personReferenceField, value) != true)) {
                    this.personReferenceField = value;
                    this.RaisePropertyChanged("PersonReference");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="OrganizationAssociationType")]
    [System.Xml.Serialization.XmlRootAttribute("OrganizationAssociation", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    public class OrganizationAssociationType : AssociationType {
        
        private System.Collections.Generic.List<ReferenceType> organizationReferenceField;
        
        public OrganizationAssociationType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("OrganizationReference", Order=0)]
        public System.Collections.Generic.List<ReferenceType> OrganizationReference {
            get {
                return this.organizationReferenceField;
            }
            set {
                if ((object.ReferenceEquals(this.organizationReferenceField, value) != true)) {
                    this.organizationReferenceField = value;
                    this.RaisePropertyChanged("OrganizationReference");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="PersonOrganizationAssociationType")]
    [System.Xml.Serialization.XmlRootAttribute("PersonOrganizationAssociation", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    public class PersonOrganizationAssociationType : AssociationType {
        
        private ReferenceType personReferenceField;
        
        private ReferenceType organizationReferenceField;
        
        public PersonOrganizationAssociationType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PersonReference", Order=0)]
        public ReferenceType PersonReference {
            get {
                return this.personReferenceField;
            }
            set {
                if ((object.ReferenceEquals(this.personReferenceField, value) != true)) {
                    this.personReferenceField = value;
                    this.RaisePropertyChanged("PersonReference");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("OrganizationReference", Order=1)]
        public ReferenceType OrganizationReference {
            get {
                return this.organizationReferenceField;
            }
            set {
                if ((object.ReferenceEquals(this.organizationReferenceField, value) != true)) {
                    this.organizationReferenceField = value;
                    this.RaisePropertyChanged("OrganizationReference");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="RelatedActivityAssociationType")]
    [System.Xml.Serialization.XmlRootAttribute("RelatedActivityAssociation", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    public class RelatedActivityAssociationType : AssociationType {
        
        private System.Collections.Generic.List<ReferenceType> activityReferenceField;
        
        public RelatedActivityAssociationType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ActivityReference", Order=0)]
        public System.Collections.Generic.List<ReferenceType> ActivityReference {
            get {
                return this.activityReferenceField;
            }
            set {
                if ((object.ReferenceEquals(this.activityReferenceField, value) != true)) {
                    this.activityReferenceField = value;
                    this.RaisePropertyChanged("ActivityReference");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="OrganizationContactInformationAssociationType")]
    [System.Xml.Serialization.XmlRootAttribute("OrganizationContactInformationAssociation", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    public class OrganizationContactInformationAssociationType : AssociationType {
        
        private ReferenceType organizationReferenceField;
        
        private System.Collections.Generic.List<ReferenceType> contactInformationReferenceField;
        
        public OrganizationContactInformationAssociationType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("OrganizationReference", Order=0)]
        public ReferenceType OrganizationReference {
            get {
                return this.organizationReferenceField;
            }
            set {
                if ((object.ReferenceEquals(this.organizationReferenceField, value) != true)) {
                    this.organizationReferenceField = value;
                    this.RaisePropertyChanged("OrganizationReference");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ContactInformationReference", Order=1)]
        public System.Collections.Generic.List<ReferenceType> ContactInformationReference {
            get {
                return this.contactInformationReferenceField;
            }
            set {
                if ((object.ReferenceEquals(this.contactInformationReferenceField, value) != true)) {
                    this.contactInformationReferenceField = value;
                    this.RaisePropertyChanged("ContactInformationReference");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="PersonContactInformationAssociationType")]
    [System.Xml.Serialization.XmlRootAttribute("PersonContactInformationAssociation", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    public class PersonContactInformationAssociationType : AssociationType {
        
        private ReferenceType personReferenceField;
        
        private System.Collections.Generic.List<ReferenceType> contactInformationReferenceField;
        
        public PersonContactInformationAssociationType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PersonReference", Order=0)]
        public ReferenceType PersonReference {
            get {
                return this.personReferenceField;
            }
            set {
                if ((object.ReferenceEquals(this.personReferenceField, value) != true)) {
                    this.personReferenceField = value;
                    this.RaisePropertyChanged("PersonReference");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ContactInformationReference", Order=1)]
        public System.Collections.Generic.List<ReferenceType> ContactInformationReference {
            get {
                return this.contactInformationReferenceField;
            }
            set {
                if ((object.ReferenceEquals(this.contactInformationReferenceField, value) != true)) {
                    this.contactInformationReferenceField = value;
                    this.RaisePropertyChanged("ContactInformationReference");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="PersonEmploymentAssociationType")]
    [System.Xml.Serialization.XmlRootAttribute("PersonEmploymentAssociation", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    public class PersonEmploymentAssociationType : AssociationType {
        
        private ReferenceType employeeReferenceField;
        
        private ReferenceType employerReferenceField;
        
        public PersonEmploymentAssociationType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("EmployeeReference", Order=0)]
        public ReferenceType EmployeeReference {
            get {
                return this.employeeReferenceField;
            }
            set {
                if ((object.ReferenceEquals(this.employeeReferenceField, value) != true)) {
                    this.employeeReferenceField = value;
                    this.RaisePropertyChanged("EmployeeReference");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("EmployerReference", Order=1)]
        public ReferenceType EmployerReference {
            get {
                return this.employerReferenceField;
            }
            set {
                if ((object.ReferenceEquals(this.employerReferenceField, value) != true)) {
                    this.employerReferenceField = value;
                    this.RaisePropertyChanged("EmployerReference");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="PersonUnionAssociationType")]
    [System.Xml.Serialization.XmlRootAttribute("PersonUnionAssociation", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    public class PersonUnionAssociationType : AssociationType {
        
        private System.Collections.Generic.List<ReferenceType> personReferenceField;
        
        private System.Collections.Generic.List<TextType> personUnionCategoryTextField;
        
        public PersonUnionAssociationType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PersonReference", Order=0)]
        public System.Collections.Generic.List<ReferenceType> PersonReference {
            get {
                return this.personReferenceField;
            }
            set {
                if ((object.ReferenceEquals(this.personReferenceField, value) != true)) {
                    this.personReferenceField = value;
                    this.RaisePropertyChanged("PersonReference");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PersonUnionCategoryText", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<TextType> PersonUnionCategoryText {
            get {
                return this.personUnionCategoryTextField;
            }
            set {
                if ((object.ReferenceEquals(this.personUnionCategoryTextField, value) != true)) {
                    this.personUnionCategoryTextField = value;
                    this.RaisePropertyChanged("PersonUnionCategoryText");
                }
            }
        }
    }
}
namespace Niem.NiemCore.v20 {
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="DriverLicenseType")]
    [System.Xml.Serialization.XmlRootAttribute("DriverLicense", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    public class DriverLicenseType : Niem.Structures.v20.ComplexObjectType {
        
        private System.Collections.Generic.List<IdentificationType> driverLicenseIdentificationField;
        
        private System.Collections.Generic.List<DateType> driverLicenseExpirationDateField;
        
        private System.Collections.Generic.List<Niem.AnsiD20.v20.DriverLicenseClassCodeType> driverLicenseCommercialClassCodeField;
        
        public DriverLicenseType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("DriverLicenseIdentification", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<IdentificationType> DriverLicenseIdentification {
            get {
                return this.driverLicenseIdentificationField;
            }
            set {
                if ((object.ReferenceEquals(this.driverLicenseIdentificationField, value) != true)) {
                    this.driverLicenseIdentificationField = value;
                    this.RaisePropertyChanged("DriverLicenseIdentification");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("DriverLicenseExpirationDate", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<DateType> DriverLicenseExpirationDate {
            get {
                return this.driverLicenseExpirationDateField;
            }
            set {
                if ((object.ReferenceEquals(this.driverLicenseExpirationDateField, value) != true)) {
                    this.driverLicenseExpirationDateField = value;
                    this.RaisePropertyChanged("DriverLicenseExpirationDate");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("DriverLicenseCommercialClassCode", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<Niem.AnsiD20.v20.DriverLicenseClassCodeType> DriverLicenseCommercialClassCode {
            get {
                return this.driverLicenseCommercialClassCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.driverLicenseCommercialClassCodeField, value) != true)) {
                    this.driverLicenseCommercialClassCodeField = value;
                    this.RaisePropertyChanged("DriverLicenseCommercialClassCode");
                }
            }
        }
    }
}
