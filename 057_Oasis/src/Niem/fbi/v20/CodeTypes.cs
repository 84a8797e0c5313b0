namespace Niem.fbi.v20 {
    // NIEM 2.0 FBI (NCIC 2000) code lists: the code wrapper types (s:id, s:metadata, s:linkMetadata plus the code).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="SEXCodeType")]
    public partial class SEXCodeType {
        
        private string id;
        
        private string metadata;
        
        private string linkMetadata;
        
        private SEXCodeSimpleType value;
        
        public SEXCodeType() {
        }
        
        public SEXCodeType(SEXCodeSimpleType value) {
            this.value = value;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="ID", AttributeName="id")]
        public string Id {
            get {
                return this.id;
            }
            set {
                this.id = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="metadata")]
        public string Metadata {
            get {
                return this.metadata;
            }
            set {
                this.metadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="linkMetadata")]
        public string LinkMetadata {
            get {
                return this.linkMetadata;
            }
            set {
                this.linkMetadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public SEXCodeSimpleType Value {
            get {
                return this.value;
            }
            set {
                this.value = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="RACCodeType")]
    public partial class RACCodeType {
        
        private string id;
        
        private string metadata;
        
        private string linkMetadata;
        
        private RACCodeSimpleType value;
        
        public RACCodeType() {
        }
        
        public RACCodeType(RACCodeSimpleType value) {
            this.value = value;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="ID", AttributeName="id")]
        public string Id {
            get {
                return this.id;
            }
            set {
                this.id = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="metadata")]
        public string Metadata {
            get {
                return this.metadata;
            }
            set {
                this.metadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="linkMetadata")]
        public string LinkMetadata {
            get {
                return this.linkMetadata;
            }
            set {
                this.linkMetadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public RACCodeSimpleType Value {
            get {
                return this.value;
            }
            set {
                this.value = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="EYECodeType")]
    public partial class EYECodeType {
        
        private string id;
        
        private string metadata;
        
        private string linkMetadata;
        
        private EYECodeSimpleType value;
        
        public EYECodeType() {
        }
        
        public EYECodeType(EYECodeSimpleType value) {
            this.value = value;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="ID", AttributeName="id")]
        public string Id {
            get {
                return this.id;
            }
            set {
                this.id = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="metadata")]
        public string Metadata {
            get {
                return this.metadata;
            }
            set {
                this.metadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="linkMetadata")]
        public string LinkMetadata {
            get {
                return this.linkMetadata;
            }
            set {
                this.linkMetadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public EYECodeSimpleType Value {
            get {
                return this.value;
            }
            set {
                this.value = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="HAICodeType")]
    public partial class HAICodeType {
        
        private string id;
        
        private string metadata;
        
        private string linkMetadata;
        
        private HAICodeSimpleType value;
        
        public HAICodeType() {
        }
        
        public HAICodeType(HAICodeSimpleType value) {
            this.value = value;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="ID", AttributeName="id")]
        public string Id {
            get {
                return this.id;
            }
            set {
                this.id = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="metadata")]
        public string Metadata {
            get {
                return this.metadata;
            }
            set {
                this.metadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="linkMetadata")]
        public string LinkMetadata {
            get {
                return this.linkMetadata;
            }
            set {
                this.linkMetadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public HAICodeSimpleType Value {
            get {
                return this.value;
            }
            set {
                this.value = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="EthnicityCodeType")]
    public partial class EthnicityCodeType {
        
        private string id;
        
        private string metadata;
        
        private string linkMetadata;
        
        private EthnicityCodeSimpleType value;
        
        public EthnicityCodeType() {
        }
        
        public EthnicityCodeType(EthnicityCodeSimpleType value) {
            this.value = value;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="ID", AttributeName="id")]
        public string Id {
            get {
                return this.id;
            }
            set {
                this.id = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="metadata")]
        public string Metadata {
            get {
                return this.metadata;
            }
            set {
                this.metadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="linkMetadata")]
        public string LinkMetadata {
            get {
                return this.linkMetadata;
            }
            set {
                this.linkMetadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public EthnicityCodeSimpleType Value {
            get {
                return this.value;
            }
            set {
                this.value = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="SMTCodeType")]
    public partial class SMTCodeType {
        
        private string id;
        
        private string metadata;
        
        private string linkMetadata;
        
        private SMTCodeSimpleType value;
        
        public SMTCodeType() {
        }
        
        public SMTCodeType(SMTCodeSimpleType value) {
            this.value = value;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="ID", AttributeName="id")]
        public string Id {
            get {
                return this.id;
            }
            set {
                this.id = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="metadata")]
        public string Metadata {
            get {
                return this.metadata;
            }
            set {
                this.metadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="linkMetadata")]
        public string LinkMetadata {
            get {
                return this.linkMetadata;
            }
            set {
                this.linkMetadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public SMTCodeSimpleType Value {
            get {
                return this.value;
            }
            set {
                this.value = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="VCOCodeType")]
    public partial class VCOCodeType {
        
        private string id;
        
        private string metadata;
        
        private string linkMetadata;
        
        private VCOCodeSimpleType value;
        
        public VCOCodeType() {
        }
        
        public VCOCodeType(VCOCodeSimpleType value) {
            this.value = value;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="ID", AttributeName="id")]
        public string Id {
            get {
                return this.id;
            }
            set {
                this.id = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="metadata")]
        public string Metadata {
            get {
                return this.metadata;
            }
            set {
                this.metadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="linkMetadata")]
        public string LinkMetadata {
            get {
                return this.linkMetadata;
            }
            set {
                this.linkMetadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public VCOCodeSimpleType Value {
            get {
                return this.value;
            }
            set {
                this.value = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="VMOCodeType")]
    public partial class VMOCodeType {
        
        private string id;
        
        private string metadata;
        
        private string linkMetadata;
        
        private VMOCodeSimpleType value;
        
        public VMOCodeType() {
        }
        
        public VMOCodeType(VMOCodeSimpleType value) {
            this.value = value;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="ID", AttributeName="id")]
        public string Id {
            get {
                return this.id;
            }
            set {
                this.id = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="metadata")]
        public string Metadata {
            get {
                return this.metadata;
            }
            set {
                this.metadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="linkMetadata")]
        public string LinkMetadata {
            get {
                return this.linkMetadata;
            }
            set {
                this.linkMetadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public VMOCodeSimpleType Value {
            get {
                return this.value;
            }
            set {
                this.value = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="VMACodeType")]
    public partial class VMACodeType {
        
        private string id;
        
        private string metadata;
        
        private string linkMetadata;
        
        private string value;
        
        public VMACodeType() {
        }
        
        public VMACodeType(string value) {
            this.value = value;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="ID", AttributeName="id")]
        public string Id {
            get {
                return this.id;
            }
            set {
                this.id = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="metadata")]
        public string Metadata {
            get {
                return this.metadata;
            }
            set {
                this.metadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="linkMetadata")]
        public string LinkMetadata {
            get {
                return this.linkMetadata;
            }
            set {
                this.linkMetadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute(DataType="token")]
        public string Value {
            get {
                return this.value;
            }
            set {
                this.value = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="VSTCodeType")]
    public partial class VSTCodeType {
        
        private string id;
        
        private string metadata;
        
        private string linkMetadata;
        
        private string value;
        
        public VSTCodeType() {
        }
        
        public VSTCodeType(string value) {
            this.value = value;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="ID", AttributeName="id")]
        public string Id {
            get {
                return this.id;
            }
            set {
                this.id = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="metadata")]
        public string Metadata {
            get {
                return this.metadata;
            }
            set {
                this.metadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="linkMetadata")]
        public string LinkMetadata {
            get {
                return this.linkMetadata;
            }
            set {
                this.linkMetadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute(DataType="token")]
        public string Value {
            get {
                return this.value;
            }
            set {
                this.value = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="EXLCodeType")]
    public partial class EXLCodeType {
        
        private string id;
        
        private string metadata;
        
        private string linkMetadata;
        
        private string value;
        
        public EXLCodeType() {
        }
        
        public EXLCodeType(string value) {
            this.value = value;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="ID", AttributeName="id")]
        public string Id {
            get {
                return this.id;
            }
            set {
                this.id = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="metadata")]
        public string Metadata {
            get {
                return this.metadata;
            }
            set {
                this.metadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREFS", AttributeName="linkMetadata")]
        public string LinkMetadata {
            get {
                return this.linkMetadata;
            }
            set {
                this.linkMetadata = value;
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute(DataType="token")]
        public string Value {
            get {
                return this.value;
            }
            set {
                this.value = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="EYECodeSimpleType")]
    public enum EYECodeSimpleType {
        
        [System.Xml.Serialization.XmlEnumAttribute("BLK")]
        BLK,
        
        [System.Xml.Serialization.XmlEnumAttribute("BLU")]
        BLU,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRO")]
        BRO,
        
        [System.Xml.Serialization.XmlEnumAttribute("GRN")]
        GRN,
        
        [System.Xml.Serialization.XmlEnumAttribute("GRY")]
        GRY,
        
        [System.Xml.Serialization.XmlEnumAttribute("HAZ")]
        HAZ,
        
        [System.Xml.Serialization.XmlEnumAttribute("MAR")]
        MAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MUL")]
        MUL,
        
        [System.Xml.Serialization.XmlEnumAttribute("PNK")]
        PNK,
        
        [System.Xml.Serialization.XmlEnumAttribute("XXX")]
        XXX,
        
        [System.Xml.Serialization.XmlEnumAttribute("UNK")]
        UNK,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="HAICodeSimpleType")]
    public enum HAICodeSimpleType {
        
        [System.Xml.Serialization.XmlEnumAttribute("BAL")]
        BAL,
        
        [System.Xml.Serialization.XmlEnumAttribute("BLK")]
        BLK,
        
        [System.Xml.Serialization.XmlEnumAttribute("BLN")]
        BLN,
        
        [System.Xml.Serialization.XmlEnumAttribute("BLU")]
        BLU,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRO")]
        BRO,
        
        [System.Xml.Serialization.XmlEnumAttribute("GRN")]
        GRN,
        
        [System.Xml.Serialization.XmlEnumAttribute("GRY")]
        GRY,
        
        [System.Xml.Serialization.XmlEnumAttribute("ONG")]
        ONG,
        
        [System.Xml.Serialization.XmlEnumAttribute("PLE")]
        PLE,
        
        [System.Xml.Serialization.XmlEnumAttribute("PNK")]
        PNK,
        
        [System.Xml.Serialization.XmlEnumAttribute("RED")]
        RED,
        
        [System.Xml.Serialization.XmlEnumAttribute("SDY")]
        SDY,
        
        [System.Xml.Serialization.XmlEnumAttribute("WHI")]
        WHI,
        
        [System.Xml.Serialization.XmlEnumAttribute("XXX")]
        XXX,
        
        [System.Xml.Serialization.XmlEnumAttribute("UNK")]
        UNK,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="EthnicityCodeSimpleType")]
    public enum EthnicityCodeSimpleType {
        
        [System.Xml.Serialization.XmlEnumAttribute("H")]
        H,
        
        [System.Xml.Serialization.XmlEnumAttribute("N")]
        N,
        
        [System.Xml.Serialization.XmlEnumAttribute("U")]
        U,
    }
}
