namespace Niem.NiemCore.v20 {
    using System.Xml.Serialization;
    using Niem.UneceRec20Misc.v20;
    using Niem.Iso639Part3.v20;
    using Niem.fbi.v20;
    using Niem.AnsiNist.v20;
    using Niem.Proxy.xsd.v20;
    using Niem.Structures.v20;
    
    
    /// <summary>
    /// A particular item in a collection of mutually exclusive options; a choice.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="ItemValueType")]
    [System.Xml.Serialization.XmlRootAttribute("ItemValue", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="ItemValueType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class ItemValueType : ComplexObjectType {
        
        /// <summary>
        /// Creates a new <see cref="ItemValueType"/> instance.
        /// </summary>
        public ItemValueType() {
        }
    }
    
    /// <summary>
    /// A difference-free representation of data.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="BinaryType")]
    [System.Xml.Serialization.XmlRootAttribute("Attachment", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="BinaryType")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ImageType))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class BinaryType : ComplexObjectType {
        
        private System.Collections.Generic.List<Base64Binary> binaryObjects;
        
        private System.Collections.Generic.List<DateType> binaryCaptureDate;
        
        private System.Collections.Generic.List<EntityType> binaryCapturer;
        
        private System.Collections.Generic.List<TextType> binaryDescriptionText;
        
        private System.Collections.Generic.List<TextType> binaryFormatStandardName;
        
        private System.Collections.Generic.List<AnyURI> binaryLocationURI;
        
        private System.Collections.Generic.List<NonNegativeDecimalType> binarySizeValue;
        
        private System.Collections.Generic.List<TextType> binaryCategoryText;
        
        /// <summary>
        /// Creates a new <see cref="BinaryType"/> instance.
        /// </summary>
        public BinaryType() {
        }
        
        /// <summary>
        /// Creates a new <see cref="BinaryType"/> instance.
        /// </summary>
        public BinaryType(byte[] binaryData) {
            if (((binaryData != null) 
                        && (0 < binaryData.Length))) {
                this.binaryObjects = new System.Collections.Generic.List<Base64Binary>();
                this.binaryObjects.Add(new Base64Binary(binaryData));
                this.binarySizeValue = new System.Collections.Generic.List<NonNegativeDecimalType>();
                this.binarySizeValue.Add(new NonNegativeDecimalType(binaryData.Length));
            }
        }
        
        /// <summary>
        /// Creates a new <see cref="BinaryType"/> instance.
        /// </summary>
        public BinaryType(
                    System.Collections.Generic.List<Base64Binary> binaryObjects, 
                    System.Collections.Generic.List<DateType> binaryCaptureDate, 
                    System.Collections.Generic.List<EntityType> binaryCapturer, 
                    System.Collections.Generic.List<TextType> binaryDescriptionText, 
                    System.Collections.Generic.List<TextType> binaryFormatStandardName, 
                    System.Collections.Generic.List<AnyURI> binaryLocationURI, 
                    System.Collections.Generic.List<NonNegativeDecimalType> binarySizeValue, 
                    System.Collections.Generic.List<TextType> binaryCategoryText) {
            this.binaryObjects = binaryObjects;
            this.binaryCaptureDate = binaryCaptureDate;
            this.binaryCapturer = binaryCapturer;
            this.binaryDescriptionText = binaryDescriptionText;
            this.binaryFormatStandardName = binaryFormatStandardName;
            this.binaryLocationURI = binaryLocationURI;
            this.binarySizeValue = binarySizeValue;
            this.binaryCategoryText = binaryCategoryText;
        }
        
        /// <summary>
        /// Object data for the Binary.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("BinaryBase64Object", Order=0, IsNullable=true)]
        public System.Collections.Generic.List<Base64Binary> BinaryObjects {
            get {
                return this.binaryObjects;
            }
            set {
                if ((this.binaryObjects != value)) {
                    this.binaryObjects = value;
                    this.RaisePropertyChanged("BinaryObjects");
                }
            }
        }
        
        /// <summary>
        /// A date on which a binary is captured.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("BinaryCaptureDate", Order=1, IsNullable=true)]
        public System.Collections.Generic.List<DateType> BinaryCaptureDate {
            get {
                return this.binaryCaptureDate;
            }
            set {
                if ((this.binaryCaptureDate != value)) {
                    this.binaryCaptureDate = value;
                    this.RaisePropertyChanged("BinaryCaptureDate");
                }
            }
        }
        
        /// <summary>
        /// A person or organization who captured a binary.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("BinaryCapturer", Order=2, IsNullable=true)]
        public System.Collections.Generic.List<EntityType> BinaryCapturer {
            get {
                return this.binaryCapturer;
            }
            set {
                if ((this.binaryCapturer != value)) {
                    this.binaryCapturer = value;
                    this.RaisePropertyChanged("BinaryCapturer");
                }
            }
        }
        
        /// <summary>
        /// A textual description of a binary.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("BinaryDescriptionText", Order=3, IsNullable=true)]
        public System.Collections.Generic.List<TextType> BinaryDescriptionText {
            get {
                return this.binaryDescriptionText;
            }
            set {
                if ((this.binaryDescriptionText != value)) {
                    this.binaryDescriptionText = value;
                    this.RaisePropertyChanged("BinaryDescriptionText");
                }
            }
        }
        
        /// <summary>
        /// A standard name for the format of data.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("BinaryFormatStandardName", Order=4, IsNullable=true)]
        public System.Collections.Generic.List<TextType> BinaryFormatStandardName {
            get {
                return this.binaryFormatStandardName;
            }
            set {
                if ((this.binaryFormatStandardName != value)) {
                    this.binaryFormatStandardName = value;
                    this.RaisePropertyChanged("BinaryFormatStandardName");
                }
            }
        }
        
        /// <summary>
        /// A uniform resource identifier for a location where resource can be obtained.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("BinaryLocationURI", Order=5, IsNullable=true)]
        public System.Collections.Generic.List<AnyURI> BinaryLocationURI {
            get {
                return this.binaryLocationURI;
            }
            set {
                if ((this.binaryLocationURI != value)) {
                    this.binaryLocationURI = value;
                    this.RaisePropertyChanged("BinaryLocationURI");
                }
            }
        }
        
        /// <summary>
        /// The size of data, in bytes.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("BinarySizeValue", Order=6, IsNullable=true)]
        public System.Collections.Generic.List<NonNegativeDecimalType> BinarySizeValue {
            get {
                return this.binarySizeValue;
            }
            set {
                if ((this.binarySizeValue != value)) {
                    this.binarySizeValue = value;
                    this.RaisePropertyChanged("BinarySizeValue");
                }
            }
        }
        
        /// <summary>
        /// Textual information that is categorizing the content of a Binary.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("BinaryCategoryText", Order=7, IsNullable=true)]
        public System.Collections.Generic.List<TextType> BinaryCategoryText {
            get {
                return this.binaryCategoryText;
            }
            set {
                if ((this.binaryCategoryText != value)) {
                    this.binaryCategoryText = value;
                    this.RaisePropertyChanged("BinaryCategoryText");
                }
            }
        }
    }
    
    /// <summary>
    /// A visual image created by a camera or similar device.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="ImageType")]
    [System.Xml.Serialization.XmlRootAttribute("BiometricImage", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="ImageType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class ImageType : BinaryType {
        
        /// <summary>
        /// Creates a new <see cref="ImageType"/> instance.
        /// </summary>
        public ImageType() {
        }
    }
    
    /// <summary>
    /// A data type for decimal with range restricted to nonnegative numbers.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="NonNegativeDecimalType")]
    [System.Xml.Serialization.XmlRootAttribute("BinarySizeValue", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="NonNegativeDecimalType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class NonNegativeDecimalType {
        
        private string id;
        
        private string metadata;
        
        private string linkMetadata;
        
        private decimal value;
        
        /// <summary>
        /// Creates a new <see cref="NonNegativeDecimalType"/> instance.
        /// </summary>
        public NonNegativeDecimalType() {
        }
        
        /// <summary>
        /// Creates a new <see cref="NonNegativeDecimalType"/> instance.
        /// </summary>
        public NonNegativeDecimalType(decimal value) {
            this.value = value;
        }
        
        /// <summary>
        /// Creates a new <see cref="NonNegativeDecimalType"/> instance.
        /// </summary>
        public NonNegativeDecimalType(string id, string metadata, string linkMetadata, decimal value) {
            this.id = id;
            this.metadata = metadata;
            this.linkMetadata = linkMetadata;
            this.value = value;
        }
        
        /// <summary>
        /// Gets or sets the Id property value.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute(AttributeName="id", DataType="ID", Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0")]
        public string Id {
            get {
                return this.id;
            }
            set {
                if ((this.id != value)) {
                    this.id = value;
                }
            }
        }
        
        /// <summary>
        /// Gets or sets the Metadata property value.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute(AttributeName="metadata", DataType="IDREFS", Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0")]
        public string Metadata {
            get {
                return this.metadata;
            }
            set {
                if ((this.metadata != value)) {
                    this.metadata = value;
                }
            }
        }
        
        /// <summary>
        /// Gets or sets the LinkMetadata property value.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute(AttributeName="linkMetadata", DataType="IDREFS", Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0")]
        public string LinkMetadata {
            get {
                return this.linkMetadata;
            }
            set {
                if ((this.linkMetadata != value)) {
                    this.linkMetadata = value;
                }
            }
        }
        
        /// <summary>
        /// Gets or sets the Value property value.
        /// </summary>
        [System.Xml.Serialization.XmlTextAttribute()]
        public decimal Value {
            get {
                return this.value;
            }
            set {
                if ((this.value != value)) {
                    this.value = value;
                }
            }
        }
    }
    
    /// <summary>
    /// A representation of an impression of the ridges on one or more fingers.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="FingerprintSetType")]
    [System.Xml.Serialization.XmlRootAttribute("PersonFingerprintSet", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="FingerprintSetType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class FingerprintSetType : ComplexObjectType {
        
        private System.Collections.Generic.List<FingerprintType> fingerprint;
        
        /// <summary>
        /// Creates a new <see cref="FingerprintSetType"/> instance.
        /// </summary>
        public FingerprintSetType() {
        }
        
        /// <summary>
        /// Creates a new <see cref="FingerprintSetType"/> instance.
        /// </summary>
        public FingerprintSetType(System.Collections.Generic.List<FingerprintType> fingerprint) {
            this.fingerprint = fingerprint;
        }
        
        /// <summary>
        /// Fingerprint record.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Fingerprint", Order=0, IsNullable=true)]
        public System.Collections.Generic.List<FingerprintType> Fingerprint {
            get {
                return this.fingerprint;
            }
            set {
                if ((this.fingerprint != value)) {
                    this.fingerprint = value;
                    this.RaisePropertyChanged("Fingerprint");
                }
            }
        }
    }
    
    /// <summary>
    /// An amount of a dimensional quantity.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="MeasureType")]
    [System.Xml.Serialization.XmlRootAttribute("Measure", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="MeasureType")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(WeightMeasureType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(LengthMeasureType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SpeedMeasureType))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class MeasureType : ComplexObjectType {
        
        private System.Collections.Generic.List<TextType> measureValues;
        
        private System.Collections.Generic.List<TextType> measureUnitText;
        
        /// <summary>
        /// Creates a new <see cref="MeasureType"/> instance.
        /// </summary>
        public MeasureType() {
        }
        
        /// <summary>
        /// Creates a new <see cref="MeasureType"/> instance.
        /// </summary>
        public MeasureType(System.Collections.Generic.List<TextType> measureValues, System.Collections.Generic.List<TextType> measureUnitText) {
            this.measureValues = measureValues;
            this.measureUnitText = measureUnitText;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("MeasureText", Order=0, IsNullable=true)]
        public System.Collections.Generic.List<TextType> MeasureValues {
            get {
                return this.measureValues;
            }
            set {
                if ((this.measureValues != value)) {
                    this.measureValues = value;
                    this.RaisePropertyChanged("MeasureValues");
                }
            }
        }
        
        /// <summary>
        /// A unit of measure.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("MeasureUnitText", Order=1, IsNullable=true)]
        public System.Collections.Generic.List<TextType> MeasureUnitText {
            get {
                return this.measureUnitText;
            }
            set {
                if ((this.measureUnitText != value)) {
                    this.measureUnitText = value;
                    this.RaisePropertyChanged("MeasureUnitText");
                }
            }
        }
    }
    
    /// <summary>
    /// A data type for an amount of a length as measured by a ruler.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="LengthMeasureType")]
    [System.Xml.Serialization.XmlRootAttribute("PersonHeightMeasure", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="LengthMeasureType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class LengthMeasureType : MeasureType {
        
        private LengthCodeType lengthUnitCode;
        
        /// <summary>
        /// Creates a new <see cref="LengthMeasureType"/> instance.
        /// </summary>
        public LengthMeasureType() {
        }
        
        /// <summary>
        /// Creates a new <see cref="LengthMeasureType"/> instance.
        /// </summary>
        public LengthMeasureType(LengthCodeType lengthUnitCode) {
            this.lengthUnitCode = lengthUnitCode;
        }
        
        /// <summary>
        /// A length measurement unit, as specified in the United Nations Centre for Trade Facilitation & Electronic Business recommendation number 20.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, ElementName="LengthUnitCode", Order=0)]
        public LengthCodeType LengthUnitCode {
            get {
                return this.lengthUnitCode;
            }
            set {
                if ((this.lengthUnitCode != value)) {
                    this.lengthUnitCode = value;
                    this.RaisePropertyChanged("LengthUnitCode");
                }
            }
        }
    }
    
    /// <summary>
    /// A data type for an amount of mass as measured by a scale.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="WeightMeasureType")]
    [System.Xml.Serialization.XmlRootAttribute("PersonWeightMeasure", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="WeightMeasureType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class WeightMeasureType : MeasureType {
        
        private MassCodeType weightUnitCode;
        
        /// <summary>
        /// Creates a new <see cref="WeightMeasureType"/> instance.
        /// </summary>
        public WeightMeasureType() {
        }
        
        /// <summary>
        /// Creates a new <see cref="WeightMeasureType"/> instance.
        /// </summary>
        public WeightMeasureType(MassCodeType weightUnitCode) {
            this.weightUnitCode = weightUnitCode;
        }
        
        /// <summary>
        /// A weight unit, as specified in the United Nations Centre for Trade Facilitation & Electronic Business recommendation number 20.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, ElementName="WeightUnitCode", Order=0)]
        public MassCodeType WeightUnitCode {
            get {
                return this.weightUnitCode;
            }
            set {
                if ((this.weightUnitCode != value)) {
                    this.weightUnitCode = value;
                    this.RaisePropertyChanged("WeightUnitCode");
                }
            }
        }
    }
    
    /// <summary>
    /// A data type for an amount of speed as measured by a traffic enforcement telemetric device.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="SpeedMeasureType")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="SpeedMeasureType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class SpeedMeasureType : MeasureType {
        
        private System.Collections.Generic.List<String> speedUnitCode;
        
        /// <summary>
        /// Creates a new <see cref="SpeedMeasureType"/> instance.
        /// </summary>
        public SpeedMeasureType() {
        }
        
        /// <summary>
        /// Creates a new <see cref="SpeedMeasureType"/> instance.
        /// </summary>
        public SpeedMeasureType(System.Collections.Generic.List<String> speedUnitCode) {
            this.speedUnitCode = speedUnitCode;
        }
        
        /// <summary>
        /// A length measurement unit, as specified in the United Nations Centre for Trade Facilitation & Electronic Business recommendation number 20.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("SpeedUnitCode", Order=0, IsNullable=true)]
        public System.Collections.Generic.List<String> SpeedUnitCode {
            get {
                return this.speedUnitCode;
            }
            set {
                if ((this.speedUnitCode != value)) {
                    this.speedUnitCode = value;
                    this.RaisePropertyChanged("SpeedUnitCode");
                }
            }
        }
    }
    
    /// <summary>
    /// A combination of names and/or titles by which a person is known.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="PersonNameType")]
    [System.Xml.Serialization.XmlRootAttribute("PersonName", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="PersonNameType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class PersonNameType : ComplexObjectType {
        
        private System.Collections.Generic.List<TextType> personNamePrefixText;
        
        private System.Collections.Generic.List<PersonNameTextType> personGivenName;
        
        private System.Collections.Generic.List<PersonNameTextType> personMiddleName;
        
        private System.Collections.Generic.List<PersonNameTextType> personSurName;
        
        private System.Collections.Generic.List<TextType> personNameSuffixText;
        
        private System.Collections.Generic.List<PersonNameTextType> personMaidenName;
        
        private System.Collections.Generic.List<PersonNameTextType> personFullName;
        
        private string personNameCommentText;
        
        /// <summary>
        /// Creates a new <see cref="PersonNameType"/> instance.
        /// </summary>
        public PersonNameType() {
        }
        
        /// <summary>
        /// Creates a new <see cref="PersonNameType"/> instance.
        /// </summary>
        public PersonNameType(
                    string prefix, 
                    string givenName, 
                    string middleName, 
                    string surName, 
                    string suffix) {
            this.personNamePrefixText = NiemStringHelper<TextType>.ToList(prefix);
            this.personGivenName = NiemStringHelper<PersonNameTextType>.ToList(givenName);
            this.personMiddleName = NiemStringHelper<PersonNameTextType>.ToList(middleName);
            this.personSurName = NiemStringHelper<PersonNameTextType>.ToList(surName);
            this.personNameSuffixText = NiemStringHelper<TextType>.ToList(suffix);
            string personFullName = this.GeneratePersonFullName(prefix, givenName, middleName, surName, suffix);
            this.personFullName = NiemStringHelper<PersonNameTextType>.ToList(personFullName);
        }
        
        /// <summary>
        /// Generates the full name from the given pieces of names.
        /// </summary>
        public string GeneratePersonFullName(
                    string prefix, 
                    string givenName, 
                    string middleName, 
                    string surName, 
                    string suffix) {
            System.Text.StringBuilder builder = new System.Text.StringBuilder();
            if ((!string.IsNullOrEmpty(prefix))) {
                builder.Append(prefix.Trim());
            }
            if ((!string.IsNullOrEmpty(givenName))) {
                builder.Append((" " 
                                + givenName.Trim()));
            }
            if ((!string.IsNullOrEmpty(middleName))) {
                builder.Append((" " 
                                + middleName.Trim()));
            }
            if ((!string.IsNullOrEmpty(surName))) {
                builder.Append((" " 
                                + surName.Trim()));
            }
            if ((!string.IsNullOrEmpty(suffix))) {
                builder.Append((" " 
                                + suffix.Trim()));
            }
            return builder.ToString().Trim();
        }
        
        /// <summary>
        /// Creates a new <see cref="PersonNameType"/> instance.
        /// </summary>
        public PersonNameType(
                    System.Collections.Generic.List<TextType> personNamePrefixText, 
                    System.Collections.Generic.List<PersonNameTextType> personGivenName, 
                    System.Collections.Generic.List<PersonNameTextType> personMiddleName, 
                    System.Collections.Generic.List<PersonNameTextType> personSurName, 
                    System.Collections.Generic.List<TextType> personNameSuffixText, 
                    System.Collections.Generic.List<PersonNameTextType> personMaidenName, 
                    System.Collections.Generic.List<PersonNameTextType> personFullName, 
                    string personNameCommentText) {
            this.personNamePrefixText = personNamePrefixText;
            this.personGivenName = personGivenName;
            this.personMiddleName = personMiddleName;
            this.personSurName = personSurName;
            this.personNameSuffixText = personNameSuffixText;
            this.personMaidenName = personMaidenName;
            this.personFullName = personFullName;
            this.personNameCommentText = personNameCommentText;
        }
        
        /// <summary>
        /// Convert the data to a more friendly data structure.
        /// </summary>
        public void ToSimpleType(
                    out string prefix, 
                    out string givenName, 
                    out string middleName, 
                    out string surName, 
                    out string suffix, 
                    out string fullName) {
            prefix = NiemStringHelper<TextType>.FirstValue(this.personNamePrefixText);
            givenName = NiemStringHelper<PersonNameTextType>.FirstValue(this.personGivenName);
            middleName = NiemStringHelper<PersonNameTextType>.FirstValue(this.personMiddleName);
            surName = NiemStringHelper<PersonNameTextType>.FirstValue(this.personSurName);
            suffix = NiemStringHelper<TextType>.FirstValue(this.personNameSuffixText);
            fullName = NiemStringHelper<PersonNameTextType>.FirstValue(this.personFullName);
        }
        
        /// <summary>
        /// Textual sign or symbol of a name that comes before a person's name and that reflects status, rank, or an official or professional position.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("PersonNamePrefixText", Order=0, IsNullable=true)]
        public System.Collections.Generic.List<TextType> PersonNamePrefixText {
            get {
                return this.personNamePrefixText;
            }
            set {
                if ((this.personNamePrefixText != value)) {
                    this.personNamePrefixText = value;
                    this.RaisePropertyChanged("PersonNamePrefixText");
                }
            }
        }
        
        /// <summary>
        /// A first name given at birth.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("PersonGivenName", Order=1, IsNullable=true)]
        public System.Collections.Generic.List<PersonNameTextType> PersonGivenName {
            get {
                return this.personGivenName;
            }
            set {
                if ((this.personGivenName != value)) {
                    this.personGivenName = value;
                    this.RaisePropertyChanged("PersonGivenName");
                }
            }
        }
        
        /// <summary>
        /// A middle name given at birth.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("PersonMiddleName", Order=2, IsNullable=true)]
        public System.Collections.Generic.List<PersonNameTextType> PersonMiddleName {
            get {
                return this.personMiddleName;
            }
            set {
                if ((this.personMiddleName != value)) {
                    this.personMiddleName = value;
                    this.RaisePropertyChanged("PersonMiddleName");
                }
            }
        }
        
        /// <summary>
        /// A people group identifier given at birth.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("PersonSurName", Order=3, IsNullable=true)]
        public System.Collections.Generic.List<PersonNameTextType> PersonSurName {
            get {
                return this.personSurName;
            }
            set {
                if ((this.personSurName != value)) {
                    this.personSurName = value;
                    this.RaisePropertyChanged("PersonSurName");
                }
            }
        }
        
        /// <summary>
        /// Textual indicator that follows a person's name and reflects a generation, such as Jr. or III.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("PersonNameSuffixText", Order=4, IsNullable=true)]
        public System.Collections.Generic.List<TextType> PersonNameSuffixText {
            get {
                return this.personNameSuffixText;
            }
            set {
                if ((this.personNameSuffixText != value)) {
                    this.personNameSuffixText = value;
                    this.RaisePropertyChanged("PersonNameSuffixText");
                }
            }
        }
        
        /// <summary>
        /// The last name of a woman given at birth.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("PersonMaidenName", Order=5, IsNullable=true)]
        public System.Collections.Generic.List<PersonNameTextType> PersonMaidenName {
            get {
                return this.personMaidenName;
            }
            set {
                if ((this.personMaidenName != value)) {
                    this.personMaidenName = value;
                    this.RaisePropertyChanged("PersonMaidenName");
                }
            }
        }
        
        /// <summary>
        /// A composition of a person's one or multiple first names, one or more middle names, and a people group identifier.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("PersonFullName", Order=6, IsNullable=true)]
        public System.Collections.Generic.List<PersonNameTextType> PersonFullName {
            get {
                return this.personFullName;
            }
            set {
                if ((this.personFullName != value)) {
                    this.personFullName = value;
                    this.RaisePropertyChanged("PersonFullName");
                }
            }
        }
        
        /// <summary>
        /// A comment about a Person's Name.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute("personNameCommentText", Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        public string PersonNameCommentText {
            get {
                return this.personNameCommentText;
            }
            set {
                if ((this.personNameCommentText != value)) {
                    this.personNameCommentText = value;
                    this.RaisePropertyChanged("PersonNameCommentText");
                }
            }
        }
    }
    
    /// <summary>
    /// A characteristic of a person's appearance.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="PhysicalFeatureType")]
    [System.Xml.Serialization.XmlRootAttribute("PersonPhysicalFeature", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="PhysicalFeatureType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class PhysicalFeatureType : ComplexObjectType {
        
        private System.Collections.Generic.List<object> physicalFeatureCategories;
        
        /// <summary>
        /// Creates a new <see cref="PhysicalFeatureType"/> instance.
        /// </summary>
        public PhysicalFeatureType() {
        }
        
        /// <summary>
        /// Creates a new <see cref="PhysicalFeatureType"/> instance.
        /// </summary>
        public PhysicalFeatureType(System.Collections.Generic.List<object> physicalFeatureCategories) {
            this.physicalFeatureCategories = physicalFeatureCategories;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PhysicalFeatureCategoryCode", typeof(SMTCodeType), Order=0, IsNullable=true)]
        [System.Xml.Serialization.XmlElementAttribute("PhysicalFeatureCategoryText", typeof(TextType), Order=0, IsNullable=true)]
        public System.Collections.Generic.List<object> PhysicalFeatureCategories {
            get {
                return this.physicalFeatureCategories;
            }
            set {
                if ((this.physicalFeatureCategories != value)) {
                    this.physicalFeatureCategories = value;
                    this.RaisePropertyChanged("PhysicalFeatureCategories");
                }
            }
        }
    }
    
    /// <summary>
    /// A person's primary language.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="PersonLanguageType")]
    [System.Xml.Serialization.XmlRootAttribute("PersonPrimaryLanguage", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="PersonLanguageType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class PersonLanguageType : ComplexObjectType {
        
        private System.Collections.Generic.List<LanguageCodeType> languageCodes;
        
        /// <summary>
        /// Creates a new <see cref="PersonLanguageType"/> instance.
        /// </summary>
        public PersonLanguageType() {
        }
        
        /// <summary>
        /// Creates a new <see cref="PersonLanguageType"/> instance.
        /// </summary>
        public PersonLanguageType(System.Collections.Generic.List<LanguageCodeType> languageCodes) {
            this.languageCodes = languageCodes;
        }
        
        /// <summary>
        /// Language code, from the ISO 639-3 specification.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("LanguageCode", Order=0, IsNullable=true)]
        public System.Collections.Generic.List<LanguageCodeType> LanguageCodes {
            get {
                return this.languageCodes;
            }
            set {
                if ((this.languageCodes != value)) {
                    this.languageCodes = value;
                    this.RaisePropertyChanged("LanguageCodes");
                }
            }
        }
    }
    
    /// <summary>
    /// A binding promise or agreement that specifies an amount, quantity, or extent of an obligation.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="ObligationRecurrenceType")]
    [System.Xml.Serialization.XmlRootAttribute("ObligationRecurrence", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="ObligationRecurrenceType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class ObligationRecurrenceType : ObligationType {
        
        private System.Collections.Generic.List<DateType> obligationEndDate;
        
        private System.Collections.Generic.List<TextType> obligationPeriodText;
        
        private System.Collections.Generic.List<DateType> obligationStartDate;
        
        /// <summary>
        /// Creates a new <see cref="ObligationRecurrenceType"/> instance.
        /// </summary>
        public ObligationRecurrenceType() {
        }
        
        /// <summary>
        /// Creates a new <see cref="ObligationRecurrenceType"/> instance.
        /// </summary>
        public ObligationRecurrenceType(
                    System.Collections.Generic.List<DateType> obligationEndDate, 
                    System.Collections.Generic.List<TextType> obligationPeriodText, 
                    System.Collections.Generic.List<DateType> obligationStartDate) {
            this.obligationEndDate = obligationEndDate;
            this.obligationPeriodText = obligationPeriodText;
            this.obligationStartDate = obligationStartDate;
        }
        
        /// <summary>
        /// A date that an obligation is scheduled to recur until.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("ObligationEndDate", Order=0, IsNullable=true)]
        public System.Collections.Generic.List<DateType> ObligationEndDate {
            get {
                return this.obligationEndDate;
            }
            set {
                if ((this.obligationEndDate != value)) {
                    this.obligationEndDate = value;
                    this.RaisePropertyChanged("ObligationEndDate");
                }
            }
        }
        
        /// <summary>
        /// A recurring period of an obligation.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("ObligationPeriodText", Order=1, IsNullable=true)]
        public System.Collections.Generic.List<TextType> ObligationPeriodText {
            get {
                return this.obligationPeriodText;
            }
            set {
                if ((this.obligationPeriodText != value)) {
                    this.obligationPeriodText = value;
                    this.RaisePropertyChanged("ObligationPeriodText");
                }
            }
        }
        
        /// <summary>
        /// A date that an obligation is scheduled to recur from.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("ObligationStartDate", Order=2, IsNullable=true)]
        public System.Collections.Generic.List<DateType> ObligationStartDate {
            get {
                return this.obligationStartDate;
            }
            set {
                if ((this.obligationStartDate != value)) {
                    this.obligationStartDate = value;
                    this.RaisePropertyChanged("ObligationStartDate");
                }
            }
        }
    }
    
    /// <summary>
    /// A geographic area over which someone or something has authority.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="JurisdictionType")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="JurisdictionType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class JurisdictionType : ComplexObjectType {
        
        /// <summary>
        /// Creates a new <see cref="JurisdictionType"/> instance.
        /// </summary>
        public JurisdictionType() {
        }
    }
    
    /// <summary>
    /// An attribute of an item that records its registration.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="ItemRegistrationType")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="ItemRegistrationType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class ItemRegistrationType : ComplexObjectType {
        
        private System.Collections.Generic.List<object> registrationJurisdiction;
        
        /// <summary>
        /// Creates a new <see cref="ItemRegistrationType"/> instance.
        /// </summary>
        public ItemRegistrationType() {
        }
        
        /// <summary>
        /// Creates a new <see cref="ItemRegistrationType"/> instance.
        /// </summary>
        public ItemRegistrationType(System.Collections.Generic.List<object> registrationJurisdiction) {
            this.registrationJurisdiction = registrationJurisdiction;
        }
        
        /// <summary>
        /// A measurement of territorial authorization that the issuing authority has power to exercise in regards to this registration.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("RegistrationJurisdiction", Order=0)]
        public System.Collections.Generic.List<object> RegistrationJurisdiction {
            get {
                return this.registrationJurisdiction;
            }
            set {
                if ((this.registrationJurisdiction != value)) {
                    this.registrationJurisdiction = value;
                    this.RaisePropertyChanged("RegistrationJurisdiction");
                }
            }
        }
    }
}
