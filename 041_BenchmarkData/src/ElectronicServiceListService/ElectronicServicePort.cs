namespace Benchmark.Data.ElectronicServiceListService
{
    using System;

    [System.ServiceModel.ServiceContractAttribute(Namespace="http://www.Elderex.com/Courts/Services/ElectronicService", ConfigurationName="ElectronicServiceListService.ElectronicServicePort")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public interface ElectronicServicePort
    {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/GetElec" +
            "tronicServiceListCases", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/GetElec" +
            "tronicServiceListCasesResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseResponseType))]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseRequestType))]
        GetElectronicServiceListCasesResponseType GetElectronicServiceListCases(GetElectronicServiceListCasesRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/GetElec" +
            "tronicServiceListCases", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/GetElec" +
            "tronicServiceListCasesResponse")]
        System.Threading.Tasks.Task<GetElectronicServiceListCasesResponseType> GetElectronicServiceListCasesAsync(GetElectronicServiceListCasesRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/GetElec" +
            "tronicServiceListCase", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/GetElec" +
            "tronicServiceListCaseResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseResponseType))]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseRequestType))]
        GetElectronicServiceListCaseResponseType GetElectronicServiceListCase(GetElectronicServiceListCaseRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/GetElec" +
            "tronicServiceListCase", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/GetElec" +
            "tronicServiceListCaseResponse")]
        System.Threading.Tasks.Task<GetElectronicServiceListCaseResponseType> GetElectronicServiceListCaseAsync(GetElectronicServiceListCaseRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/UpdateE" +
            "lectronicServiceListCase", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/UpdateE" +
            "lectronicServiceListCaseResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseResponseType))]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseRequestType))]
        UpdateElectronicServiceListCaseResponseType UpdateElectronicServiceListCase(UpdateElectronicServiceListCaseRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/UpdateE" +
            "lectronicServiceListCase", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/UpdateE" +
            "lectronicServiceListCaseResponse")]
        System.Threading.Tasks.Task<UpdateElectronicServiceListCaseResponseType> UpdateElectronicServiceListCaseAsync(UpdateElectronicServiceListCaseRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/GetNEFFa" +
            "ilureToProces", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/GetNEFFa" +
            "ilureToProcesResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseResponseType))]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseRequestType))]
        GetNEFFailureToProcesResponseType GetNEFFailureToProces(GetNEFFailureToProcesRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/GetNEFFa" +
            "ilureToProces", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/GetNEFFa" +
            "ilureToProcesResponse")]
        System.Threading.Tasks.Task<GetNEFFailureToProcesResponseType> GetNEFFailureToProcesAsync(GetNEFFailureToProcesRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/UpdateN" +
            "EFFailure", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/UpdateN" +
            "EFFailureResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseResponseType))]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseRequestType))]
        UpdateNEFFailureResponseType UpdateNEFFailure(UpdateNEFFailureRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/UpdateN" +
            "EFFailure", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/UpdateN" +
            "EFFailureResponse")]
        System.Threading.Tasks.Task<UpdateNEFFailureResponseType> UpdateNEFFailureAsync(UpdateNEFFailureRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/SearchB" +
            "ouncedEmailAddress", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/SearchB" +
            "ouncedEmailAddressResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseResponseType))]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseRequestType))]
        SearchBouncedEmailAddressResponseType SearchBouncedEmailAddress(SearchBouncedEmailAddressRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/SearchB" +
            "ouncedEmailAddress", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/SearchB" +
            "ouncedEmailAddressResponse")]
        System.Threading.Tasks.Task<SearchBouncedEmailAddressResponseType> SearchBouncedEmailAddressAsync(SearchBouncedEmailAddressRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/Remova" +
            "lRequestReceived", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/Remova" +
            "lRequestReceivedResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseResponseType))]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseRequestType))]
        RemovalRequestReceivedResponseType RemovalRequestReceived(RemovalRequestReceivedRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/Remova" +
            "lRequestReceived", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/Remova" +
            "lRequestReceivedResponse")]
        System.Threading.Tasks.Task<RemovalRequestReceivedResponseType> RemovalRequestReceivedAsync(RemovalRequestReceivedRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/Remove" +
            "EmailAddressFromBouncedList", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/Remove" +
            "EmailAddressFromBouncedListResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseResponseType))]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseRequestType))]
        RemoveEmailAddressFromBouncedListResponseType RemoveEmailAddressFromBouncedList(RemoveEmailAddressFromBouncedListRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/Remove" +
            "EmailAddressFromBouncedList", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/Remove" +
            "EmailAddressFromBouncedListResponse")]
        System.Threading.Tasks.Task<RemoveEmailAddressFromBouncedListResponseType> RemoveEmailAddressFromBouncedListAsync(RemoveEmailAddressFromBouncedListRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/Update" +
            "ServiceLists", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/Update" +
            "ServiceListsResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseResponseType))]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseRequestType))]
        UpdateServiceListsResponseType UpdateServiceLists(UpdateServiceListsRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/Update" +
            "ServiceLists", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/Update" +
            "ServiceListsResponse")]
        System.Threading.Tasks.Task<UpdateServiceListsResponseType> UpdateServiceListsAsync(UpdateServiceListsRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/AddNEF" +
            "Failure", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/AddNEF" +
            "FailureResponse")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseResponseType))]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseRequestType))]
        AddNEFFailureResponseType AddNEFFailure(AddNEFFailureRequestType request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/AddNEF" +
            "Failure", ReplyAction="http://www.Elderex.com/Courts/Services/ElectronicService/ElectronicServicePort/AddNEF" +
            "FailureResponse")]
        System.Threading.Tasks.Task<AddNEFFailureResponseType> AddNEFFailureAsync(AddNEFFailureRequestType request);
    }
}
