namespace Niem.UspsStates.v20 {
    // USPS two-letter state and territory abbreviations.
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/usps_states/2.0", TypeName="USStateCodeType")]
    public partial class USStateCodeType {
        
        private string id;
        
        private string metadata;
        
        private string linkMetadata;
        
        private USStateCodeSimpleType value;
        
        public USStateCodeType() {
        }
        
        public USStateCodeType(USStateCodeSimpleType value) {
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
        public USStateCodeSimpleType Value {
            get {
                return this.value;
            }
            set {
                this.value = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/usps_states/2.0", TypeName="USStateCodeSimpleType")]
    public enum USStateCodeSimpleType {
        
        [System.Xml.Serialization.XmlEnumAttribute("AA")]
        AA,
        
        [System.Xml.Serialization.XmlEnumAttribute("AE")]
        AE,
        
        [System.Xml.Serialization.XmlEnumAttribute("AK")]
        AK,
        
        [System.Xml.Serialization.XmlEnumAttribute("AL")]
        AL,
        
        [System.Xml.Serialization.XmlEnumAttribute("AP")]
        AP,
        
        [System.Xml.Serialization.XmlEnumAttribute("AR")]
        AR,
        
        [System.Xml.Serialization.XmlEnumAttribute("AS")]
        AS,
        
        [System.Xml.Serialization.XmlEnumAttribute("AZ")]
        AZ,
        
        [System.Xml.Serialization.XmlEnumAttribute("CA")]
        CA,
        
        [System.Xml.Serialization.XmlEnumAttribute("CO")]
        CO,
        
        [System.Xml.Serialization.XmlEnumAttribute("CT")]
        CT,
        
        [System.Xml.Serialization.XmlEnumAttribute("DC")]
        DC,
        
        [System.Xml.Serialization.XmlEnumAttribute("DE")]
        DE,
        
        [System.Xml.Serialization.XmlEnumAttribute("FL")]
        FL,
        
        [System.Xml.Serialization.XmlEnumAttribute("FM")]
        FM,
        
        [System.Xml.Serialization.XmlEnumAttribute("GA")]
        GA,
        
        [System.Xml.Serialization.XmlEnumAttribute("GU")]
        GU,
        
        [System.Xml.Serialization.XmlEnumAttribute("HI")]
        HI,
        
        [System.Xml.Serialization.XmlEnumAttribute("IA")]
        IA,
        
        [System.Xml.Serialization.XmlEnumAttribute("ID")]
        ID,
        
        [System.Xml.Serialization.XmlEnumAttribute("IL")]
        IL,
        
        [System.Xml.Serialization.XmlEnumAttribute("IN")]
        IN,
        
        [System.Xml.Serialization.XmlEnumAttribute("KS")]
        KS,
        
        [System.Xml.Serialization.XmlEnumAttribute("KY")]
        KY,
        
        [System.Xml.Serialization.XmlEnumAttribute("LA")]
        LA,
        
        [System.Xml.Serialization.XmlEnumAttribute("MA")]
        MA,
        
        [System.Xml.Serialization.XmlEnumAttribute("MD")]
        MD,
        
        [System.Xml.Serialization.XmlEnumAttribute("ME")]
        ME,
        
        [System.Xml.Serialization.XmlEnumAttribute("MH")]
        MH,
        
        [System.Xml.Serialization.XmlEnumAttribute("MI")]
        MI,
        
        [System.Xml.Serialization.XmlEnumAttribute("MN")]
        MN,
        
        [System.Xml.Serialization.XmlEnumAttribute("MO")]
        MO,
        
        [System.Xml.Serialization.XmlEnumAttribute("MP")]
        MP,
        
        [System.Xml.Serialization.XmlEnumAttribute("MS")]
        MS,
        
        [System.Xml.Serialization.XmlEnumAttribute("MT")]
        MT,
        
        [System.Xml.Serialization.XmlEnumAttribute("NC")]
        NC,
        
        [System.Xml.Serialization.XmlEnumAttribute("ND")]
        ND,
        
        [System.Xml.Serialization.XmlEnumAttribute("NE")]
        NE,
        
        [System.Xml.Serialization.XmlEnumAttribute("NH")]
        NH,
        
        [System.Xml.Serialization.XmlEnumAttribute("NJ")]
        NJ,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM")]
        NM,
        
        [System.Xml.Serialization.XmlEnumAttribute("NV")]
        NV,
        
        [System.Xml.Serialization.XmlEnumAttribute("NY")]
        NY,
        
        [System.Xml.Serialization.XmlEnumAttribute("OH")]
        OH,
        
        [System.Xml.Serialization.XmlEnumAttribute("OK")]
        OK,
        
        [System.Xml.Serialization.XmlEnumAttribute("OR")]
        OR,
        
        [System.Xml.Serialization.XmlEnumAttribute("PA")]
        PA,
        
        [System.Xml.Serialization.XmlEnumAttribute("PR")]
        PR,
        
        [System.Xml.Serialization.XmlEnumAttribute("PW")]
        PW,
        
        [System.Xml.Serialization.XmlEnumAttribute("RI")]
        RI,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC")]
        SC,
        
        [System.Xml.Serialization.XmlEnumAttribute("SD")]
        SD,
        
        [System.Xml.Serialization.XmlEnumAttribute("TN")]
        TN,
        
        [System.Xml.Serialization.XmlEnumAttribute("TX")]
        TX,
        
        [System.Xml.Serialization.XmlEnumAttribute("UT")]
        UT,
        
        [System.Xml.Serialization.XmlEnumAttribute("VA")]
        VA,
        
        [System.Xml.Serialization.XmlEnumAttribute("VI")]
        VI,
        
        [System.Xml.Serialization.XmlEnumAttribute("VT")]
        VT,
        
        [System.Xml.Serialization.XmlEnumAttribute("WA")]
        WA,
        
        [System.Xml.Serialization.XmlEnumAttribute("WI")]
        WI,
        
        [System.Xml.Serialization.XmlEnumAttribute("WV")]
        WV,
        
        [System.Xml.Serialization.XmlEnumAttribute("WY")]
        WY,
    }
}
