namespace Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile {
    // ECF 4.0 Web Service Messaging Profile: the request and response messages of the MDE operations
    // (document/literal, one body part each).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("RecordFilingRequest", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class RecordFilingRequest {
        
        private RecordFilingRequestMessageType recordFilingRequestMessageField;
        
        public RecordFilingRequest() {
        }
        
        public RecordFilingRequest(RecordFilingRequestMessageType recordFilingRequestMessage) {
            this.recordFilingRequestMessageField = recordFilingRequestMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("RecordFilingRequestMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
        public RecordFilingRequestMessageType RecordFilingRequestMessage {
            get {
                return this.recordFilingRequestMessageField;
            }
            set {
                this.recordFilingRequestMessageField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("RecordFilingResponse", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class RecordFilingResponse {
        
        private Oasis.LegalXml.CourtFiling.v40.Message.MessageReceiptMessageType messageReceiptMessageField;
        
        public RecordFilingResponse() {
        }
        
        public RecordFilingResponse(Oasis.LegalXml.CourtFiling.v40.Message.MessageReceiptMessageType messageReceiptMessage) {
            this.messageReceiptMessageField = messageReceiptMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:MessageReceiptMessage-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("MessageReceiptMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:MessageReceiptMessage-4.0")]
        public Oasis.LegalXml.CourtFiling.v40.Message.MessageReceiptMessageType MessageReceiptMessage {
            get {
                return this.messageReceiptMessageField;
            }
            set {
                this.messageReceiptMessageField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("GetCaseRequest", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class GetCaseRequest {
        
        private Oasis.LegalXml.CourtFiling.v40.CaseQuery.CaseQueryMessageType caseQueryMessageField;
        
        public GetCaseRequest() {
        }
        
        public GetCaseRequest(Oasis.LegalXml.CourtFiling.v40.CaseQuery.CaseQueryMessageType caseQueryMessage) {
            this.caseQueryMessageField = caseQueryMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseQueryMessage-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("CaseQueryMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseQueryMessage-4.0")]
        public Oasis.LegalXml.CourtFiling.v40.CaseQuery.CaseQueryMessageType CaseQueryMessage {
            get {
                return this.caseQueryMessageField;
            }
            set {
                this.caseQueryMessageField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("GetCaseResponse", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class GetCaseResponse {
        
        private Oasis.LegalXml.CourtFiling.v40.CaseResponse.CaseResponseMessageType caseResponseMessageField;
        
        public GetCaseResponse() {
        }
        
        public GetCaseResponse(Oasis.LegalXml.CourtFiling.v40.CaseResponse.CaseResponseMessageType caseResponseMessage) {
            this.caseResponseMessageField = caseResponseMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseResponseMessage-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("CaseResponseMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseResponseMessage-4.0")]
        public Oasis.LegalXml.CourtFiling.v40.CaseResponse.CaseResponseMessageType CaseResponseMessage {
            get {
                return this.caseResponseMessageField;
            }
            set {
                this.caseResponseMessageField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("GetCaseListRequest", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class GetCaseListRequest {
        
        private Oasis.LegalXml.CourtFiling.v40.CaseListQuery.CaseListQueryMessageType caseListQueryMessageField;
        
        public GetCaseListRequest() {
        }
        
        public GetCaseListRequest(Oasis.LegalXml.CourtFiling.v40.CaseListQuery.CaseListQueryMessageType caseListQueryMessage) {
            this.caseListQueryMessageField = caseListQueryMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseListQueryMessage-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("CaseListQueryMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseListQueryMessage-4.0")]
        public Oasis.LegalXml.CourtFiling.v40.CaseListQuery.CaseListQueryMessageType CaseListQueryMessage {
            get {
                return this.caseListQueryMessageField;
            }
            set {
                this.caseListQueryMessageField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("GetCaseListResponse", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class GetCaseListResponse {
        
        private Oasis.LegalXml.CourtFiling.v40.CaseListResponse.CaseListResponseMessageType caseListResponseMessageField;
        
        public GetCaseListResponse() {
        }
        
        public GetCaseListResponse(Oasis.LegalXml.CourtFiling.v40.CaseListResponse.CaseListResponseMessageType caseListResponseMessage) {
            this.caseListResponseMessageField = caseListResponseMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseListResponseMessage-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("CaseListResponseMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseListResponseMessage-4.0")]
        public Oasis.LegalXml.CourtFiling.v40.CaseListResponse.CaseListResponseMessageType CaseListResponseMessage {
            get {
                return this.caseListResponseMessageField;
            }
            set {
                this.caseListResponseMessageField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("GetServiceInformationRequest", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class GetServiceInformationRequest {
        
        private Oasis.LegalXml.CourtFiling.v40.ServiceQuery.ServiceInformationQueryMessageType serviceInformationQueryMessageField;
        
        public GetServiceInformationRequest() {
        }
        
        public GetServiceInformationRequest(Oasis.LegalXml.CourtFiling.v40.ServiceQuery.ServiceInformationQueryMessageType serviceInformationQueryMessage) {
            this.serviceInformationQueryMessageField = serviceInformationQueryMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:ServiceInformationQueryMessage-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("ServiceInformationQueryMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:ServiceInformationQueryMessage-4.0")]
        public Oasis.LegalXml.CourtFiling.v40.ServiceQuery.ServiceInformationQueryMessageType ServiceInformationQueryMessage {
            get {
                return this.serviceInformationQueryMessageField;
            }
            set {
                this.serviceInformationQueryMessageField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("GetServiceInformationResponse", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class GetServiceInformationResponse {
        
        private Oasis.LegalXml.CourtFiling.v40.ServiceResponse.ServiceInformationResponseMessageType serviceInformationResponseMessageField;
        
        public GetServiceInformationResponse() {
        }
        
        public GetServiceInformationResponse(Oasis.LegalXml.CourtFiling.v40.ServiceResponse.ServiceInformationResponseMessageType serviceInformationResponseMessage) {
            this.serviceInformationResponseMessageField = serviceInformationResponseMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:ServiceInformationResponseMessage-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("ServiceInformationResponseMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:ServiceInformationResponseMessage-4.0")]
        public Oasis.LegalXml.CourtFiling.v40.ServiceResponse.ServiceInformationResponseMessageType ServiceInformationResponseMessage {
            get {
                return this.serviceInformationResponseMessageField;
            }
            set {
                this.serviceInformationResponseMessageField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("GetDocumentRequest", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class GetDocumentRequest {
        
        private Oasis.LegalXml.CourtFiling.v40.DocumentQuery.DocumentQueryMessageType documentQueryMessageField;
        
        public GetDocumentRequest() {
        }
        
        public GetDocumentRequest(Oasis.LegalXml.CourtFiling.v40.DocumentQuery.DocumentQueryMessageType documentQueryMessage) {
            this.documentQueryMessageField = documentQueryMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DocumentQueryMessage-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("DocumentQueryMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DocumentQueryMessage-4.0")]
        public Oasis.LegalXml.CourtFiling.v40.DocumentQuery.DocumentQueryMessageType DocumentQueryMessage {
            get {
                return this.documentQueryMessageField;
            }
            set {
                this.documentQueryMessageField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("GetDocumentResponse", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class GetDocumentResponse {
        
        private Oasis.LegalXml.CourtFiling.v40.DocumentResponse.DocumentResponseMessageType documentResponseMessageField;
        
        public GetDocumentResponse() {
        }
        
        public GetDocumentResponse(Oasis.LegalXml.CourtFiling.v40.DocumentResponse.DocumentResponseMessageType documentResponseMessage) {
            this.documentResponseMessageField = documentResponseMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DocumentResponseMessage-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("DocumentResponseMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DocumentResponseMessage-4.0")]
        public Oasis.LegalXml.CourtFiling.v40.DocumentResponse.DocumentResponseMessageType DocumentResponseMessage {
            get {
                return this.documentResponseMessageField;
            }
            set {
                this.documentResponseMessageField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("CreateCaseRequest", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class CreateCaseRequest {
        
        private Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType coreFilingMessageField;
        
        public CreateCaseRequest() {
        }
        
        public CreateCaseRequest(Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType coreFilingMessage) {
            this.coreFilingMessageField = coreFilingMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CoreFilingMessage-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("CoreFilingMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CoreFilingMessage-4.0")]
        public Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType CoreFilingMessage {
            get {
                return this.coreFilingMessageField;
            }
            set {
                this.coreFilingMessageField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("CreateCaseResponse", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class CreateCaseResponse {
        
        private Oasis.LegalXml.CourtFiling.v40.CreateCaseResponse.CreateCaseResponseMessageType createCaseResponseMessageField;
        
        public CreateCaseResponse() {
        }
        
        public CreateCaseResponse(Oasis.LegalXml.CourtFiling.v40.CreateCaseResponse.CreateCaseResponseMessageType createCaseResponseMessage) {
            this.createCaseResponseMessageField = createCaseResponseMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CreateCaseResponseMessage-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("CreateCaseResponseMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CreateCaseResponseMessage-4.0")]
        public Oasis.LegalXml.CourtFiling.v40.CreateCaseResponse.CreateCaseResponseMessageType CreateCaseResponseMessage {
            get {
                return this.createCaseResponseMessageField;
            }
            set {
                this.createCaseResponseMessageField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("ReviewFilingRequest", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class ReviewFilingRequest {
        
        private ReviewFilingRequestMessageType reviewFilingRequestMessageField;
        
        public ReviewFilingRequest() {
        }
        
        public ReviewFilingRequest(ReviewFilingRequestMessageType reviewFilingRequestMessage) {
            this.reviewFilingRequestMessageField = reviewFilingRequestMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("ReviewFilingRequestMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
        public ReviewFilingRequestMessageType ReviewFilingRequestMessage {
            get {
                return this.reviewFilingRequestMessageField;
            }
            set {
                this.reviewFilingRequestMessageField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("ReviewFilingResponse", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class ReviewFilingResponse {
        
        private Oasis.LegalXml.CourtFiling.v40.Message.MessageReceiptMessageType messageReceiptMessageField;
        
        public ReviewFilingResponse() {
        }
        
        public ReviewFilingResponse(Oasis.LegalXml.CourtFiling.v40.Message.MessageReceiptMessageType messageReceiptMessage) {
            this.messageReceiptMessageField = messageReceiptMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:MessageReceiptMessage-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("MessageReceiptMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:MessageReceiptMessage-4.0")]
        public Oasis.LegalXml.CourtFiling.v40.Message.MessageReceiptMessageType MessageReceiptMessage {
            get {
                return this.messageReceiptMessageField;
            }
            set {
                this.messageReceiptMessageField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("NotifyDocketingCompleteRequest", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class NotifyDocketingCompleteRequest {
        
        private Oasis.LegalXml.CourtFiling.v40.Docketing.RecordDocketingCallbackMessageType recordDocketingCallbackMessageField;
        
        public NotifyDocketingCompleteRequest() {
        }
        
        public NotifyDocketingCompleteRequest(Oasis.LegalXml.CourtFiling.v40.Docketing.RecordDocketingCallbackMessageType recordDocketingCallbackMessage) {
            this.recordDocketingCallbackMessageField = recordDocketingCallbackMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:RecordDocketingCallbackMessage-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("RecordDocketingCallbackMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:RecordDocketingCallbackMessage-4.0")]
        public Oasis.LegalXml.CourtFiling.v40.Docketing.RecordDocketingCallbackMessageType RecordDocketingCallbackMessage {
            get {
                return this.recordDocketingCallbackMessageField;
            }
            set {
                this.recordDocketingCallbackMessageField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.Xml.Serialization.XmlRootAttribute("NotifyDocketingCompleteResponse", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    public partial class NotifyDocketingCompleteResponse {
        
        private Oasis.LegalXml.CourtFiling.v40.Message.MessageReceiptMessageType messageReceiptMessageField;
        
        public NotifyDocketingCompleteResponse() {
        }
        
        public NotifyDocketingCompleteResponse(Oasis.LegalXml.CourtFiling.v40.Message.MessageReceiptMessageType messageReceiptMessage) {
            this.messageReceiptMessageField = messageReceiptMessage;
        }
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:MessageReceiptMessage-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("MessageReceiptMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:MessageReceiptMessage-4.0")]
        public Oasis.LegalXml.CourtFiling.v40.Message.MessageReceiptMessageType MessageReceiptMessage {
            get {
                return this.messageReceiptMessageField;
            }
            set {
                this.messageReceiptMessageField = value;
            }
        }
    }
}
