namespace JalvaVex.DalnoLiaWS {
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="AutoType", Namespace="http://citationpay.example/service/")]
    [System.FlagsAttribute()]
    public enum AutoType : int {
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        IVR = 1,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        Web = 2,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        Kiosk = 4,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://citationpay.example/service/", ConfigurationName="DalnoLiaWS.ServiceSoap")]
    public interface ServiceSoap {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://citationpay.example/service/Ping", ReplyAction="*")]
        PingResponse Ping(PingRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://citationpay.example/service/GetPaymentAmount", ReplyAction="*")]
        GetPaymentAmountResponse GetPaymentAmount(GetPaymentAmountRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://citationpay.example/service/GetPioneerPaymentAmount", ReplyAction="*")]
        GetPioneerPaymentAmountResponse GetPioneerPaymentAmount(GetPioneerPaymentAmountRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://citationpay.example/service/RetrieveCourtInfo", ReplyAction="*")]
        RetrieveCourtInfoResponse RetrieveCourtInfo(RetrieveCourtInfoRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://citationpay.example/service/RetrievePaymentDetails", ReplyAction="*")]
        RetrievePaymentDetailsResponse RetrievePaymentDetails(RetrievePaymentDetailsRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://citationpay.example/service/SavePayment", ReplyAction="*")]
        SavePaymentResponse SavePayment(SavePaymentRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://citationpay.example/service/CalcConvenienceFee", ReplyAction="*")]
        CalcConvenienceFeeResponse CalcConvenienceFee(CalcConvenienceFeeRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://citationpay.example/service/PayCitations", ReplyAction="*")]
        PayCitationsResponse PayCitations(PayCitationsRequest request);
    }
}
