namespace CitationDataReader.ECitation {
    using System;
    using System.Data;
    using System.ServiceModel;
    using System.ComponentModel;
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAllNewDepartmentTickets", WrapperNamespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", IsWrapped=true)]
    public partial class GetAllNewDepartmentTicketsRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite")]
        public CitationDataReader.ECitation.AuthHeader AuthHeader;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", Order=0)]
        public string ORI;
        
        public GetAllNewDepartmentTicketsRequest() {
        }
        
        public GetAllNewDepartmentTicketsRequest(CitationDataReader.ECitation.AuthHeader AuthHeader, string ORI) {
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
        public CitationDataReader.ECitation.AuthHeader AuthHeader;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", Order=0)]
        public System.Guid courthouseId;
        
        public GetNewCourtTicketsRequest() {
        }
        
        public GetNewCourtTicketsRequest(CitationDataReader.ECitation.AuthHeader AuthHeader, System.Guid courthouseId) {
            this.AuthHeader = AuthHeader;
            this.courthouseId = courthouseId;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetCourtDates", WrapperNamespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", IsWrapped=true)]
    public partial class GetCourtDatesRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite")]
        public CitationDataReader.ECitation.AuthHeader AuthHeader;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", Order=0)]
        public string courtId;
        
        public GetCourtDatesRequest() {
        }
        
        public GetCourtDatesRequest(CitationDataReader.ECitation.AuthHeader AuthHeader, string courtId) {
            this.AuthHeader = AuthHeader;
            this.courtId = courtId;
        }
    }

    /// <remarks/>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public partial class DataServiceSoapClient : System.ServiceModel.ClientBase<CitationDataReader.ECitation.DataServiceSoap>, CitationDataReader.ECitation.DataServiceSoap {
        
        /// <remarks/>
        public DataServiceSoapClient() {
        }
        
        /// <remarks/>
        public DataServiceSoapClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        /// <remarks/>
        public DataServiceSoapClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        /// <remarks/>
        public DataServiceSoapClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        /// <remarks/>
        public DataServiceSoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        CitationDataReader.ECitation.GetAllNewDepartmentTicketsResponse CitationDataReader.ECitation.DataServiceSoap.GetAllNewDepartmentTickets(CitationDataReader.ECitation.GetAllNewDepartmentTicketsRequest request) {
            return base.Channel.GetAllNewDepartmentTickets(request);
        }
        
        public System.Data.DataSet GetAllNewDepartmentTickets(CitationDataReader.ECitation.AuthHeader AuthHeader, string ORI) {
            CitationDataReader.ECitation.GetAllNewDepartmentTicketsRequest inValue = new CitationDataReader.ECitation.GetAllNewDepartmentTicketsRequest();
            inValue.AuthHeader = AuthHeader;
            inValue.ORI = ORI;
            CitationDataReader.ECitation.GetAllNewDepartmentTicketsResponse retVal = ((CitationDataReader.ECitation.DataServiceSoap)(this)).GetAllNewDepartmentTickets(inValue);
            return retVal.GetAllNewDepartmentTicketsResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        CitationDataReader.ECitation.GetNewCourtTicketsResponse CitationDataReader.ECitation.DataServiceSoap.GetNewCourtTickets(CitationDataReader.ECitation.GetNewCourtTicketsRequest request) {
            return base.Channel.GetNewCourtTickets(request);
        }
        
        public System.Data.DataSet GetNewCourtTickets(CitationDataReader.ECitation.AuthHeader AuthHeader, System.Guid courthouseId) {
            CitationDataReader.ECitation.GetNewCourtTicketsRequest inValue = new CitationDataReader.ECitation.GetNewCourtTicketsRequest();
            inValue.AuthHeader = AuthHeader;
            inValue.courthouseId = courthouseId;
            CitationDataReader.ECitation.GetNewCourtTicketsResponse retVal = ((CitationDataReader.ECitation.DataServiceSoap)(this)).GetNewCourtTickets(inValue);
            return retVal.GetNewCourtTicketsResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        CitationDataReader.ECitation.GetDPSStatisticsResponse CitationDataReader.ECitation.DataServiceSoap.GetDPSStatistics(CitationDataReader.ECitation.GetDPSStatisticsRequest request) {
            return base.Channel.GetDPSStatistics(request);
        }
        
        public System.Data.DataSet GetDPSStatistics(CitationDataReader.ECitation.AuthHeader AuthHeader) {
            CitationDataReader.ECitation.GetDPSStatisticsRequest inValue = new CitationDataReader.ECitation.GetDPSStatisticsRequest();
            inValue.AuthHeader = AuthHeader;
            CitationDataReader.ECitation.GetDPSStatisticsResponse retVal = ((CitationDataReader.ECitation.DataServiceSoap)(this)).GetDPSStatistics(inValue);
            return retVal.GetDPSStatisticsResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        CitationDataReader.ECitation.GetCourtDatesResponse CitationDataReader.ECitation.DataServiceSoap.GetCourtDates(CitationDataReader.ECitation.GetCourtDatesRequest request) {
            return base.Channel.GetCourtDates(request);
        }
        
        public System.DateTime[] GetCourtDates(CitationDataReader.ECitation.AuthHeader AuthHeader, string courtId) {
            CitationDataReader.ECitation.GetCourtDatesRequest inValue = new CitationDataReader.ECitation.GetCourtDatesRequest();
            inValue.AuthHeader = AuthHeader;
            inValue.courtId = courtId;
            CitationDataReader.ECitation.GetCourtDatesResponse retVal = ((CitationDataReader.ECitation.DataServiceSoap)(this)).GetCourtDates(inValue);
            return retVal.GetCourtDatesResult;
        }
    }
}
