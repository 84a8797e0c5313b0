namespace Niem.NiemCore.v20 {
    using Niem.Structures.v20;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="ObligationType")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("Obligation", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "ObligationType")]
    [System.Xml.Serialization.XmlInclude(typeof(ObligationRecurrenceType))]
    public partial class ObligationType : ComplexObjectType {
        
        private System.Collections.Generic.List<AmountType> obligationDueAmount;
        
        private System.Collections.Generic.List<ObligationExemptionType> obligationExemption;
        
        private System.Collections.Generic.List<TextType> obligationRequirementDescriptionText;
        
        private System.Collections.Generic.List<TextType> obligationCategoryText;
        
        private System.Collections.Generic.List<EntityType> obligationEntity;
        
        private System.Collections.Generic.List<EntityType> obligationRecipient;
        
        private System.Collections.Generic.List<ObligationRecurrenceType> obligationRecurrence;
        
        public ObligationType() {
        }
        
        public ObligationType(System.Collections.Generic.List<AmountType> obligationDueAmount, System.Collections.Generic.List<ObligationExemptionType> obligationExemption, System.Collections.Generic.List<TextType> obligationRequirementDescriptionText, System.Collections.Generic.List<TextType> obligationCategoryText, System.Collections.Generic.List<EntityType> obligationEntity, System.Collections.Generic.List<EntityType> obligationRecipient, System.Collections.Generic.List<ObligationRecurrenceType> obligationRecurrence) {
            this.obligationDueAmount = obligationDueAmount;
            this.obligationExemption = obligationExemption;
            this.obligationRequirementDescriptionText = obligationRequirementDescriptionText;
            this.obligationCategoryText = obligationCategoryText;
            this.obligationEntity = obligationEntity;
            this.obligationRecipient = obligationRecipient;
            this.obligationRecurrence = obligationRecurrence;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ObligationDueAmount", IsNullable = true, Order = 0)]
        public System.Collections.Generic.List<AmountType> ObligationDueAmount {
            get {
                return this.obligationDueAmount;
            }
            set {
                if ((((object)(this.obligationDueAmount) == (object)(value)) 
                            != true)) {
                    this.obligationDueAmount = value;
                    this.RaisePropertyChanged("ObligationDueAmount");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ObligationExemption", IsNullable = true, Order = 1)]
        public System.Collections.Generic.List<ObligationExemptionType> ObligationExemption {
            get {
                return this.obligationExemption;
            }
            set {
                if ((((object)(this.obligationExemption) == (object)(value)) 
                            != true)) {
                    this.obligationExemption = value;
                    this.RaisePropertyChanged("ObligationExemption");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ObligationRequirementDescriptionText", IsNullable = true, Order = 2)]
        public System.Collections.Generic.List<TextType> ObligationRequirementDescriptionText {
            get {
                return this.obligationRequirementDescriptionText;
            }
            set {
                if ((((object)(this.obligationRequirementDescriptionText) == (object)(value)) 
                            != true)) {
                    this.obligationRequirementDescriptionText = value;
                    this.RaisePropertyChanged("ObligationRequirementDescriptionText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ObligationCategoryText", IsNullable = true, Order = 3)]
        public System.Collections.Generic.List<TextType> ObligationCategoryText {
            get {
                return this.obligationCategoryText;
            }
            set {
                if ((((object)(this.obligationCategoryText) == (object)(value)) 
                            != true)) {
                    this.obligationCategoryText = value;
                    this.RaisePropertyChanged("ObligationCategoryText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ObligationEntity", IsNullable = true, Order = 4)]
        public System.Collections.Generic.List<EntityType> ObligationEntity {
            get {
                return this.obligationEntity;
            }
            set {
                if ((((object)(this.obligationEntity) == (object)(value)) 
                            != true)) {
                    this.obligationEntity = value;
                    this.RaisePropertyChanged("ObligationEntity");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ObligationRecipient", IsNullable = true, Order = 5)]
        public System.Collections.Generic.List<EntityType> ObligationRecipient {
            get {
                return this.obligationRecipient;
            }
            set {
                if ((((object)(this.obligationRecipient) == (object)(value)) 
                            != true)) {
                    this.obligationRecipient = value;
                    this.RaisePropertyChanged("ObligationRecipient");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ObligationRecurrence", IsNullable = true, Order = 6)]
        public System.Collections.Generic.List<ObligationRecurrenceType> ObligationRecurrence {
            get {
                return this.obligationRecurrence;
            }
            set {
                if ((((object)(this.obligationRecurrence) == (object)(value)) 
                            != true)) {
                    this.obligationRecurrence = value;
                    this.RaisePropertyChanged("ObligationRecurrence");
                }
            }
        }
    }
}
