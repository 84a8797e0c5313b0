namespace Niem.Domains.Jxdm.v40 {
    using Niem.Structures.v20;
    using Niem.NiemCore.v20;
    // Justice (jxdm 4.0, http://niem.gov/niem/domains/jxdm/4.0) types that the generated set refers to.
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="CourtType")]
    [System.Xml.Serialization.XmlRootAttribute("Court", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false)]
    public class CourtType : OrganizationType {
        
        private System.Collections.Generic.List<TextType> courtNameField;
        
        private System.Collections.Generic.List<TextType> courtCategoryCodeField;
        
        public CourtType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CourtName", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<TextType> CourtName {
            get {
                return this.courtNameField;
            }
            set {
                if ((object.ReferenceEquals(this.courtNameField, value) != true)) {
                    this.courtNameField = value;
                    this.RaisePropertyChanged("CourtName");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CourtCategoryCode", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<TextType> CourtCategoryCode {
            get {
                return this.courtCategoryCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.courtCategoryCodeField, value) != true)) {
                    this.courtCategoryCodeField = value;
                    this.RaisePropertyChanged("CourtCategoryCode");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="JudicialOfficialType")]
    [System.Xml.Serialization.XmlRootAttribute("JudicialOfficial", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false)]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CaseOfficialType))]
    public class JudicialOfficialType : ComplexObjectType {
        
        private System.Collections.Generic.List<ReferenceType> roleOfPersonReferenceField;
        
        private System.Collections.Generic.List<JudicialOfficialBarMembershipType> judicialOfficialBarMembershipField;
        
        private System.Collections.Generic.List<TextType> judicialOfficialCategoryTextField;
        
        public JudicialOfficialType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("RoleOfPersonReference", Namespace="http://niem.gov/niem/niem-core/2.0", Order=0)]
        public System.Collections.Generic.List<ReferenceType> RoleOfPersonReference {
            get {
                return this.roleOfPersonReferenceField;
            }
            set {
                if ((object.ReferenceEquals(this.roleOfPersonReferenceField, value) != true)) {
                    this.roleOfPersonReferenceField = value;
                    this.RaisePropertyChanged("RoleOfPersonReference");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("JudicialOfficialBarMembership", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<JudicialOfficialBarMembershipType> JudicialOfficialBarMembership {
            get {
                return this.judicialOfficialBarMembershipField;
            }
            set {
                if ((object.ReferenceEquals(this.judicialOfficialBarMembershipField, value) != true)) {
                    this.judicialOfficialBarMembershipField = value;
                    this.RaisePropertyChanged("JudicialOfficialBarMembership");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("JudicialOfficialCategoryText", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<TextType> JudicialOfficialCategoryText {
            get {
                return this.judicialOfficialCategoryTextField;
            }
            set {
                if ((object.ReferenceEquals(this.judicialOfficialCategoryTextField, value) != true)) {
                    this.judicialOfficialCategoryTextField = value;
                    this.RaisePropertyChanged("JudicialOfficialCategoryText");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="JudicialOfficialBarMembershipType")]
    [System.Xml.Serialization.XmlRootAttribute("JudicialOfficialBarMembership", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false)]
    public class JudicialOfficialBarMembershipType : ComplexObjectType {
        
        private System.Collections.Generic.List<IdentificationType> judicialOfficialBarIdentificationField;
        
        private System.Collections.Generic.List<TextType> judicialOfficialBarStatusTextField;
        
        public JudicialOfficialBarMembershipType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("JudicialOfficialBarIdentification", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<IdentificationType> JudicialOfficialBarIdentification {
            get {
                return this.judicialOfficialBarIdentificationField;
            }
            set {
                if ((object.ReferenceEquals(this.judicialOfficialBarIdentificationField, value) != true)) {
                    this.judicialOfficialBarIdentificationField = value;
                    this.RaisePropertyChanged("JudicialOfficialBarIdentification");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("JudicialOfficialBarStatusText", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<TextType> JudicialOfficialBarStatusText {
            get {
                return this.judicialOfficialBarStatusTextField;
            }
            set {
                if ((object.ReferenceEquals(this.judicialOfficialBarStatusTextField, value) != true)) {
                    this.judicialOfficialBarStatusTextField = value;
                    this.RaisePropertyChanged("JudicialOfficialBarStatusText");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="CaseOfficialType")]
    [System.Xml.Serialization.XmlRootAttribute("CaseOfficial", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false)]
    public class CaseOfficialType : JudicialOfficialType {
        
        private System.Collections.Generic.List<TextType> caseOfficialRoleTextField;
        
        private System.Collections.Generic.List<IdentificationType> caseOfficialCaseIdentificationField;
        
        public CaseOfficialType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseOfficialRoleText", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<TextType> CaseOfficialRoleText {
            get {
                return this.caseOfficialRoleTextField;
            }
            set {
                if ((object.ReferenceEquals(this.caseOfficialRoleTextField, value) != true)) {
                    this.caseOfficialRoleTextField = value;
                    this.RaisePropertyChanged("CaseOfficialRoleText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseOfficialCaseIdentification", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<IdentificationType> CaseOfficialCaseIdentification {
            get {
                return this.caseOfficialCaseIdentificationField;
            }
            set {
                if ((object.ReferenceEquals(this.caseOfficialCaseIdentificationField, value) != true)) {
                    this.caseOfficialCaseIdentificationField = value;
                    this.RaisePropertyChanged("CaseOfficialCaseIdentification");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="ChargeType")]
    [System.Xml.Serialization.XmlRootAttribute("Charge", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false)]
    public class ChargeType : ComplexObjectType {
        
        private System.Collections.Generic.List<IdentificationType> chargeIdentificationField;
        
        private System.Collections.Generic.List<IdentificationType> chargeSequenceIDField;
        
        private System.Collections.Generic.List<TextType> chargeDescriptionTextField;
        
        private System.Collections.Generic.List<SeverityLevelType> chargeSeverityLevelField;
        
        private System.Collections.Generic.List<StatuteType> chargeStatuteField;
        
        private OffenseType chargeOffenseField;
        
        public ChargeType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ChargeIdentification", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<IdentificationType> ChargeIdentification {
            get {
                return this.chargeIdentificationField;
            }
            set {
                if ((object.ReferenceEquals(this.chargeIdentificationField, value) != true)) {
                    this.chargeIdentificationField = value;
                    this.RaisePropertyChanged("ChargeIdentification");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ChargeSequenceID", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<IdentificationType> ChargeSequenceID {
            get {
                return this.chargeSequenceIDField;
            }
            set {
                if ((object.ReferenceEquals(this.chargeSequenceIDField, value) != true)) {
                    this.chargeSequenceIDField = value;
                    this.RaisePropertyChanged("ChargeSequenceID");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ChargeDescriptionText", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<TextType> ChargeDescriptionText {
            get {
                return this.chargeDescriptionTextField;
            }
            set {
                if ((object.ReferenceEquals(this.chargeDescriptionTextField, value) != true)) {
                    this.chargeDescriptionTextField = value;
                    this.RaisePropertyChanged("ChargeDescriptionText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ChargeSeverityLevel", IsNullable=true, Order=3)]
        public System.Collections.Generic.List<SeverityLevelType> ChargeSeverityLevel {
            get {
                return this.chargeSeverityLevelField;
            }
            set {
                if ((object.ReferenceEquals(this.chargeSeverityLevelField, value) != true)) {
                    this.chargeSeverityLevelField = value;
                    this.RaisePropertyChanged("ChargeSeverityLevel");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ChargeStatute", IsNullable=true, Order=4)]
        public System.Collections.Generic.List<StatuteType> ChargeStatute {
            get {
                return this.chargeStatuteField;
            }
            set {
                if ((object.ReferenceEquals(this.chargeStatuteField, value) != true)) {
                    this.chargeStatuteField = value;
                    this.RaisePropertyChanged("ChargeStatute");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ChargeOffense", Order=5)]
        public OffenseType ChargeOffense {
            get {
                return this.chargeOffenseField;
            }
            set {
                if ((object.ReferenceEquals(this.chargeOffenseField, value) != true)) {
                    this.chargeOffenseField = value;
                    this.RaisePropertyChanged("ChargeOffense");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="OffenseType")]
    [System.Xml.Serialization.XmlRootAttribute("Offense", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false)]
    public class OffenseType : ActivityType {
        
        public OffenseType() {
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="CourtOrderType")]
    [System.Xml.Serialization.XmlRootAttribute("CourtOrder", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false)]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(WarrantType))]
    public class CourtOrderType : ActivityType {
        
        private System.Collections.Generic.List<CourtType> courtOrderIssuingCourtField;
        
        private System.Collections.Generic.List<DateType> courtOrderIssuingDateField;
        
        private System.Collections.Generic.List<StatusType> courtOrderStatusField;
        
        public CourtOrderType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CourtOrderIssuingCourt", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<CourtType> CourtOrderIssuingCourt {
            get {
                return this.courtOrderIssuingCourtField;
            }
            set {
                if ((object.ReferenceEquals(this.courtOrderIssuingCourtField, value) != true)) {
                    this.courtOrderIssuingCourtField = value;
                    this.RaisePropertyChanged("CourtOrderIssuingCourt");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CourtOrderIssuingDate", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<DateType> CourtOrderIssuingDate {
            get {
                return this.courtOrderIssuingDateField;
            }
            set {
                if ((object.ReferenceEquals(this.courtOrderIssuingDateField, value) != true)) {
                    this.courtOrderIssuingDateField = value;
                    this.RaisePropertyChanged("CourtOrderIssuingDate");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CourtOrderStatus", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<StatusType> CourtOrderStatus {
            get {
                return this.courtOrderStatusField;
            }
            set {
                if ((object.ReferenceEquals(this.courtOrderStatusField, value) != true)) {
                    this.courtOrderStatusField = value;
                    this.RaisePropertyChanged("CourtOrderStatus");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="AppellateCaseType")]
    [System.Xml.Serialization.XmlRootAttribute("AppellateCase", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false)]
    public class AppellateCaseType : CaseType {
        
        private CaseAugmentationType caseAugmentationField;
        
        private System.Collections.Generic.List<CourtType> appellateCaseOriginalCourtField;
        
        public AppellateCaseType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Order=0)]
        public CaseAugmentationType CaseAugmentation {
            get {
                return this.caseAugmentationField;
            }
            set {
                if ((object.ReferenceEquals(this.caseAugmentationField, value) != true)) {
                    this.caseAugmentationField = value;
                    this.RaisePropertyChanged("CaseAugmentation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("AppellateCaseOriginalCourt", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<CourtType> AppellateCaseOriginalCourt {
            get {
                return this.appellateCaseOriginalCourtField;
            }
            set {
                if ((object.ReferenceEquals(this.appellateCaseOriginalCourtField, value) != true)) {
                    this.appellateCaseOriginalCourtField = value;
                    this.RaisePropertyChanged("AppellateCaseOriginalCourt");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="ViolationType")]
    [System.Xml.Serialization.XmlRootAttribute("Violation", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false)]
    public class ViolationType : Niem.NiemCore.v20.IncidentType {
        
        public ViolationType() {
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="DrivingIncidentType")]
    [System.Xml.Serialization.XmlRootAttribute("DrivingIncident", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false)]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Oasis.LegalXml.CourtFiling.v40.Citation.DrivingIncidentType))]
    public class DrivingIncidentType : Niem.NiemCore.v20.IncidentType {
        
        private System.Collections.Generic.List<SpeedMeasureType> drivingIncidentLegalSpeedRateField;
        
        private System.Collections.Generic.List<SpeedMeasureType> drivingIncidentRecordedSpeedRateField;
        
        public DrivingIncidentType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("DrivingIncidentLegalSpeedRate", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<SpeedMeasureType> DrivingIncidentLegalSpeedRate {
            get {
                return this.drivingIncidentLegalSpeedRateField;
            }
            set {
                if ((object.ReferenceEquals(this.drivingIncidentLegalSpeedRateField, value) != true)) {
                    this.drivingIncidentLegalSpeedRateField = value;
                    this.RaisePropertyChanged("DrivingIncidentLegalSpeedRate");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("DrivingIncidentRecordedSpeedRate", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<SpeedMeasureType> DrivingIncidentRecordedSpeedRate {
            get {
                return this.drivingIncidentRecordedSpeedRateField;
            }
            set {
                if ((object.ReferenceEquals(this.drivingIncidentRecordedSpeedRateField, value) != true)) {
                    this.drivingIncidentRecordedSpeedRateField = value;
                    this.RaisePropertyChanged("DrivingIncidentRecordedSpeedRate");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="CitationType")]
    [System.Xml.Serialization.XmlRootAttribute("Citation", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false)]
    public class CitationType : ActivityType {
        
        private System.Collections.Generic.List<ViolationType> citationViolationField;
        
        public CitationType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CitationViolation", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<ViolationType> CitationViolation {
            get {
                return this.citationViolationField;
            }
            set {
                if ((object.ReferenceEquals(this.citationViolationField, value) != true)) {
                    this.citationViolationField = value;
                    this.RaisePropertyChanged("CitationViolation");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="ArrestType")]
    [System.Xml.Serialization.XmlRootAttribute("Arrest", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false)]
    public class ArrestType : ActivityType {
        
        private System.Collections.Generic.List<OrganizationType> arrestAgencyField;
        
        private System.Collections.Generic.List<BookingType> bookingField;
        
        private System.Collections.Generic.List<WarrantType> arrestWarrantField;
        
        public ArrestType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ArrestAgency", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<OrganizationType> ArrestAgency {
            get {
                return this.arrestAgencyField;
            }
            set {
                if ((object.ReferenceEquals(this.arrestAgencyField, value) != true)) {
                    this.arrestAgencyField = value;
                    this.RaisePropertyChanged("ArrestAgency");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Booking", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<BookingType> Booking {
            get {
                return this.bookingField;
            }
            set {
                if ((object.ReferenceEquals(this.bookingField, value) != true)) {
                    this.bookingField = value;
                    this.RaisePropertyChanged("Booking");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ArrestWarrant", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<WarrantType> ArrestWarrant {
            get {
                return this.arrestWarrantField;
            }
            set {
                if ((object.ReferenceEquals(this.arrestWarrantField, value) != true)) {
                    this.arrestWarrantField = value;
                    this.RaisePropertyChanged("ArrestWarrant");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="BookingType")]
    [System.Xml.Serialization.XmlRootAttribute("Booking", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false)]
    public class BookingType : ActivityType {
        
        public BookingType() {
        }
    }
}
