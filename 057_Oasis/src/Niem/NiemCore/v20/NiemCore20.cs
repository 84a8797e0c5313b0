/*
 * Maps several NIEM core 2.0 schema types onto classes that XmlSerializer can read and write, each
 * deriving from ComplexObjectType or StatusType. Element names, the namespace and child order come
 * from the attributes, so those attributes decide the XML shape. Each list property keeps its
 * value in a private field and calls the inherited RaisePropertyChanged only when a different list
 * instance is assigned. Several classes add no members and serve only as distinct named types for
 * the serializer.
 */
namespace Niem.NiemCore.v20 {
    /// <summary>
    /// The named ElementName is applied after the constructor argument, so the root element is
    /// written as InsuranceType, not Insurance; the same holds for the other root attributes below.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("Insurance", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="InsuranceType")]
    [global::System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3053")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="InsuranceType")]
    public class InsuranceType : Niem.Structures.v20.ComplexObjectType {
        
        /// <summary>
        /// A null list writes no InsuranceCarrierName elements at all, and an empty list writes
        /// none either.
        /// </summary>
        private System.Collections.Generic.List<TextType> insuranceCarrierName;
        
        private System.Collections.Generic.List<Niem.Proxy.xsd.v20.Boolean> insuranceActiveIndicator;
        
        private System.Collections.Generic.List<TextType> insuranceCoverageCategoryText;
        
        public InsuranceType() {
        }
        
        /// <summary>
        /// The given lists are stored by reference, so caller and object share them, and no change
        /// notification is raised because the fields are set directly rather than through the
        /// properties.
        /// </summary>
        public InsuranceType(
                    System.Collections.Generic.List<TextType> insuranceCarrierName, 
                    System.Collections.Generic.List<Niem.Proxy.xsd.v20.Boolean> insuranceActiveIndicator, 
                    System.Collections.Generic.List<TextType> insuranceCoverageCategoryText) {
            this.insuranceCarrierName = insuranceCarrierName;
            this.insuranceActiveIndicator = insuranceActiveIndicator;
            this.insuranceCoverageCategoryText = insuranceCoverageCategoryText;
        }
        
        /// <summary>
        /// Order=0 writes carrier names before the indicators (Order=1) and coverage texts
        /// (Order=2). IsNullable=true makes a null entry in the list come out as an element marked
        /// xsi:nil instead of being skipped.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("InsuranceCarrierName", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<TextType> InsuranceCarrierName {
            get {
                return this.insuranceCarrierName;
            }
            set {
                // The check compares references, so assigning the same list again raises nothing,
                // and adding or removing items through the getter never raises either; a new list
                // with equal contents still raises.
                if ((object.ReferenceEquals(this.insuranceCarrierName, value) != true)) {
                    this.insuranceCarrierName = value;
                    this.RaisePropertyChanged("InsuranceCarrierName");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("InsuranceActiveIndicator", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<Niem.Proxy.xsd.v20.Boolean> InsuranceActiveIndicator {
            get {
                return this.insuranceActiveIndicator;
            }
            set {
                if ((object.ReferenceEquals(this.insuranceActiveIndicator, value) != true)) {
                    this.insuranceActiveIndicator = value;
                    this.RaisePropertyChanged("InsuranceActiveIndicator");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("InsuranceCoverageCategoryText", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<TextType> InsuranceCoverageCategoryText {
            get {
                return this.insuranceCoverageCategoryText;
            }
            set {
                if ((object.ReferenceEquals(this.insuranceCoverageCategoryText, value) != true)) {
                    this.insuranceCoverageCategoryText = value;
                    this.RaisePropertyChanged("InsuranceCoverageCategoryText");
                }
            }
        }
    }
    
    [System.Xml.Serialization.XmlRootAttribute("DriverLicenseRestriction", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="DrivingRestrictionType")]
    [global::System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3053")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="DrivingRestrictionType")]
    public class DrivingRestrictionType : Niem.Structures.v20.ComplexObjectType {
        
        /// <summary>
        /// Holds a mix of TextType and DrivingRestrictionCodeType items, as the attributes on
        /// DrivingRestrictions allow.
        /// </summary>
        private System.Collections.Generic.List<object> drivingRestrictions;
        
        private System.Collections.Generic.List<DateType> drivingRestrictionEndDate;
        
        public DrivingRestrictionType() {
        }
        
        public DrivingRestrictionType(
                    System.Collections.Generic.List<object> drivingRestrictions, 
                    System.Collections.Generic.List<DateType> drivingRestrictionEndDate) {
            this.drivingRestrictions = drivingRestrictions;
            this.drivingRestrictionEndDate = drivingRestrictionEndDate;
        }
        
        /// <summary>
        /// Both attributes share Order=0, which makes a choice: each item is written as
        /// DrivingRestrictionText or DrivingRestrictionCode by its runtime type, and on reading,
        /// the element name picks the type to create. Items of any other type cannot be written by
        /// XmlSerializer.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("DrivingRestrictionText", typeof(TextType), IsNullable=true, Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("DrivingRestrictionCode", typeof(Niem.AnsiD20.v20.DrivingRestrictionCodeType), IsNullable=true, Order=0)]
        public System.Collections.Generic.List<object> DrivingRestrictions {
            get {
                return this.drivingRestrictions;
            }
            set {
                if ((object.ReferenceEquals(this.drivingRestrictions, value) != true)) {
                    this.drivingRestrictions = value;
                    this.RaisePropertyChanged("DrivingRestrictions");
                }
            }
        }
        
        /// <summary>
        /// Order=1 places every end date after all restriction elements, so on output the two lists
        /// are not interleaved item by item.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("DrivingRestrictionEndDate", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<DateType> DrivingRestrictionEndDate {
            get {
                return this.drivingRestrictionEndDate;
            }
            set {
                // As in the other setters, only a new list reference raises
                // DrivingRestrictionEndDate; changes made inside the current list go unreported.
                if ((object.ReferenceEquals(this.drivingRestrictionEndDate, value) != true)) {
                    this.drivingRestrictionEndDate = value;
                    this.RaisePropertyChanged("DrivingRestrictionEndDate");
                }
            }
        }
    }
    
    /// <summary>
    /// All content comes from StatusType; this class only gives that content the MarriageStatusType
    /// type name, so it can be told apart from a plain StatusType.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="MarriageStatusType")]
    [global::System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlRootAttribute("PersonUnionStatus", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="MarriageStatusType")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    public class MarriageStatusType : StatusType {
        
        public MarriageStatusType() {
        }
    }
    
    [global::System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3053")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="CaseDispositionDecisionType")]
    [System.Xml.Serialization.XmlRootAttribute("CaseDispositionDecision", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="CaseDispositionDecisionType")]
    public class CaseDispositionDecisionType : Niem.Structures.v20.ComplexObjectType {
        
        /// <summary>
        /// Has no members of its own, so its element carries only what ComplexObjectType
        /// serializes.
        /// </summary>
        public CaseDispositionDecisionType() {
        }
    }

    // The XmlInclude list tells the serializer about these subclasses, so a member declared as
    // AssociationType can hold, for example, a PersonAssociationType and be written with an
    // xsi:type naming it. A subclass not listed here cannot be serialized through a reference of
    // this base type.
    [System.Xml.Serialization.XmlRootAttribute("Association", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="AssociationType")]
    [global::System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PersonContactInformationAssociationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PersonOrganizationAssociationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PersonUnionAssociationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(OrganizationContactInformationAssociationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(OrganizationAssociationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ImmediateFamilyAssociationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GuardianAssociationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(DriverLicenseAssociationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ActivityConveyanceAssociationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PersonAssociationType))]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="AssociationType")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PersonEmploymentAssociationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RelatedActivityAssociationType))]
    public class AssociationType : Niem.Structures.v20.ComplexObjectType {
        
        public AssociationType() {
        }
    }
}
