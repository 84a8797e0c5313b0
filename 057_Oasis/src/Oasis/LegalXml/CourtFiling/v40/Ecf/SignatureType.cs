using System.Xml;
using System.Xml.Serialization;

namespace Oasis.LegalXml.CourtFiling.v40.Ecf   
{
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="SignatureType")]
    [System.Xml.Serialization.XmlRootAttribute("Signature", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="SignatureType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class SignatureType : Niem.Structures.v20.ComplexObjectType {
        
        private XmlElement any;

        public SignatureType() {}
        public SignatureType(XmlElement any)
        {
            this.any = any;
        }
        [System.Xml.Serialization.XmlAnyElementAttribute(Order=0)]
        public XmlElement Any {
            get {
                return this.any;
            }
            set {
                if ((object.ReferenceEquals(this.any, value) != true)) {
                    this.any = value;
                    this.RaisePropertyChanged("Any");
                }
            }
        }
    }
}
