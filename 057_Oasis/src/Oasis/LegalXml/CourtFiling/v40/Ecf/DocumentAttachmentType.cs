using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using Niem.NiemCore.v20;
using Niem.Proxy.xsd.v20;

namespace Oasis.LegalXml.CourtFiling.v40.Ecf   
{
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="DocumentAttachmentType")]
    [System.Xml.Serialization.XmlRootAttribute("DocumentAttachment", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="DocumentAttachmentType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class DocumentAttachmentType : Niem.NiemCore.v20.BinaryType {
        
        private Niem.Proxy.xsd.v20.String attachmentSequenceID;

        public DocumentAttachmentType() {}
        public DocumentAttachmentType(Niem.Proxy.xsd.v20.String attachmentSequenceID)
        {
            this.attachmentSequenceID = attachmentSequenceID;
        }
        public DocumentAttachmentType(string attachmentSequenceID, byte[] binaryData)
        {
            if (!string.IsNullOrEmpty(attachmentSequenceID) && binaryData != null && binaryData.Length > 0)
            {
                this.attachmentSequenceID = new Niem.Proxy.xsd.v20.String(attachmentSequenceID);
                BinaryObjects = new System.Collections.Generic.List<Niem.Proxy.xsd.v20.Base64Binary>()
                {
                    new Niem.Proxy.xsd.v20.Base64Binary(binaryData)
                };
                BinarySizeValue = new System.Collections.Generic.List<NonNegativeDecimalType>()
                {
                    new NonNegativeDecimalType(binaryData.Length)
                };
            }
        }
        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="AttachmentSequenceID")]
        public Niem.Proxy.xsd.v20.String AttachmentSequenceID {
            get {
                return this.attachmentSequenceID;
            }
            set {
                if (value == null)
                {
                    throw new System.ArgumentNullException("AttachmentSequenceID");
                }
                if ((object.ReferenceEquals(this.attachmentSequenceID, value) != true)) {
                    this.attachmentSequenceID = value;
                    this.RaisePropertyChanged("AttachmentSequenceID");
                }
            }
        }
    }
}
