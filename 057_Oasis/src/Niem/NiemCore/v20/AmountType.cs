namespace Niem.NiemCore.v20 {
    using Niem.Iso4217.v20;
    using Niem.Proxy.xsd.v20;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="AmountType")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("DocumentSubmissionFee", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "AmountType")]
    public partial class AmountType : Decimal {
        
        private CurrencyCodeSimpleType currencyCodeField;

        private bool currencyCodeSpecified;
        
        private string currencyTextField;
        
        public AmountType() {
        }
        
        public AmountType(CurrencyCodeSimpleType currencyCode, bool currencyCodeSpecified, string currencyText) {
            this.currencyCodeField = currencyCode;
            this.currencyCodeSpecified = currencyCodeSpecified;
            this.currencyTextField = currencyText;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, AttributeName="currencyCode")]
        public CurrencyCodeSimpleType CurrencyCode {
            get {
                return this.currencyCodeField;
            }
            set {
                if ((this.currencyCodeField != value))
                {
                    this.currencyCodeField = value;
                    CurrencyCodeSpecified = true;
                }
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool CurrencyCodeSpecified {
            get {
                return this.currencyCodeSpecified;
            }
            set {
                if ((this.currencyCodeSpecified != value))
                {
                    this.currencyCodeSpecified = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, AttributeName="currencyText")]
        public string CurrencyText {
            get {
                return this.currencyTextField;
            }
            set {
                if ((this.currencyTextField != value)) {
                    this.currencyTextField = value;
                }
            }
        }
    }
}
