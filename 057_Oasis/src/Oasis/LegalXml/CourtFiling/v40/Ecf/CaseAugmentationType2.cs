namespace Oasis.LegalXml.CourtFiling.v40.Ecf {
    using Niem.NiemCore.v20;
    // The court's extension of the ECF case augmentation (013's GetCase/GetCaseList of the Ixrolia
    // business actions): the ECF augmentation plus the case type code of the case system.
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="CaseAugmentationType2")]
    public class CaseAugmentationType2 : CaseAugmentationType {
        
        private TextType caseTypeTextField;
        
        public CaseAugmentationType2() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseTypeText", Order=6)]
        public TextType CaseTypeText {
            get {
                return this.caseTypeTextField;
            }
            set {
                if ((object.ReferenceEquals(this.caseTypeTextField, value) != true)) {
                    this.caseTypeTextField = value;
                    this.RaisePropertyChanged("CaseTypeText");
                }
            }
        }
    }
}
