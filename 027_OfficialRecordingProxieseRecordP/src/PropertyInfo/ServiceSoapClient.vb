' The PropertyInfo recorder's WCF SOAP client (written from its caller, eRecord.Business.PropertyInfo:
' New() over the configured "ServiceSoap" endpoint, SubmitRequest(xml) As String), with the two message
' bodies that SubmitRequestRequest/SubmitRequestResponse (Reference.vb) carry.
Imports System.Runtime.Serialization

Namespace PropertyInfo

    <DataContract(Name:="SubmitRequestRequestBody", [Namespace]:="http://tempuri.org/")>
    Public Class SubmitRequestRequestBody

        <DataMember(EmitDefaultValue:=False, Order:=0)>
        Public request As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal request As String)
            Me.request = request
        End Sub
    End Class

    <DataContract(Name:="SubmitRequestResponseBody", [Namespace]:="http://tempuri.org/")>
    Public Class SubmitRequestResponseBody

        <DataMember(EmitDefaultValue:=False, Order:=0)>
        Public SubmitRequestResult As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal SubmitRequestResult As String)
            Me.SubmitRequestResult = SubmitRequestResult
        End Sub
    End Class

    Public Class ServiceSoapClient
        Inherits System.ServiceModel.ClientBase(Of ServiceSoap)
        Implements ServiceSoap

        ''' <summary>Uses the one client endpoint configured for the contract "ServiceSoap".</summary>
        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub

        Private Function ServiceSoap_SubmitRequest(ByVal request As SubmitRequestRequest) As SubmitRequestResponse Implements ServiceSoap.SubmitRequest
            Return MyBase.Channel.SubmitRequest(request)
        End Function

        ''' <summary>Sends the request text and returns the text of SubmitRequestResult.</summary>
        Public Function SubmitRequest(ByVal request As String) As String
            Dim inValue As New SubmitRequestRequest(New SubmitRequestRequestBody(request))
            Dim retVal As SubmitRequestResponse = CType(Me, ServiceSoap).SubmitRequest(inValue)
            Return retVal.Body.SubmitRequestResult
        End Function
    End Class

End Namespace
