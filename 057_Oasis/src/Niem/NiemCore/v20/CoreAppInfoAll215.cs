namespace Niem.NiemCore.v20 {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="ActivityConveyanceAssociationType" +
        "")]
    [System.Xml.Serialization.XmlRootAttribute("IncidentVehicleAssociation", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="ActivityConveyanc" +
        "eAssociationType")]
    public class ActivityConveyanceAssociationType : AssociationType {
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> activityReference;
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> conveyanceReference;
        
        public ActivityConveyanceAssociationType() {
        }
        
        public ActivityConveyanceAssociationType(System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> activityReference, System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> conveyanceReference) {
            this.activityReference = activityReference;
            this.conveyanceReference = conveyanceReference;
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("ActivityReference", Order=0)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> ActivityReference {
            get {
                return this.activityReference;
            }
            set {
                if (!object.ReferenceEquals(this.activityReference, value)) {
                    this.activityReference = value;
                    this.RaisePropertyChanged("ActivityReference");
                }
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("ConveyanceReference", Order=1)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> ConveyanceReference {
            get {
                return this.conveyanceReference;
            }
            set {
                if (!object.ReferenceEquals(this.conveyanceReference, value)) {
                    this.conveyanceReference = value;
                    this.RaisePropertyChanged("ConveyanceReference");
                }
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="DriverLicenseAssociationType" +
        "")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="DriverLicenseAssociatio" +
        "nType")]
    public class DriverLicenseAssociationType : AssociationType {
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> driverLicenseReference;
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> personReference;
        
        public DriverLicenseAssociationType() {
        }
        
        public DriverLicenseAssociationType(System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> driverLicenseReference, System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> personReference) {
            this.driverLicenseReference = driverLicenseReference;
            this.personReference = personReference;
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("DriverLicenseReference", Order=0)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> DriverLicenseReference {
            get {
                return this.driverLicenseReference;
            }
            set {
                if (!object.ReferenceEquals(this.driverLicenseReference, value)) {
                    this.driverLicenseReference = value;
                    this.RaisePropertyChanged("DriverLicenseReference");
                }
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("PersonReference", Order=1)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> PersonReference {
            get {
                return this.personReference;
            }
            set {
                if (!object.ReferenceEquals(this.personReference, value)) {
                    this.personReference = value;
                    this.RaisePropertyChanged("PersonReference");
                }
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="GuardianAssociationType")]
    [System.Xml.Serialization.XmlRootAttribute("GuardianAssociation", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="GuardianAssoc" +
        "iationType")]
    public class GuardianAssociationType : AssociationType {
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> personGuardianReference;
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> personDependentReference;
        
        public GuardianAssociationType() {
        }
        
        public GuardianAssociationType(System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> personGuardianReference, System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> personDependentReference) {
            this.personGuardianReference = personGuardianReference;
            this.personDependentReference = personDependentReference;
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("PersonGuardianReference", Order=0)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> PersonGuardianReference {
            get {
                return this.personGuardianReference;
            }
            set {
                if (!object.ReferenceEquals(this.personGuardianReference, value)) {
                    this.personGuardianReference = value;
                    this.RaisePropertyChanged("PersonGuardianReference");
                }
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("PersonDependentReference", Order=1)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> PersonDependentReference {
            get {
                return this.personDependentReference;
            }
            set {
                if (!object.ReferenceEquals(this.personDependentReference, value)) {
                    this.personDependentReference = value;
                    this.RaisePropertyChanged("PersonDependentReference");
                }
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="ImmediateFamilyAssociationType")]
    [System.Xml.Serialization.XmlRootAttribute("ImmediateFamilyAssociation", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="Immediate" +
        "FamilyAssociationType")]
    public class ImmediateFamilyAssociationType : AssociationType {
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> personParentReference;
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> personChildReference;
        
        private System.Collections.Generic.List<object> familyKinships;
        
        public ImmediateFamilyAssociationType() {
        }
        
        public ImmediateFamilyAssociationType(System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> personParentReference, System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> personChildReference, System.Collections.Generic.List<object> familyKinships) {
            this.personParentReference = personParentReference;
            this.personChildReference = personChildReference;
            this.familyKinships = familyKinships;
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("PersonParentReference", Order=0)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> PersonParentReference {
            get {
                return this.personParentReference;
            }
            set {
                if (!object.ReferenceEquals(this.personParentReference, value)) {
                    this.personParentReference = value;
                    this.RaisePropertyChanged("PersonParentReference");
                }
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("PersonChildReference", Order=1)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> PersonChildReference {
            get {
                return this.personChildReference;
            }
            set {
                if (!object.ReferenceEquals(this.personChildReference, value)) {
                    this.personChildReference = value;
                    this.RaisePropertyChanged("PersonChildReference");
                }
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("FamilyKinshipText", typeof(TextType), IsNullable=true, Order=2)]
        [System.Xml.Serialization.XmlElementAttribute("FamilyKinshipCode", typeof(Niem.NonauthoritativeCode.v20.FamilyKinshipCodeType), IsNullable=true, Order=2)]
        public System.Collections.Generic.List<object> FamilyKinships {
            get {
                return this.familyKinships;
            }
            set {
                if (!object.ReferenceEquals(this.familyKinships, value)) {
                    this.familyKinships = value;
                    this.RaisePropertyChanged("FamilyKinships");
                }
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="MetadataType", Namespace="http://niem.gov/niem/niem-core/2.0")]
    [System.Xml.Serialization.XmlRootAttribute("Metadata", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="MetadataTyp" +
        "e1")]
    public class MetadataType : Niem.Structures.v20.MetadataType {
        
        private System.Collections.Generic.List<TextType> sensitivityText;
        
        public MetadataType() {
        }
        
        public MetadataType(System.Collections.Generic.List<TextType> sensitivityText) {
            this.sensitivityText = sensitivityText;
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("SensitivityText", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<TextType> SensitivityText {
            get {
                return this.sensitivityText;
            }
            set {
                if (!object.ReferenceEquals(this.sensitivityText, value)) {
                    this.sensitivityText = value;
                }
            }
        }
    }
}
