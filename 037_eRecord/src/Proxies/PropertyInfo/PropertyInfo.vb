' Three WCF client contracts expose one SubmitRequest operation each, and each contract is bound
' to the client endpoint configuration whose name it carries in ConfigurationName. Each contract
' uses its own numbered request and response wrapper types, so a request built for one contract
' cannot be passed to another. The three Action strings also differ, so each endpoint expects its
' own.
Namespace PropertyInfo

#Region "  web service and schema marked as protected" '*******************************************************************
<System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceHttpGet"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")> _
Public Interface ServiceHttpGet

    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ServiceHttpGet/SubmitRequestRequest", ReplyAction:="http://tempuri.org/ServiceHttpGet/SubmitRequestResponse")> _
    Function SubmitRequest(ByVal request As SubmitRequestRequest1) As SubmitRequestResponse1

End Interface

<System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceHttpPost"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")> _
Public Interface ServiceHttpPost

    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ServiceHttpPost/SubmitRequestRequest", ReplyAction:="http://tempuri.org/ServiceHttpPost/SubmitRequestResponse")> _
    Function SubmitRequest(ByVal request As SubmitRequestRequest2) As SubmitRequestResponse2

End Interface

<System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceSoap"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>
Public Interface ServiceSoap

    ''' <summary>
    ''' Unlike the other two, this Action has no contract-name path, and ReplyAction is an asterisk,
    ''' so WCF does not require a specific action on the reply.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SubmitRequest", ReplyAction:="*")>
    Function SubmitRequest(ByVal request As SubmitRequestRequest) As SubmitRequestResponse

End Interface
#End Region

#Region "  web service and schema modified by hand" '*******************************************************************

#End Region

End Namespace
