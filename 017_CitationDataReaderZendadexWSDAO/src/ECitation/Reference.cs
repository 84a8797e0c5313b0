namespace CitationDataReaderZendadexWSDAO.ECitation {
    using System.Xml.Serialization;
    using System.ServiceModel;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite")]
    public partial class AuthHeader : System.Web.Services.Protocols.SoapHeader {
        
        private string usernameField;
        
        private string passwordField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Username {
            get {
                return this.usernameField;
            }
            set {
                this.usernameField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Password {
            get {
                return this.passwordField;
            }
            set {
                this.passwordField = value;
            }
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAllNewDepartmentTickets", WrapperNamespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", IsWrapped=true)]
    public partial class GetAllNewDepartmentTicketsRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite")]
        public CitationDataReaderZendadexWSDAO.ECitation.AuthHeader AuthHeader;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", Order=0)]
        public string ORI;
        
        public GetAllNewDepartmentTicketsRequest() {
        }
        
        public GetAllNewDepartmentTicketsRequest(CitationDataReaderZendadexWSDAO.ECitation.AuthHeader AuthHeader, string ORI) {
            this.AuthHeader = AuthHeader;
            this.ORI = ORI;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetNewCourtTickets", WrapperNamespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", IsWrapped=true)]
    public partial class GetNewCourtTicketsRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite")]
        public CitationDataReaderZendadexWSDAO.ECitation.AuthHeader AuthHeader;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", Order=0)]
        public System.Guid courthouseId;
        
        public GetNewCourtTicketsRequest() {
        }
        
        public GetNewCourtTicketsRequest(CitationDataReaderZendadexWSDAO.ECitation.AuthHeader AuthHeader, System.Guid courthouseId) {
            this.AuthHeader = AuthHeader;
            this.courthouseId = courthouseId;
        }
    }
}
