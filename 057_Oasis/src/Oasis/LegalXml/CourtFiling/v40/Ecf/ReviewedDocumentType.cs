using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;
using Niem.NiemCore.v20;
using Niem.Structures.v20;

namespace Oasis.LegalXml.CourtFiling.v40.Ecf   
{
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="ReviewedDocumentType")]
    [System.Xml.Serialization.XmlRootAttribute("ReviewedLeadDocument", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="ReviewedDocumentType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class ReviewedDocumentType : DocumentType {
        
        private TextType documentHashText;
        
        private IdentificationType documentDocketID;
        
        private Niem.Proxy.xsd.v20.Boolean sealDocumentIndicator;

        public ReviewedDocumentType() {}

        public ReviewedDocumentType(int documentSequenceId, string docketCode, string docketText, string parentDocumentId)
        {
            Id = "REVIEWEDDOC" + documentSequenceId.ToString().PadLeft(5, '0');
            DocumentSequenceID = NiemStringHelper<Niem.Proxy.xsd.v20.String>.ToList(documentSequenceId.ToString());
            if (!string.IsNullOrEmpty(docketText))
                DocumentDescriptionText = NiemStringHelper<TextType>.ToList(docketText);
            DocumentMetadata = new DocumentMetadataType();
            if (!string.IsNullOrEmpty(docketCode))
                DocumentMetadata.RegisterActionDescriptionText = new TextType(docketCode);
            DocumentMetadata.ParentDocumentReference = new ReferenceType(parentDocumentId);
        }
        public ReviewedDocumentType(DocumentType ecfDocument)
        {
            if (ecfDocument != null)
            {
                this.DocumentApplicationName = ecfDocument.DocumentApplicationName;
                this.DocumentBinary = ecfDocument.DocumentBinary;
                this.DocumentDescriptionText = ecfDocument.DocumentDescriptionText;
                this.DocumentEffectiveDate = ecfDocument.DocumentEffectiveDate;
                this.DocumentFileControlID = ecfDocument.DocumentFileControlID;
                this.DocumentFiledDate = ecfDocument.DocumentFiledDate;
                this.DocumentIdentification = ecfDocument.DocumentIdentification;
                this.DocumentInformationCutOffDate = ecfDocument.DocumentInformationCutOffDate;
                this.DocumentLanguageCode = ecfDocument.DocumentLanguageCode;
                this.DocumentMetadata = ecfDocument.DocumentMetadata;
                this.DocumentPostDate = ecfDocument.DocumentPostDate;
                this.DocumentReceivedDate = ecfDocument.DocumentReceivedDate;
                this.DocumentRendition = ecfDocument.DocumentRendition;
                this.DocumentSequenceID = ecfDocument.DocumentSequenceID;
                this.DocumentStatus = ecfDocument.DocumentStatus;
                this.DocumentSubmitter = ecfDocument.DocumentSubmitter;
            }
        }

        public ReviewedDocumentType(TextType documentHashText, IdentificationType documentDocketID, Niem.Proxy.xsd.v20.Boolean sealDocumentIndicator)
        {
            this.documentHashText = documentHashText;
            this.documentDocketID = documentDocketID;
            this.sealDocumentIndicator = sealDocumentIndicator;
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="DocumentHashText")]
        public TextType DocumentHashText {
            get {
                return this.documentHashText;
            }
            set {
                if (value == null)
                {
                    throw new System.ArgumentNullException("DocumentHashText");
                }
                if ((object.ReferenceEquals(this.documentHashText, value) != true)) {
                    this.documentHashText = value;
                    this.RaisePropertyChanged("DocumentHashText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1, ElementName="DocumentDocketID")]
        public IdentificationType DocumentDocketID {
            get {
                return this.documentDocketID;
            }
            set {
                if (value == null)
                {
                    throw new System.ArgumentNullException("DocumentDocketID");
                }
                if ((object.ReferenceEquals(this.documentDocketID, value) != true)) {
                    this.documentDocketID = value;
                    this.RaisePropertyChanged("DocumentDocketID");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2, ElementName="SealDocumentIndicator")]
        public Niem.Proxy.xsd.v20.Boolean SealDocumentIndicator {
            get {
                return this.sealDocumentIndicator;
            }
            set {
                if (value == null)
                {
                    throw new System.ArgumentNullException("SealDocumentIndicator");
                }
                if ((object.ReferenceEquals(this.sealDocumentIndicator, value) != true)) {
                    this.sealDocumentIndicator = value;
                    this.RaisePropertyChanged("SealDocumentIndicator");
                }
            }
        }

        [System.Xml.Serialization.XmlIgnore]
        public bool IsDocumentAttachedByReference
        {
            get
            {
                return (this.DocumentMetadata != null && this.DocumentMetadata.ParentDocumentReference != null &&
                        !string.IsNullOrEmpty(this.DocumentMetadata.ParentDocumentReference.Ref));
            }
        }

        [System.Xml.Serialization.XmlIgnore]
        public string ParentDocumentId
        {
            get { return (this.IsDocumentAttachedByReference ? this.DocumentMetadata.ParentDocumentReference.Ref : string.Empty); }
        }

        [System.Xml.Serialization.XmlIgnore]
        public bool IsDocumentAccepted
        {
            get
            {
                var statusTypes = this.DocumentStatus;
                var status = ((statusTypes != null && statusTypes.Count > 0 ? NiemStringHelper<TextType>.FirstValue(statusTypes[0].StatusText) : string.Empty)).ToUpper();
                return (status.Equals("ACCEPTED"));
            }
        }

        [System.Xml.Serialization.XmlIgnore]
        public bool IsDocumentRejected
        {
            get
            {
                var statusTypes = this.DocumentStatus;
                var status = ((statusTypes != null && statusTypes.Count > 0 ? NiemStringHelper<TextType>.FirstValue(statusTypes[0].StatusText) : string.Empty)).ToUpper();
                return (status.Equals("REJECTED"));
            }
        }

        [System.Xml.Serialization.XmlIgnore]
        public int SequenceNumber
        {
            get
            {
                var n = 0;
                if (DocumentSequenceID != null && DocumentSequenceID.Count > 0)
                {
                    int.TryParse(DocumentSequenceID[0].ToString(), out n);
                }
                return n;
            }
        }

        public void AcceptedDocument()
        {
            this.DocumentStatus = new List<StatusType>()
                {
                    new StatusType()
                    {
                        StatusText = NiemStringHelper<TextType>.ToList("ACCEPTED")
                    }
                };
        }

        public void RejectedDocument(string rejectionReason)
        {
            this.DocumentStatus = new List<StatusType>()
                {
                    new StatusType()
                    {
                        StatusText = NiemStringHelper<TextType>.ToList("REJECTED"),
                        StatusDescriptionText = NiemStringHelper<TextType>.ToList(rejectionReason)
                    }
                };
        }

        [System.Xml.Serialization.XmlIgnore]
        public string RejectionReason
        {
            get
            {
                var statusTypes = this.DocumentStatus;
                var reason = (statusTypes != null && statusTypes.Count > 0  && statusTypes[0].StatusDescriptionText != null
                             ? NiemStringHelper<TextType>.FirstValue(statusTypes[0].StatusDescriptionText)
                             : string.Empty);
                return reason;
            }
        }

    }
}
