using System;
using System.Xml.Serialization;
using Niem.NiemCore.v20;

namespace Oasis.LegalXml.CourtFiling.v40.Ecf   
{
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="ErrorType")]
    [System.Xml.Serialization.XmlRootAttribute("Error", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="ErrorType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class ErrorType : Niem.Structures.v20.ComplexObjectType {
        
        private TextType errorCode;
        
        private TextType errorText;

        public ErrorType() {}
        public ErrorType(string errorCode, string errorText)
        {
            this.errorCode = new TextType(errorCode);
            this.errorText = new TextType(errorText);
        }
        public ErrorType(TextType errorCode, TextType errorText)
        {
            this.errorCode = errorCode;
            this.errorText = errorText;
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="ErrorCode")]
        public TextType ErrorCode {
            get {
                return this.errorCode;
            }
            set {
                if (value == null)
                {
                    throw new System.ArgumentNullException("ErrorCode");
                }
                if ((object.ReferenceEquals(this.errorCode, value) != true)) {
                    this.errorCode = value;
                    this.RaisePropertyChanged("ErrorCode");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1, ElementName="ErrorText")]
        public TextType ErrorText {
            get {
                return this.errorText;
            }
            set {
                if (value == null)
                {
                    throw new System.ArgumentNullException("ErrorText");
                }
                if ((object.ReferenceEquals(this.errorText, value) != true)) {
                    this.errorText = value;
                    this.RaisePropertyChanged("ErrorText");
                }
            }
        }
    }
}
