namespace CitationDataReaderZendadexWSDAO {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="DataServiceSoap", Namespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite")]
    public partial class DataService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private AuthHeader authHeaderValueField;
        
        private System.Threading.SendOrPostCallback GetAllNewDepartmentTicketsOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetNewCourtTicketsOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetDPSStatisticsOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetCourtDatesOperationCompleted;
        
        /// <remarks/>
        public DataService() {
            this.Url = "https://ecitation.aladata.com/MoveWebServices/ECite/DataService.asmx";
        }
        
        /// <remarks/>
        public AuthHeader AuthHeaderValue {
            get {
                return this.authHeaderValueField;
            }
            set {
                this.authHeaderValueField = value;
            }
        }
        
        /// <remarks/>
        public event GetAllNewDepartmentTicketsCompletedEventHandler GetAllNewDepartmentTicketsCompleted;
        
        /// <remarks/>
        public event GetNewCourtTicketsCompletedEventHandler GetNewCourtTicketsCompleted;
        
        /// <remarks/>
        public event GetDPSStatisticsCompletedEventHandler GetDPSStatisticsCompleted;
        
        /// <remarks/>
        public event GetCourtDatesCompletedEventHandler GetCourtDatesCompleted;

        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://crdl.ua.edu/Crdl/Move/WebServices/ECite/GetAllNewDepartmentTickets", RequestNamespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", ResponseNamespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetAllNewDepartmentTickets(string ORI) {
            object[] results = this.Invoke("GetAllNewDepartmentTickets", new object[] {
                        ORI});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetAllNewDepartmentTickets(string ORI, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetAllNewDepartmentTickets", new object[] {
                        ORI}, callback, asyncState);
        }
        
        /// <remarks/>
        public System.Data.DataSet EndGetAllNewDepartmentTickets(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetAllNewDepartmentTicketsAsync(string ORI) {
            this.GetAllNewDepartmentTicketsAsync(ORI, null);
        }
        
        /// <remarks/>
        public void GetAllNewDepartmentTicketsAsync(string ORI, object userState) {
            if ((this.GetAllNewDepartmentTicketsOperationCompleted == null)) {
                this.GetAllNewDepartmentTicketsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetAllNewDepartmentTicketsOperationCompleted);
            }
            this.InvokeAsync("GetAllNewDepartmentTickets", new object[] {
                        ORI}, this.GetAllNewDepartmentTicketsOperationCompleted, userState);
        }
        
        private void OnGetAllNewDepartmentTicketsOperationCompleted(object arg) {
            if ((this.GetAllNewDepartmentTicketsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetAllNewDepartmentTicketsCompleted(this, new GetAllNewDepartmentTicketsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://crdl.ua.edu/Crdl/Move/WebServices/ECite/GetNewCourtTickets", RequestNamespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", ResponseNamespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetNewCourtTickets(System.Guid courthouseId) {
            object[] results = this.Invoke("GetNewCourtTickets", new object[] {
                        courthouseId});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetNewCourtTickets(System.Guid courthouseId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetNewCourtTickets", new object[] {
                        courthouseId}, callback, asyncState);
        }
        
        /// <remarks/>
        public System.Data.DataSet EndGetNewCourtTickets(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetNewCourtTicketsAsync(System.Guid courthouseId) {
            this.GetNewCourtTicketsAsync(courthouseId, null);
        }
        
        /// <remarks/>
        public void GetNewCourtTicketsAsync(System.Guid courthouseId, object userState) {
            if ((this.GetNewCourtTicketsOperationCompleted == null)) {
                this.GetNewCourtTicketsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetNewCourtTicketsOperationCompleted);
            }
            this.InvokeAsync("GetNewCourtTickets", new object[] {
                        courthouseId}, this.GetNewCourtTicketsOperationCompleted, userState);
        }
        
        private void OnGetNewCourtTicketsOperationCompleted(object arg) {
            if ((this.GetNewCourtTicketsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetNewCourtTicketsCompleted(this, new GetNewCourtTicketsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://crdl.ua.edu/Crdl/Move/WebServices/ECite/GetDPSStatistics", RequestNamespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", ResponseNamespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetDPSStatistics() {
            object[] results = this.Invoke("GetDPSStatistics", new object[0]);
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetDPSStatistics(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetDPSStatistics", new object[0], callback, asyncState);
        }
        
        /// <remarks/>
        public System.Data.DataSet EndGetDPSStatistics(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetDPSStatisticsAsync() {
            this.GetDPSStatisticsAsync(null);
        }
        
        /// <remarks/>
        public void GetDPSStatisticsAsync(object userState) {
            if ((this.GetDPSStatisticsOperationCompleted == null)) {
                this.GetDPSStatisticsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetDPSStatisticsOperationCompleted);
            }
            this.InvokeAsync("GetDPSStatistics", new object[0], this.GetDPSStatisticsOperationCompleted, userState);
        }
        
        private void OnGetDPSStatisticsOperationCompleted(object arg) {
            if ((this.GetDPSStatisticsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetDPSStatisticsCompleted(this, new GetDPSStatisticsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://crdl.ua.edu/Crdl/Move/WebServices/ECite/GetCourtDates", RequestNamespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", ResponseNamespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.DateTime[] GetCourtDates(string courtId) {
            object[] results = this.Invoke("GetCourtDates", new object[] {
                        courtId});
            return ((System.DateTime[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetCourtDates(string courtId, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetCourtDates", new object[] {
                        courtId}, callback, asyncState);
        }
        
        /// <remarks/>
        public System.DateTime[] EndGetCourtDates(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((System.DateTime[])(results[0]));
        }
        
        /// <remarks/>
        public void GetCourtDatesAsync(string courtId) {
            this.GetCourtDatesAsync(courtId, null);
        }
        
        /// <remarks/>
        public void GetCourtDatesAsync(string courtId, object userState) {
            if ((this.GetCourtDatesOperationCompleted == null)) {
                this.GetCourtDatesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetCourtDatesOperationCompleted);
            }
            this.InvokeAsync("GetCourtDates", new object[] {
                        courtId}, this.GetCourtDatesOperationCompleted, userState);
        }
        
        private void OnGetCourtDatesOperationCompleted(object arg) {
            if ((this.GetCourtDatesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetCourtDatesCompleted(this, new GetCourtDatesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
        
        /// <remarks/>
        public DataService(string url, string userName, string passWord) {
            this.Url = url;
            AuthHeader authHeader = new AuthHeader();
            authHeader.Username = userName;
            authHeader.Password = passWord;
            this.AuthHeaderValue = authHeader;
        }
    }
}
