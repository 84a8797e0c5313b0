using System;
using System.Xml.Serialization;

namespace Oasis.LegalXml.CourtFiling.v40.Ecf   
{
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="DocumentSignatureType")]
    [System.Xml.Serialization.XmlRootAttribute("DocumentSignature", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="DocumentSignatureType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class DocumentSignatureType : Niem.Structures.v20.ComplexObjectType {
        
        private Niem.NiemCore.v20.TextType signatureProfileID;
        
        private SignatureType signature;

        public DocumentSignatureType() {}
        public DocumentSignatureType(Niem.NiemCore.v20.TextType signatureProfileID, SignatureType signature)            
        {
            this.signatureProfileID = signatureProfileID;
            this.signature = signature;
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="SignatureProfileID")]
        public Niem.NiemCore.v20.TextType SignatureProfileID {
            get {
                return this.signatureProfileID;
            }
            set {
                if (value == null)
                {
                    throw new System.ArgumentNullException("SignatureProfileID");
                }
                if ((object.ReferenceEquals(this.signatureProfileID, value) != true)) {
                    this.signatureProfileID = value;
                    this.RaisePropertyChanged("SignatureProfileID");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1, ElementName="Signature")]
        public SignatureType Signature {
            get {
                return this.signature;
            }
            set {
                if (value == null)
                {
                    throw new System.ArgumentNullException("Signature");
                }
                if ((object.ReferenceEquals(this.signature, value) != true)) {
                    this.signature = value;
                    this.RaisePropertyChanged("Signature");
                }
            }
        }
    }
}
