' WCF client contract for a recording service with five request and response operations:
' submitting a PRIA package, fetching a package, and reading a submitter's document types, index
' fields and queue codes. ConfigurationName ties the contract to the client endpoint entry of that
' name in configuration. Each operation takes one wrapper request type and returns one wrapper
' response type.
Namespace Proxies.Acclaim

    ''' <summary>
    ''' Note: this is a service reference generated once but then modified by hand. 
    ''' This is because the Acclaim developer had to perform similar work. Ultimately it 
    ''' may be possible to do away with this custom service reference altogether, but I'm leaving
    ''' it for now.
    ''' </summary>
    <System.ServiceModel.ServiceContractAttribute(Namespace:="http://schemas.aptitudesolutions.com/2010/08/eRecord", ConfigurationName:="IeRecordService"), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")> _
    Public Interface IeRecordService

        ''' <summary>
        ''' The service matches the Action string, not the method name. Renaming the method leaves
        ''' the wire contract unchanged, while editing the string changes it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/SubmitPriaPackage", ReplyAction:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/SubmitPriaPackageRe" & _
            "sponse")> _
        Function SubmitPriaPackage(ByVal request As SubmitPackageRequest) As SubmitPackageResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetPriaPackage", ReplyAction:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetPriaPackageRes" & _
            "ponse")> _
        Function GetPriaPackage(ByVal request As GetPackageRequest) As GetPackageResponse

        ''' <summary>
        ''' The &amp; operator joins constant pieces into one string at compile time. Because the
        ''' split falls mid-word, the joined text, not each piece, must equal the service action,
        ''' and the reply action is that same action followed by Response.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetSubmitterDocT" & _
            "ypes", ReplyAction:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetSubmitterDocType" & _
            "sResponse")> _
        Function GetSubmitterDocTypes(ByVal request As GetDocTypesRequest) As GetDocTypesResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetSubmitterInde" & _
            "xFields", ReplyAction:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetSubmitterIndexF" & _
            "ieldsResponse")> _
        Function GetSubmitterIndexFields(ByVal request As GetIndexFieldsRequest) As GetIndexFieldsResponse

        <System.ServiceModel.OperationContractAttribute(Action:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetSubmitterQueue" & _
            "Codes", ReplyAction:="http://schemas.aptitudesolutions.com/2010/08/eRecord/IeRecordService/GetSubmitterQueueCod" & _
            "esResponse")> _
        Function GetSubmitterQueueCodes(ByVal request As GetQueueCodesRequest) As GetQueueCodesResponse

    End Interface

End Namespace
