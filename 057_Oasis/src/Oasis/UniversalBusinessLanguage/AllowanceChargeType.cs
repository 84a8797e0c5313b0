namespace Oasis.UniversalBusinessLanguage {
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-1.0", TypeName="AllowanceChargeType")]
    public class AllowanceChargeType {
        
        private IdentifierType iDField;
        
        private IndicatorType chargeIndicatorField;
        
        private CodeType reasonCodeField;
        
        private IndicatorType prepaidIndicatorField;
        
        private SequenceNumericType sequenceNumericField;
        
        private AmountType amountField;
        
        private System.Collections.Generic.List<TaxCategoryType> taxCategoryField;
        
        private System.Collections.Generic.List<PaymentMeansType> paymentMeansField;
        
        public AllowanceChargeType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ID", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", Order=0)]
        public IdentifierType ID {
            get {
                return this.iDField;
            }
            set {
                if ((object.ReferenceEquals(this.iDField, value) != true)) {
                    this.iDField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ChargeIndicator", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", Order=1)]
        public IndicatorType ChargeIndicator {
            get {
                return this.chargeIndicatorField;
            }
            set {
                if ((object.ReferenceEquals(this.chargeIndicatorField, value) != true)) {
                    this.chargeIndicatorField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ReasonCode", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", Order=2)]
        public CodeType ReasonCode {
            get {
                return this.reasonCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.reasonCodeField, value) != true)) {
                    this.reasonCodeField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PrepaidIndicator", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", Order=3)]
        public IndicatorType PrepaidIndicator {
            get {
                return this.prepaidIndicatorField;
            }
            set {
                if ((object.ReferenceEquals(this.prepaidIndicatorField, value) != true)) {
                    this.prepaidIndicatorField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("SequenceNumeric", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", Order=4)]
        public SequenceNumericType SequenceNumeric {
            get {
                return this.sequenceNumericField;
            }
            set {
                if ((object.ReferenceEquals(this.sequenceNumericField, value) != true)) {
                    this.sequenceNumericField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Amount", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", Order=5)]
        public AmountType Amount {
            get {
                return this.amountField;
            }
            set {
                if ((object.ReferenceEquals(this.amountField, value) != true)) {
                    this.amountField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("TaxCategory", Order=6)]
        public System.Collections.Generic.List<TaxCategoryType> TaxCategory {
            get {
                return this.taxCategoryField;
            }
            set {
                if ((object.ReferenceEquals(this.taxCategoryField, value) != true)) {
                    this.taxCategoryField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PaymentMeans", Order=7)]
        public System.Collections.Generic.List<PaymentMeansType> PaymentMeans {
            get {
                return this.paymentMeansField;
            }
            set {
                if ((object.ReferenceEquals(this.paymentMeansField, value) != true)) {
                    this.paymentMeansField = value;
                }
            }
        }
    }
}
