namespace EComplaint.XSD.NIEM.Citation {
    
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0")]
    [System.Xml.Serialization.XmlRootAttribute("TrafficConditions", Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0" +
        "", IsNullable=false)]
    public partial class TrafficConditionType : ObjectType {
        
        private boolean isHeavyField;

        private boolean isModerateField;

        private boolean isLightField;

        private boolean isNoneField;

        /// <remarks/>
        public boolean IsHeavy {
            get {
                return this.isHeavyField;
            }
            set {
                this.isHeavyField = value;
            }
        }

        /// <remarks/>
        public boolean IsModerate {
            get {
                return this.isModerateField;
            }
            set {
                this.isModerateField = value;
            }
        }

        /// <remarks/>
        public boolean IsLight {
            get {
                return this.isLightField;
            }
            set {
                this.isLightField = value;
            }
        }

        /// <remarks/>
        public boolean IsNone {
            get {
                return this.isNoneField;
            }
            set {
                this.isNoneField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0")]
    [System.Xml.Serialization.XmlRootAttribute("VisibilityConditions", Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0" +
        "", IsNullable=false)]
    public partial class VisibilityConditionType : ObjectType {
        
        private boolean isClearField;

        private boolean isCloudyField;

        private boolean isDuskField;

        private boolean isNightField;

        private boolean isDawnField;

        /// <remarks/>
        public boolean IsClear {
            get {
                return this.isClearField;
            }
            set {
                this.isClearField = value;
            }
        }

        /// <remarks/>
        public boolean IsCloudy {
            get {
                return this.isCloudyField;
            }
            set {
                this.isCloudyField = value;
            }
        }

        /// <remarks/>
        public boolean IsDusk {
            get {
                return this.isDuskField;
            }
            set {
                this.isDuskField = value;
            }
        }

        /// <remarks/>
        public boolean IsNight {
            get {
                return this.isNightField;
            }
            set {
                this.isNightField = value;
            }
        }

        /// <remarks/>
        public boolean IsDawn {
            get {
                return this.isDawnField;
            }
            set {
                this.isDawnField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0")]
    [System.Xml.Serialization.XmlRootAttribute("PavementConditions", Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0" +
        "", IsNullable=false)]
    public partial class PavementConditionType : ObjectType {
        
        private boolean isDryField;

        private boolean isWetField;

        private boolean isSnowField;

        private boolean isIceField;

        /// <remarks/>
        public boolean IsDry {
            get {
                return this.isDryField;
            }
            set {
                this.isDryField = value;
            }
        }

        /// <remarks/>
        public boolean IsWet {
            get {
                return this.isWetField;
            }
            set {
                this.isWetField = value;
            }
        }

        /// <remarks/>
        public boolean IsSnow {
            get {
                return this.isSnowField;
            }
            set {
                this.isSnowField = value;
            }
        }

        /// <remarks/>
        public boolean IsIce {
            get {
                return this.isIceField;
            }
            set {
                this.isIceField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0")]
    [System.Xml.Serialization.XmlRootAttribute("DriverLicenseStatus", Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0" +
        "", IsNullable=false)]
    public partial class DriverLicenseStatusType : ObjectType {
        
        private boolean isExpiredLessThan6MonthsField;

        private boolean isExpiredGreaterThan6MonthsField;

        private boolean isFailToReinstateField;

        private boolean isSuspendedField;

        private boolean isRevokedField;

        private boolean isNoneField;

        private boolean isNotOnPersonField;

        private @string suspensionTypeField;

        /// <remarks/>
        public boolean IsExpiredLessThan6Months {
            get {
                return this.isExpiredLessThan6MonthsField;
            }
            set {
                this.isExpiredLessThan6MonthsField = value;
            }
        }

        /// <remarks/>
        public boolean IsExpiredGreaterThan6Months {
            get {
                return this.isExpiredGreaterThan6MonthsField;
            }
            set {
                this.isExpiredGreaterThan6MonthsField = value;
            }
        }

        /// <remarks/>
        public boolean IsFailToReinstate {
            get {
                return this.isFailToReinstateField;
            }
            set {
                this.isFailToReinstateField = value;
            }
        }

        /// <remarks/>
        public boolean IsSuspended {
            get {
                return this.isSuspendedField;
            }
            set {
                this.isSuspendedField = value;
            }
        }

        /// <remarks/>
        public boolean IsRevoked {
            get {
                return this.isRevokedField;
            }
            set {
                this.isRevokedField = value;
            }
        }

        /// <remarks/>
        public boolean IsNone {
            get {
                return this.isNoneField;
            }
            set {
                this.isNoneField = value;
            }
        }

        /// <remarks/>
        public boolean IsNotOnPerson {
            get {
                return this.isNotOnPersonField;
            }
            set {
                this.isNotOnPersonField = value;
            }
        }

        /// <remarks/>
        public @string SuspensionType {
            get {
                return this.suspensionTypeField;
            }
            set {
                this.suspensionTypeField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0")]
    [System.Xml.Serialization.XmlRootAttribute("SafetyBelt", Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0", IsNullable=false)]
    public partial class SeatBelt : ObjectType {
        
        private boolean isDriverField;

        private boolean isPassengerField;

        private boolean isChildRestraintField;
        
        private boolean isBoosterSeatField;

        /// <remarks/>
        public boolean IsDriver {
            get {
                return this.isDriverField;
            }
            set {
                this.isDriverField = value;
            }
        }

        /// <remarks/>
        public boolean IsPassenger {
            get {
                return this.isPassengerField;
            }
            set {
                this.isPassengerField = value;
            }
        }

        /// <remarks/>
        public boolean IsChildRestraint {
            get {
                return this.isChildRestraintField;
            }
            set {
                this.isChildRestraintField = value;
            }
        }

        /// <remarks/>
        public boolean IsBoosterSeat {
            get {
                return this.isBoosterSeatField;
            }
            set {
                this.isBoosterSeatField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0")]
    [System.Xml.Serialization.XmlRootAttribute("Speed", Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0", IsNullable=false)]
    public partial class VehicleSpeed : ObjectType {
        
        private MeasureType drivingIncidentLegalSpeedRateMeasureField;

        private MeasureType drivingIncidentRecordedSpeedRateMeasureField;

        private boolean isOverLimitsField;

        private boolean isUnsafeField;

        private boolean isACDAField;

        private boolean isRadarField;

        private boolean isAirField;

        private boolean isVascarField;

        private boolean isLaserField;

        private boolean isPaceField;

        private boolean isStationaryField;

        private boolean isMovingField;

        /// <remarks/>
        [System.Xml.Serialization.XmlElement(Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/")]
        public MeasureType DrivingIncidentLegalSpeedRateMeasure {
            get {
                return this.drivingIncidentLegalSpeedRateMeasureField;
            }
            set {
                this.drivingIncidentLegalSpeedRateMeasureField = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElement(Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/")]
        public MeasureType DrivingIncidentRecordedSpeedRateMeasure {
            get {
                return this.drivingIncidentRecordedSpeedRateMeasureField;
            }
            set {
                this.drivingIncidentRecordedSpeedRateMeasureField = value;
            }
        }

        /// <remarks/>
        public boolean IsOverLimits {
            get {
                return this.isOverLimitsField;
            }
            set {
                this.isOverLimitsField = value;
            }
        }

        /// <remarks/>
        public boolean IsUnsafe {
            get {
                return this.isUnsafeField;
            }
            set {
                this.isUnsafeField = value;
            }
        }

        /// <remarks/>
        public boolean IsACDA {
            get {
                return this.isACDAField;
            }
            set {
                this.isACDAField = value;
            }
        }

        /// <remarks/>
        public boolean IsRadar {
            get {
                return this.isRadarField;
            }
            set {
                this.isRadarField = value;
            }
        }

        /// <remarks/>
        public boolean IsAir {
            get {
                return this.isAirField;
            }
            set {
                this.isAirField = value;
            }
        }

        /// <remarks/>
        public boolean IsVascar {
            get {
                return this.isVascarField;
            }
            set {
                this.isVascarField = value;
            }
        }

        /// <remarks/>
        public boolean IsLaser {
            get {
                return this.isLaserField;
            }
            set {
                this.isLaserField = value;
            }
        }

        /// <remarks/>
        public boolean IsPace {
            get {
                return this.isPaceField;
            }
            set {
                this.isPaceField = value;
            }
        }

        /// <remarks/>
        public boolean IsStationary {
            get {
                return this.isStationaryField;
            }
            set {
                this.isStationaryField = value;
            }
        }

        /// <remarks/>
        public boolean IsMoving {
            get {
                return this.isMovingField;
            }
            set {
                this.isMovingField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/niem-core/3.0/")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ConveyanceType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(VehicleType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CommercialVehicleType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CommercialVehicleType1))]
    public partial class ItemType : ObjectType {
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/niem-core/3.0/")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(VehicleType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CommercialVehicleType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CommercialVehicleType1))]
    public partial class ConveyanceType : ItemType {
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/niem-core/3.0/")]
    [System.Xml.Serialization.XmlRootAttribute("Vehicle", Namespace="http://release.niem.gov/niem/niem-core/3.0/", IsNullable=false)]
    public partial class VehicleType : ConveyanceType {
        
        private boolean vehicleCMVIndicatorField;
        
        private gYear itemFirstSoldYearDateField;
        
        private IdentificationType vehicleIdentificationField;
        
        private JurisdictionType identificationJurisdictionField;
        
        private @string itemField;
        
        private @string item1Field;
        
        /// <remarks/>
        public boolean VehicleCMVIndicator {
            get {
                return this.vehicleCMVIndicatorField;
            }
            set {
                this.vehicleCMVIndicatorField = value;
            }
        }
        
        /// <remarks/>
        public gYear ItemFirstSoldYearDate {
            get {
                return this.itemFirstSoldYearDateField;
            }
            set {
                this.itemFirstSoldYearDateField = value;
            }
        }
        
        /// <remarks/>
        public IdentificationType VehicleIdentification {
            get {
                return this.vehicleIdentificationField;
            }
            set {
                this.vehicleIdentificationField = value;
            }
        }
        
        /// <remarks/>
        public JurisdictionType IdentificationJurisdiction {
            get {
                return this.identificationJurisdictionField;
            }
            set {
                this.identificationJurisdictionField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("VehicleMakeCode")]
        public @string VehicleMakeCode {
            get {
                return this.itemField;
            }
            set {
                this.itemField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("VehicleModelCode")]
        public @string VehicleModelCode {
            get {
                return this.item1Field;
            }
            set {
                this.item1Field = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CommercialVehicleType1))]
    public partial class CommercialVehicleType : ConveyanceType {
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="CommercialVehicleType", Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0")]
    [System.Xml.Serialization.XmlRootAttribute("CommercialVehicleArrest", Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0" +
        "", IsNullable=false)]
    public partial class CommercialVehicleType1 : CommercialVehicleType {
        
        private @string violationField;
        
        private @string rCSectionField;
        
        private @string scaleLocationField;
        
        private boolean isPlatformField;
        
        private @string platformDescField;
        
        private @string amountOfOverloadField;
        
        private CMVOveloadedType overloadedCodeField;
        
        private @string grossLengthFeetField;
        
        private @string ownerNameField;
        
        private @string addressField;
        
        private @string cityField;
        
        private @string stateCodeField;
        
        private @string zipCodeField;
        
        /// <remarks/>
        public @string Violation {
            get {
                return this.violationField;
            }
            set {
                this.violationField = value;
            }
        }
        
        /// <remarks/>
        public @string RCSection {
            get {
                return this.rCSectionField;
            }
            set {
                this.rCSectionField = value;
            }
        }
        
        /// <remarks/>
        public @string ScaleLocation {
            get {
                return this.scaleLocationField;
            }
            set {
                this.scaleLocationField = value;
            }
        }
        
        /// <remarks/>
        public boolean IsPlatform {
            get {
                return this.isPlatformField;
            }
            set {
                this.isPlatformField = value;
            }
        }
        
        /// <remarks/>
        public @string PlatformDesc {
            get {
                return this.platformDescField;
            }
            set {
                this.platformDescField = value;
            }
        }
        
        /// <remarks/>
        public @string AmountOfOverload {
            get {
                return this.amountOfOverloadField;
            }
            set {
                this.amountOfOverloadField = value;
            }
        }
        
        /// <remarks/>
        public CMVOveloadedType OverloadedCode {
            get {
                return this.overloadedCodeField;
            }
            set {
                this.overloadedCodeField = value;
            }
        }
        
        /// <remarks/>
        public @string GrossLengthFeet {
            get {
                return this.grossLengthFeetField;
            }
            set {
                this.grossLengthFeetField = value;
            }
        }
        
        /// <remarks/>
        public @string OwnerName {
            get {
                return this.ownerNameField;
            }
            set {
                this.ownerNameField = value;
            }
        }
        
        /// <remarks/>
        public @string Address {
            get {
                return this.addressField;
            }
            set {
                this.addressField = value;
            }
        }
        
        /// <remarks/>
        public @string City {
            get {
                return this.cityField;
            }
            set {
                this.cityField = value;
            }
        }
        
        /// <remarks/>
        public @string StateCode {
            get {
                return this.stateCodeField;
            }
            set {
                this.stateCodeField = value;
            }
        }
        
        /// <remarks/>
        public @string ZipCode {
            get {
                return this.zipCodeField;
            }
            set {
                this.zipCodeField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(OVI))]
    public partial class IntoxicationType : ObjectType {
        
        private TextType intoxicationLevelTextField;

        private TextType intoxicationTestCategoryTextField;

        private boolean intoxicationAlcoholInvolvedIndicatorField;

        private boolean intoxicationDrugInvolvedIndicatorField;

        private boolean intoxicationIntoxicantIllegalIndicatorField;

        private boolean intoxicationOverLimitIndicatorField;

        private TextType intoxicationTestDescriptionTextField;

        /// <remarks/>
        public TextType IntoxicationLevelText {
            get {
                return this.intoxicationLevelTextField;
            }
            set {
                this.intoxicationLevelTextField = value;
            }
        }

        /// <remarks/>
        public TextType IntoxicationTestCategoryText {
            get {
                return this.intoxicationTestCategoryTextField;
            }
            set {
                this.intoxicationTestCategoryTextField = value;
            }
        }

        /// <remarks/>
        public boolean IntoxicationAlcoholInvolvedIndicator {
            get {
                return this.intoxicationAlcoholInvolvedIndicatorField;
            }
            set {
                this.intoxicationAlcoholInvolvedIndicatorField = value;
            }
        }

        /// <remarks/>
        public boolean IntoxicationDrugInvolvedIndicator {
            get {
                return this.intoxicationDrugInvolvedIndicatorField;
            }
            set {
                this.intoxicationDrugInvolvedIndicatorField = value;
            }
        }

        /// <remarks/>
        public boolean IntoxicationIntoxicantIllegalIndicator {
            get {
                return this.intoxicationIntoxicantIllegalIndicatorField;
            }
            set {
                this.intoxicationIntoxicantIllegalIndicatorField = value;
            }
        }

        /// <remarks/>
        public boolean IntoxicationOverLimitIndicator {
            get {
                return this.intoxicationOverLimitIndicatorField;
            }
            set {
                this.intoxicationOverLimitIndicatorField = value;
            }
        }

        /// <remarks/>
        public TextType IntoxicationTestDescriptionText {
            get {
                return this.intoxicationTestDescriptionTextField;
            }
            set {
                this.intoxicationTestDescriptionTextField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0")]
    [System.Xml.Serialization.XmlRootAttribute("CitationIntoxication", Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0" +
        "", IsNullable=false)]
    public partial class OVI : IntoxicationType {
        
        private nonNegativeInteger numbersOfPriorOVIField;
        
        private @string yearsofPriorOVIField;
        
        private boolean testResultsPendingField;
        
        private boolean isBloodField;
        
        private boolean isBreathField;
        
        private boolean isUrineField;
        
        private boolean isRefusedField;
        
        /// <remarks/>
        public nonNegativeInteger NumbersOfPriorOVI {
            get {
                return this.numbersOfPriorOVIField;
            }
            set {
                this.numbersOfPriorOVIField = value;
            }
        }
        
        /// <remarks/>
        public @string YearsofPriorOVI {
            get {
                return this.yearsofPriorOVIField;
            }
            set {
                this.yearsofPriorOVIField = value;
            }
        }
        
        /// <remarks/>
        public boolean TestResultsPending {
            get {
                return this.testResultsPendingField;
            }
            set {
                this.testResultsPendingField = value;
            }
        }

        /// <remarks/>
        public boolean IsBlood {
            get {
                return this.isBloodField;
            }
            set {
                this.isBloodField = value;
            }
        }

        /// <remarks/>
        public boolean IsBreath {
            get {
                return this.isBreathField;
            }
            set {
                this.isBreathField = value;
            }
        }

        /// <remarks/>
        public boolean IsUrine {
            get {
                return this.isUrineField;
            }
            set {
                this.isUrineField = value;
            }
        }

        /// <remarks/>
        public boolean IsRefused {
            get {
                return this.isRefusedField;
            }
            set {
                this.isRefusedField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0")]
    [System.Xml.Serialization.XmlRootAttribute("CitationVehicle", Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0" +
        "", IsNullable=false)]
    public partial class CitationVehicleType : ObjectType {
        
        private CommercialCarrierUSDOTNumberType commercialCarrierUSDOTNumberField;

        private VehicleTypeCode vehicleTypeCodeField;

        private @string vehicleColorField;

        private @string otherDescField;

        private boolean vehicleIsHazMatFlagField;

        private boolean vehicleGreaterThan2600lbsIndicatorField;

        private boolean vehicleLesserThan16PassengersBusIndicatorField;

        private boolean vehicleGreaterThan16PassengersBusIndicatorField;

        private boolean vehicleOperatedIndicatorField;

        private boolean vehiclePassengerIndicatorField;

        private boolean vehicleParkedIndicatorField;

        private boolean vehicleWalkedIndicatorField;

        private ReferenceType roleOfItemReferenceField;

        /// <remarks/>
        [System.Xml.Serialization.XmlElement(Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/")]
        public CommercialCarrierUSDOTNumberType CommercialCarrierUSDOTNumber {
            get {
                return this.commercialCarrierUSDOTNumberField;
            }
            set {
                this.commercialCarrierUSDOTNumberField = value;
            }
        }

        /// <remarks/>
        public VehicleTypeCode VehicleTypeCode {
            get {
                return this.vehicleTypeCodeField;
            }
            set {
                this.vehicleTypeCodeField = value;
            }
        }

        /// <remarks/>
        public @string VehicleColor {
            get {
                return this.vehicleColorField;
            }
            set {
                this.vehicleColorField = value;
            }
        }

        /// <remarks/>
        public @string OtherDesc {
            get {
                return this.otherDescField;
            }
            set {
                this.otherDescField = value;
            }
        }

        /// <remarks/>
        public boolean VehicleIsHazMatFlag {
            get {
                return this.vehicleIsHazMatFlagField;
            }
            set {
                this.vehicleIsHazMatFlagField = value;
            }
        }

        /// <remarks/>
        public boolean VehicleGreaterThan2600lbsIndicator {
            get {
                return this.vehicleGreaterThan2600lbsIndicatorField;
            }
            set {
                this.vehicleGreaterThan2600lbsIndicatorField = value;
            }
        }

        /// <remarks/>
        public boolean VehicleLesserThan16PassengersBusIndicator {
            get {
                return this.vehicleLesserThan16PassengersBusIndicatorField;
            }
            set {
                this.vehicleLesserThan16PassengersBusIndicatorField = value;
            }
        }

        /// <remarks/>
        public boolean VehicleGreaterThan16PassengersBusIndicator {
            get {
                return this.vehicleGreaterThan16PassengersBusIndicatorField;
            }
            set {
                this.vehicleGreaterThan16PassengersBusIndicatorField = value;
            }
        }

        /// <remarks/>
        public boolean VehicleOperatedIndicator {
            get {
                return this.vehicleOperatedIndicatorField;
            }
            set {
                this.vehicleOperatedIndicatorField = value;
            }
        }

        /// <remarks/>
        public boolean VehiclePassengerIndicator {
            get {
                return this.vehiclePassengerIndicatorField;
            }
            set {
                this.vehiclePassengerIndicatorField = value;
            }
        }

        /// <remarks/>
        public boolean VehicleParkedIndicator {
            get {
                return this.vehicleParkedIndicatorField;
            }
            set {
                this.vehicleParkedIndicatorField = value;
            }
        }

        /// <remarks/>
        public boolean VehicleWalkedIndicator {
            get {
                return this.vehicleWalkedIndicatorField;
            }
            set {
                this.vehicleWalkedIndicatorField = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElement(Namespace="http://release.niem.gov/niem/niem-core/3.0/")]
        public ReferenceType RoleOfItemReference {
            get {
                return this.roleOfItemReferenceField;
            }
            set {
                this.roleOfItemReferenceField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/")]
    [System.Xml.Serialization.XmlRootAttribute("CourtAppearance", Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/", IsNullable=false)]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ECourtAppearanceType))]
    public partial class CourtAppearanceType : ObjectType {
        
        private CourtType courtAppearanceCourtField;

        private DateType courtAppearanceDateField;

        /// <remarks/>
        public CourtType CourtAppearanceCourt {
            get {
                return this.courtAppearanceCourtField;
            }
            set {
                this.courtAppearanceCourtField = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElement(IsNullable=true)]
        public DateType CourtAppearanceDate {
            get {
                return this.courtAppearanceDateField;
            }
            set {
                this.courtAppearanceDateField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0")]
    [System.Xml.Serialization.XmlRootAttribute("ViolationCharge", Namespace="http://dps.state.oh.us/NIEM/eCitation/CitationExchange-Extension/1.0" +
        "", IsNullable=false)]
    public partial class ViolationChargeType : ObjectType {
        
        private TextType offenseCodeField;

        private ViolationCodeType violationTypeCodeField;

        private OffenseCodeType offenseTypeCodeField;

        private @string offenseDescriptionField;

        /// <remarks/>
        public TextType OffenseCode {
            get {
                return this.offenseCodeField;
            }
            set {
                this.offenseCodeField = value;
            }
        }

        /// <remarks/>
        public ViolationCodeType ViolationTypeCode {
            get {
                return this.violationTypeCodeField;
            }
            set {
                this.violationTypeCodeField = value;
            }
        }

        /// <remarks/>
        public OffenseCodeType OffenseTypeCode {
            get {
                return this.offenseTypeCodeField;
            }
            set {
                this.offenseTypeCodeField = value;
            }
        }

        /// <remarks/>
        public @string OffenseDescription {
            get {
                return this.offenseDescriptionField;
            }
            set {
                this.offenseDescriptionField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/niem-core/3.0/")]
    [System.Xml.Serialization.XmlRootAttribute("Remark", Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/", IsNullable=false)]
    public partial class CommentType : ObjectType {
        
        private TextType[] commentTextField;

        /// <remarks/>
        [System.Xml.Serialization.XmlElement("CommentText")]
        public TextType[] CommentText {
            get {
                return this.commentTextField;
            }
            set {
                this.commentTextField = value;
            }
        }
    }
}
