namespace Oasis.UniversalBusinessLanguage {
    using System.Xml.Serialization;
    
    // UBL 1.0 core component and basic component types that the court-filing payment pieces use.
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CoreComponentTypes-1.0", TypeName="TextType")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(NameType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(LineType))]
    public class TextType {
        
        private string languageIDField;
        
        private string valueField;
        
        public TextType() {
        }
        
        public TextType(string value) {
            this.valueField = value;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="language", AttributeName="languageID")]
        public string LanguageID {
            get {
                return this.languageIDField;
            }
            set {
                if ((this.languageIDField != value)) {
                    this.languageIDField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public string Value {
            get {
                return this.valueField;
            }
            set {
                if ((this.valueField != value)) {
                    this.valueField = value;
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CoreComponentTypes-1.0", TypeName="IdentifierType")]
    public class IdentifierType {
        
        private string identificationSchemeIDField;
        
        private string identificationSchemeNameField;
        
        private string identificationSchemeAgencyIDField;
        
        private string identificationSchemeAgencyNameField;
        
        private string identificationSchemeVersionIDField;
        
        private string identificationSchemeURIField;
        
        private string identificationSchemeDataURIField;
        
        private string valueField;
        
        public IdentifierType() {
        }
        
        public IdentifierType(string value) {
            this.valueField = value;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="normalizedString", AttributeName="identificationSchemeID")]
        public string IdentificationSchemeID {
            get {
                return this.identificationSchemeIDField;
            }
            set {
                this.identificationSchemeIDField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(AttributeName="identificationSchemeName")]
        public string IdentificationSchemeName {
            get {
                return this.identificationSchemeNameField;
            }
            set {
                this.identificationSchemeNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="normalizedString", AttributeName="identificationSchemeAgencyID")]
        public string IdentificationSchemeAgencyID {
            get {
                return this.identificationSchemeAgencyIDField;
            }
            set {
                this.identificationSchemeAgencyIDField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(AttributeName="identificationSchemeAgencyName")]
        public string IdentificationSchemeAgencyName {
            get {
                return this.identificationSchemeAgencyNameField;
            }
            set {
                this.identificationSchemeAgencyNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="normalizedString", AttributeName="identificationSchemeVersionID")]
        public string IdentificationSchemeVersionID {
            get {
                return this.identificationSchemeVersionIDField;
            }
            set {
                this.identificationSchemeVersionIDField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="anyURI", AttributeName="identificationSchemeURI")]
        public string IdentificationSchemeURI {
            get {
                return this.identificationSchemeURIField;
            }
            set {
                this.identificationSchemeURIField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="anyURI", AttributeName="identificationSchemeDataURI")]
        public string IdentificationSchemeDataURI {
            get {
                return this.identificationSchemeDataURIField;
            }
            set {
                this.identificationSchemeDataURIField = value;
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute(DataType="normalizedString")]
        public string Value {
            get {
                return this.valueField;
            }
            set {
                if ((this.valueField != value)) {
                    this.valueField = value;
                }
            }
        }
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="LineType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class LineType : TextType {
        
        public LineType() {
        }
        
        public LineType(string value) {
            this.Value = value;
        }
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="HolderNameType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class HolderNameType : NameType {
        
        public HolderNameType() {
        }
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="ValidityStartDateType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class ValidityStartDateType : DateType {
        
        public ValidityStartDateType() {
        }
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="ExpiryDateType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class ExpiryDateType : DateType {
        
        public ExpiryDateType() {
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CoreComponentTypes-1.0", TypeName="MeasureType")]
    public class MeasureType {
        
        private string unitCodeField;
        
        private decimal valueField;
        
        public MeasureType() {
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="normalizedString", AttributeName="unitCode")]
        public string UnitCode {
            get {
                return this.unitCodeField;
            }
            set {
                this.unitCodeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public decimal Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CurrencyCode-1.0", TypeName="CurrencyCodeType")]
    public class CurrencyCodeType {
        
        private CurrencyCodeContentType valueField;
        
        public CurrencyCodeType() {
        }
        
        public CurrencyCodeType(CurrencyCodeContentType value) {
            this.valueField = value;
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public CurrencyCodeContentType Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:PaymentMeansCode-1.0", TypeName="PaymentMeansCodeType")]
    public class PaymentMeansCodeType {
        
        private PaymentMeansCodeContentType valueField;
        
        public PaymentMeansCodeType() {
        }
        
        public PaymentMeansCodeType(PaymentMeansCodeContentType value) {
            this.valueField = value;
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public PaymentMeansCodeContentType Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:LongitudeDirectionCode-1.0", TypeName="LongitudeDirectionCodeType")]
    public class LongitudeDirectionCodeType {
        
        private LongitudeDirectionCodeContentType valueField;
        
        public LongitudeDirectionCodeType() {
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public LongitudeDirectionCodeContentType Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:ChipCode-1.0", TypeName="ChipCodeContentType")]
    public enum ChipCodeContentType {
        
        Chip,
        
        MagneticStripe,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="CountryType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-1.0")]
    public class CountryType {
        
        private CountryIdentificationCodeType identificationCodeField;
        
        private NameType nameField;
        
        public CountryType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="IdentificationCode", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
        public CountryIdentificationCodeType IdentificationCode {
            get {
                return this.identificationCodeField;
            }
            set {
                this.identificationCodeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1, ElementName="Name", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
        public NameType Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="LocationCoordinateType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-1.0")]
    public class LocationCoordinateType {
        
        private CodeType coordinateSystemCodeField;
        
        private MeasureType latitudeDegreesMeasureField;
        
        private MeasureType latitudeMinutesMeasureField;
        
        private LatitudeDirectionCodeType latitudeDirectionCodeField;
        
        private MeasureType longitudeDegreesMeasureField;
        
        private MeasureType longitudeMinutesMeasureField;
        
        private LongitudeDirectionCodeType longitudeDirectionCodeField;
        
        public LocationCoordinateType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="CoordinateSystemCode", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
        public CodeType CoordinateSystemCode {
            get {
                return this.coordinateSystemCodeField;
            }
            set {
                this.coordinateSystemCodeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1, ElementName="LatitudeDegreesMeasure", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
        public MeasureType LatitudeDegreesMeasure {
            get {
                return this.latitudeDegreesMeasureField;
            }
            set {
                this.latitudeDegreesMeasureField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2, ElementName="LatitudeMinutesMeasure", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
        public MeasureType LatitudeMinutesMeasure {
            get {
                return this.latitudeMinutesMeasureField;
            }
            set {
                this.latitudeMinutesMeasureField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3, ElementName="LatitudeDirectionCode", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
        public LatitudeDirectionCodeType LatitudeDirectionCode {
            get {
                return this.latitudeDirectionCodeField;
            }
            set {
                this.latitudeDirectionCodeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4, ElementName="LongitudeDegreesMeasure", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
        public MeasureType LongitudeDegreesMeasure {
            get {
                return this.longitudeDegreesMeasureField;
            }
            set {
                this.longitudeDegreesMeasureField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5, ElementName="LongitudeMinutesMeasure", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
        public MeasureType LongitudeMinutesMeasure {
            get {
                return this.longitudeMinutesMeasureField;
            }
            set {
                this.longitudeMinutesMeasureField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=6, ElementName="LongitudeDirectionCode", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
        public LongitudeDirectionCodeType LongitudeDirectionCode {
            get {
                return this.longitudeDirectionCodeField;
            }
            set {
                this.longitudeDirectionCodeField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="BranchType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-1.0")]
    public class BranchType {
        
        private IdentifierType iDField;
        
        private NameType nameField;
        
        private AddressType addressField;
        
        public BranchType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="ID", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
        public IdentifierType ID {
            get {
                return this.iDField;
            }
            set {
                this.iDField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1, ElementName="Name", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
        public NameType Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2, ElementName="Address")]
        public AddressType Address {
            get {
                return this.addressField;
            }
            set {
                this.addressField = value;
            }
        }
    }
}
