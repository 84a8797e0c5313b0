namespace Niem.NiemCore.v20 {
    using Niem.Structures.v20;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="ObligationExemptionType")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("ObligationExemption", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "ObligationExemptionType")]
    public partial class ObligationExemptionType : ComplexObjectType {
        
        private System.Collections.Generic.List<AmountType> financialObligationExemptionAmount;
        
        private System.Collections.Generic.List<TextType> obligationExemptionDescriptionText;
        
        public ObligationExemptionType() {
        }
        
        public ObligationExemptionType(System.Collections.Generic.List<AmountType> financialObligationExemptionAmount, System.Collections.Generic.List<TextType> obligationExemptionDescriptionText) {
            this.financialObligationExemptionAmount = financialObligationExemptionAmount;
            this.obligationExemptionDescriptionText = obligationExemptionDescriptionText;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("FinancialObligationExemptionAmount", IsNullable = true, Order = 0)]
        public System.Collections.Generic.List<AmountType> FinancialObligationExemptionAmount {
            get {
                return this.financialObligationExemptionAmount;
            }
            set {
                if ((((object)(this.financialObligationExemptionAmount) == (object)(value)) 
                            != true)) {
                    this.financialObligationExemptionAmount = value;
                    this.RaisePropertyChanged("FinancialObligationExemptionAmount");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ObligationExemptionDescriptionText", IsNullable = true, Order = 1)]
        public System.Collections.Generic.List<TextType> ObligationExemptionDescriptionText {
            get {
                return this.obligationExemptionDescriptionText;
            }
            set {
                if ((((object)(this.obligationExemptionDescriptionText) == (object)(value)) 
                            != true)) {
                    this.obligationExemptionDescriptionText = value;
                    this.RaisePropertyChanged("ObligationExemptionDescriptionText");
                }
            }
        }
    }
}
