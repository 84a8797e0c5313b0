using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using Niem.NiemCore.v20;

namespace Oasis.LegalXml.CourtFiling.v40.Ecf   
{
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="DocumentRenditionType")]
    [System.Xml.Serialization.XmlRootAttribute("DocumentRendition", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="DocumentRenditionType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class DocumentRenditionType : Niem.NiemCore.v20.DocumentType {
        
        private List<DocumentSignatureType> documentSignature;
        
        private DocumentRenditionMetadataType documentRenditionMetadata;

        public DocumentRenditionType() {}
        public DocumentRenditionType(List<DocumentSignatureType> documentSignature, DocumentRenditionMetadataType documentRenditionMetadata)            
        {
            this.documentSignature = documentSignature;
            this.documentRenditionMetadata = documentRenditionMetadata;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("DocumentSignature", Order=0)]
        public List<DocumentSignatureType> DocumentSignature {
            get {
                return this.documentSignature;
            }
            set {
                if ((object.ReferenceEquals(this.documentSignature, value) != true)) {
                    this.documentSignature = value;
                    this.RaisePropertyChanged("DocumentSignature");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1, ElementName="DocumentRenditionMetadata")]
        public DocumentRenditionMetadataType DocumentRenditionMetadata {
            get {
                return this.documentRenditionMetadata;
            }
            set {
                if (value == null)
                {
                    throw new System.ArgumentNullException("DocumentRenditionMetadata");
                }
                if ((object.ReferenceEquals(this.documentRenditionMetadata, value) != true)) {
                    this.documentRenditionMetadata = value;
                    this.RaisePropertyChanged("DocumentRenditionMetadata");
                }
            }
        }
    }
}
