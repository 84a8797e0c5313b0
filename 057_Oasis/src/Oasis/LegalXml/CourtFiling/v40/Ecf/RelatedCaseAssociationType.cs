using System;
using System.Xml.Serialization;

namespace Oasis.LegalXml.CourtFiling.v40.Ecf   
{
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="RelatedCaseAssociationType")]
    [System.Xml.Serialization.XmlRootAttribute("RelatedCaseAssociation", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="RelatedCaseAssociationType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class RelatedCaseAssociationType : Niem.NiemCore.v20.RelatedActivityAssociationType {
        
        private Niem.NiemCore.v20.TextType caseAssociationTypeCode;

        public RelatedCaseAssociationType() {}
        public RelatedCaseAssociationType(Niem.NiemCore.v20.TextType caseAssociationTypeCode)
        {
            this.caseAssociationTypeCode = caseAssociationTypeCode;
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="CaseAssociationTypeCode")]
        public Niem.NiemCore.v20.TextType CaseAssociationTypeCode {
            get {
                return this.caseAssociationTypeCode;
            }
            set {
                if (value == null)
                {
                    throw new System.ArgumentNullException("CaseAssociationTypeCode");
                }
                if ((object.ReferenceEquals(this.caseAssociationTypeCode, value) != true)) {
                    this.caseAssociationTypeCode = value;
                    this.RaisePropertyChanged("CaseAssociationTypeCode");
                }
            }
        }
    }
}
