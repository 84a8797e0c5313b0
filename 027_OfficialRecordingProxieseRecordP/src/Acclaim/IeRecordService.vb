' Declares the client-side WCF contract for an eRecord SOAP service with five operations, each
' taking a single request object and returning a single response object: submitting and fetching a
' PRIA package, plus three submitter lookups for document types, index fields and queue codes.
Namespace Acclaim
''' <summary>
''' ConfigurationName must match the contract name used in the client endpoint configuration. Every
''' Action and ReplyAction below repeats this namespace, so changing the namespace means changing
''' all of them as well.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"), ServiceModel.ServiceContract(Namespace:="http://schemas.aptitudesolutions.com/2010/08/eRecord", ConfigurationName:="IeRecordService")>
Public Interface IeRecordService

    ''' <summary>
    ''' WCF uses Action and ReplyAction as the SOAP action headers when it sends requests and
    ''' matches replies, so a string that differs from the service's makes the call fail.
    ''' </summary>
    <ServiceModel.OperationContract(Action:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/SubmitPriaPackage", ReplyAction:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/SubmitPriaPackageResponse")>
    Function SubmitPriaPackage(ByVal request As SubmitPackageRequest) As SubmitPackageResponse

    <ServiceModel.OperationContract(Action:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetPriaPackage", ReplyAction:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetPriaPackageResponse")> _
    Function GetPriaPackage(ByVal request As GetPackageRequest) As GetPackageResponse

    <ServiceModel.OperationContract(Action:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetSubmitterDocTypes", ReplyAction:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetSubmitterDocTypesResponse")>
    Function GetSubmitterDocTypes(ByVal request As GetDocTypesRequest) As GetDocTypesResponse

    <ServiceModel.OperationContract(Action:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetSubmitterIndexFields", ReplyAction:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetSubmitterIndexFieldsResponse")> _
    Function GetSubmitterIndexFields(ByVal request As GetIndexFieldsRequest) As GetIndexFieldsResponse

    <ServiceModel.OperationContract(Action:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetSubmitterQueueCodes", ReplyAction:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetSubmitterQueueCodesResponse")> _
    Function GetSubmitterQueueCodes(ByVal request As GetQueueCodesRequest) As GetQueueCodesResponse

End Interface

End Namespace
