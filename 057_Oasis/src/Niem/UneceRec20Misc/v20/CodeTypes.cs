namespace Niem.UneceRec20Misc.v20 {
    // UN/ECE Recommendation 20 units of measure for lengths and masses.
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/unece_rec20-misc/2.0", TypeName="LengthCodeType")]
    public partial class LengthCodeType {
        
        private string id;
        
        private string metadata;
        
        private string linkMetadata;
        
        private LengthCodeSimpleType value;
        
        public LengthCodeType() {
        }
        
        public LengthCodeType(LengthCodeSimpleType value) {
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
        public LengthCodeSimpleType Value {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/unece_rec20-misc/2.0", TypeName="MassCodeType")]
    public partial class MassCodeType {
        
        private string id;
        
        private string metadata;
        
        private string linkMetadata;
        
        private MassCodeSimpleType value;
        
        public MassCodeType() {
        }
        
        public MassCodeType(MassCodeSimpleType value) {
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
        public MassCodeSimpleType Value {
            get {
                return this.value;
            }
            set {
                this.value = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/unece_rec20-misc/2.0", TypeName="LengthCodeSimpleType")]
    public enum LengthCodeSimpleType {
        
        [System.Xml.Serialization.XmlEnumAttribute("CMT")]
        CMT,
        
        [System.Xml.Serialization.XmlEnumAttribute("DMT")]
        DMT,
        
        [System.Xml.Serialization.XmlEnumAttribute("FOT")]
        FOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("INH")]
        INH,
        
        [System.Xml.Serialization.XmlEnumAttribute("KMT")]
        KMT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MMT")]
        MMT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MTR")]
        MTR,
        
        [System.Xml.Serialization.XmlEnumAttribute("NMI")]
        NMI,
        
        [System.Xml.Serialization.XmlEnumAttribute("SMI")]
        SMI,
        
        [System.Xml.Serialization.XmlEnumAttribute("YRD")]
        YRD,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/unece_rec20-misc/2.0", TypeName="MassCodeSimpleType")]
    public enum MassCodeSimpleType {
        
        [System.Xml.Serialization.XmlEnumAttribute("GRM")]
        GRM,
        
        [System.Xml.Serialization.XmlEnumAttribute("KGM")]
        KGM,
        
        [System.Xml.Serialization.XmlEnumAttribute("LBR")]
        LBR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MGM")]
        MGM,
        
        [System.Xml.Serialization.XmlEnumAttribute("ONZ")]
        ONZ,
        
        [System.Xml.Serialization.XmlEnumAttribute("STN")]
        STN,
        
        [System.Xml.Serialization.XmlEnumAttribute("TNE")]
        TNE,
    }
}
