' The Landmark recorder's WCF client (written from its caller, Business.Landmark: the default constructor
' over the configured endpoint of contract "IERecordWCFService", SubmitPackage_1_2, GetRecordingStatus and
' Retrieve_PRIA_Package).
Imports System.ServiceModel

Namespace Business

    ''' <summary>
    ''' ConfigurationName is the key the parameterless constructor uses to find its endpoint in
    ''' configuration, so it must match the contract attribute of that endpoint entry. Renaming it
    ''' without changing the config breaks endpoint lookup.
    ''' </summary>
    <ServiceContract(Namespace:="http://tempuri.org/", ConfigurationName:="IERecordWCFService")>
    Public Interface IERecordWCFService

        ''' <summary>
        ''' Action and ReplyAction are the SOAP action headers the service dispatches on, so a
        ''' mismatch makes the call fail at the service. The parameters are sent in declaration
        ''' order as named message parts. Because errors is ByVal, it is input only and nothing
        ''' comes back through it; the service's reply is the returned string.
        ''' </summary>
        <OperationContract(Action:="http://tempuri.org/IERecordWCFService/SubmitPackage_1_2", ReplyAction:="http://tempuri.org/IERecordWCFService/SubmitPackage_1_2Response")>
        Function SubmitPackage_1_2(ByVal priaPackage As String, ByVal agentKey As String, ByVal agentPassword As String, ByVal wait As Boolean, ByVal transactionNumber As Integer, ByVal signed As Boolean, ByVal eRecordId As Integer, ByVal errors As String) As String

        <OperationContract(Action:="http://tempuri.org/IERecordWCFService/GetRecordingStatus", ReplyAction:="http://tempuri.org/IERecordWCFService/GetRecordingStatusResponse")>
        Function GetRecordingStatus(ByVal transactionNumber As Integer) As String

        <OperationContract(Action:="http://tempuri.org/IERecordWCFService/Retrieve_PRIA_Package", ReplyAction:="http://tempuri.org/IERecordWCFService/Retrieve_PRIA_PackageResponse")>
        Function Retrieve_PRIA_Package(ByVal transactionNumber As Integer) As String

    End Interface

    ''' <summary>
    ''' Each operation forwards to the channel that ClientBase creates for the contract, so any
    ''' binding, address or behaviour comes from configuration or from the second constructor.
    ''' </summary>
    Public Class ERecordWCFServiceClient
        Inherits ClientBase(Of IERecordWCFService)
        Implements IERecordWCFService

        ''' <summary>Uses the one client endpoint configured for the contract "IERecordWCFService".</summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Lets a caller supply the binding and address in code instead of reading an endpoint from
        ''' configuration.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub

        Public Function SubmitPackage_1_2(ByVal priaPackage As String, ByVal agentKey As String, ByVal agentPassword As String, ByVal wait As Boolean, ByVal transactionNumber As Integer, ByVal signed As Boolean, ByVal eRecordId As Integer, ByVal errors As String) As String Implements IERecordWCFService.SubmitPackage_1_2
            ' Any communication, timeout or fault exception from the channel reaches the caller
            ' unchanged, because nothing here catches it.
            Return Channel.SubmitPackage_1_2(priaPackage, agentKey, agentPassword, wait, transactionNumber, signed, eRecordId, errors)
        End Function

        Public Function GetRecordingStatus(ByVal transactionNumber As Integer) As String Implements IERecordWCFService.GetRecordingStatus
            Return Channel.GetRecordingStatus(transactionNumber)
        End Function

        Public Function Retrieve_PRIA_Package(ByVal transactionNumber As Integer) As String Implements IERecordWCFService.Retrieve_PRIA_Package
            Return Channel.Retrieve_PRIA_Package(transactionNumber)
        End Function

    End Class

End Namespace
