' The Norrenia Aumentum recorder's SOAP client (written from its caller, eRecord.Business.Norrenia_Aumentum:
' Version, SubmitFile, GetStatus, GetReturnFile). Same WSDL shape as Norrenia's eRecordPRIA.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Norrenia_Aumentum

    ''' <summary>
    ''' The binding name and namespace here, with the SoapDocumentMethod attributes below, fix the
    ''' wire format: each call is document/literal and wrapped, so each argument travels as a child
    ''' element named after its VB parameter, and renaming a parameter changes what the recorder
    ''' receives.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Web.Services.WebServiceBindingAttribute(Name:="eRecordPRIASoap", [Namespace]:="http://www.hartic.com/eRecording")>
    Public Class eRecordPRIA
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' The address comes from the caller, not from configuration, so each instance talks only
        ''' to the endpoint it was built with.
        ''' </summary>
        Public Sub New(ByVal endpoint As String)
            MyBase.New
            Me.Url = endpoint
        End Sub

        <SoapDocumentMethod("http://www.hartic.com/eRecording/Version", RequestNamespace:="http://www.hartic.com/eRecording", ResponseNamespace:="http://www.hartic.com/eRecording", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function Version() As String
            ' Invoke finds the method's SOAP attributes by this name string, so it must stay equal
            ' to the VB method name; the empty argument array sends an empty wrapper element.
            Dim results() As Object = Me.Invoke("Version", New Object(-1) {})
            Return CType(results(0), String)
        End Function

        <SoapDocumentMethod("http://www.hartic.com/eRecording/SubmitFile", RequestNamespace:="http://www.hartic.com/eRecording", ResponseNamespace:="http://www.hartic.com/eRecording", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function SubmitFile(ByVal sLogonName As String, ByVal sPassphrase As String, <XmlElement(DataType:="base64Binary")> ByVal baXMLData() As Byte) As String
            ' The byte array goes out as base64 text because of the XmlElement data type on its
            ' parameter; the reply is the first element of the array Invoke returns.
            Dim results() As Object = Me.Invoke("SubmitFile", New Object() {sLogonName, sPassphrase, baXMLData})
            Return CType(results(0), String)
        End Function

        <SoapDocumentMethod("http://www.hartic.com/eRecording/GetStatus", RequestNamespace:="http://www.hartic.com/eRecording", ResponseNamespace:="http://www.hartic.com/eRecording", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetStatus(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal TransportID As Long) As String
            Dim results() As Object = Me.Invoke("GetStatus", New Object() {sLogonName, sPassphrase, TransportID})
            Return CType(results(0), String)
        End Function

        <SoapDocumentMethod("http://www.hartic.com/eRecording/GetReturnFile", RequestNamespace:="http://www.hartic.com/eRecording", ResponseNamespace:="http://www.hartic.com/eRecording", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetReturnFile(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal TransportID As Long) As <XmlElement(DataType:="base64Binary")> Byte()
            ' The reply element is base64 text that the serializer turns back into bytes before
            ' this cast.
            Dim results() As Object = Me.Invoke("GetReturnFile", New Object() {sLogonName, sPassphrase, TransportID})
            Return CType(results(0), Byte())
        End Function

    End Class

End Namespace
