namespace Benchmark.Data.ElectronicServiceListService
{
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class ElectronicServicePortClient : System.ServiceModel.ClientBase<ElectronicServicePort>, ElectronicServicePort {
        
        public ElectronicServicePortClient() {
        }
        
        public ElectronicServicePortClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public ElectronicServicePortClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public ElectronicServicePortClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public ElectronicServicePortClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public GetElectronicServiceListCasesResponseType GetElectronicServiceListCases(GetElectronicServiceListCasesRequestType request) {
            return base.Channel.GetElectronicServiceListCases(request);
        }
        
        public System.Threading.Tasks.Task<GetElectronicServiceListCasesResponseType> GetElectronicServiceListCasesAsync(GetElectronicServiceListCasesRequestType request) {
            return base.Channel.GetElectronicServiceListCasesAsync(request);
        }
        
        public GetElectronicServiceListCaseResponseType GetElectronicServiceListCase(GetElectronicServiceListCaseRequestType request) {
            return base.Channel.GetElectronicServiceListCase(request);
        }
        
        public System.Threading.Tasks.Task<GetElectronicServiceListCaseResponseType> GetElectronicServiceListCaseAsync(GetElectronicServiceListCaseRequestType request) {
            return base.Channel.GetElectronicServiceListCaseAsync(request);
        }
        
        public UpdateElectronicServiceListCaseResponseType UpdateElectronicServiceListCase(UpdateElectronicServiceListCaseRequestType request) {
            return base.Channel.UpdateElectronicServiceListCase(request);
        }
        
        public System.Threading.Tasks.Task<UpdateElectronicServiceListCaseResponseType> UpdateElectronicServiceListCaseAsync(UpdateElectronicServiceListCaseRequestType request) {
            return base.Channel.UpdateElectronicServiceListCaseAsync(request);
        }
        
        public GetNEFFailureToProcesResponseType GetNEFFailureToProces(GetNEFFailureToProcesRequestType request) {
            return base.Channel.GetNEFFailureToProces(request);
        }
        
        public System.Threading.Tasks.Task<GetNEFFailureToProcesResponseType> GetNEFFailureToProcesAsync(GetNEFFailureToProcesRequestType request) {
            return base.Channel.GetNEFFailureToProcesAsync(request);
        }
        
        public UpdateNEFFailureResponseType UpdateNEFFailure(UpdateNEFFailureRequestType request) {
            return base.Channel.UpdateNEFFailure(request);
        }
        
        public System.Threading.Tasks.Task<UpdateNEFFailureResponseType> UpdateNEFFailureAsync(UpdateNEFFailureRequestType request) {
            return base.Channel.UpdateNEFFailureAsync(request);
        }
        
        public SearchBouncedEmailAddressResponseType SearchBouncedEmailAddress(SearchBouncedEmailAddressRequestType request) {
            return base.Channel.SearchBouncedEmailAddress(request);
        }
        
        public System.Threading.Tasks.Task<SearchBouncedEmailAddressResponseType> SearchBouncedEmailAddressAsync(SearchBouncedEmailAddressRequestType request) {
            return base.Channel.SearchBouncedEmailAddressAsync(request);
        }
        
        public RemovalRequestReceivedResponseType RemovalRequestReceived(RemovalRequestReceivedRequestType request) {
            return base.Channel.RemovalRequestReceived(request);
        }
        
        public System.Threading.Tasks.Task<RemovalRequestReceivedResponseType> RemovalRequestReceivedAsync(RemovalRequestReceivedRequestType request) {
            return base.Channel.RemovalRequestReceivedAsync(request);
        }
        
        public RemoveEmailAddressFromBouncedListResponseType RemoveEmailAddressFromBouncedList(RemoveEmailAddressFromBouncedListRequestType request) {
            return base.Channel.RemoveEmailAddressFromBouncedList(request);
        }
        
        public System.Threading.Tasks.Task<RemoveEmailAddressFromBouncedListResponseType> RemoveEmailAddressFromBouncedListAsync(RemoveEmailAddressFromBouncedListRequestType request) {
            return base.Channel.RemoveEmailAddressFromBouncedListAsync(request);
        }
        
        public UpdateServiceListsResponseType UpdateServiceLists(UpdateServiceListsRequestType request) {
            return base.Channel.UpdateServiceLists(request);
        }
        
        public System.Threading.Tasks.Task<UpdateServiceListsResponseType> UpdateServiceListsAsync(UpdateServiceListsRequestType request) {
            return base.Channel.UpdateServiceListsAsync(request);
        }
        
        public AddNEFFailureResponseType AddNEFFailure(AddNEFFailureRequestType request) {
            return base.Channel.AddNEFFailure(request);
        }
        
        public System.Threading.Tasks.Task<AddNEFFailureResponseType> AddNEFFailureAsync(AddNEFFailureRequestType request) {
            return base.Channel.AddNEFFailureAsync(request);
        }
    }
}
