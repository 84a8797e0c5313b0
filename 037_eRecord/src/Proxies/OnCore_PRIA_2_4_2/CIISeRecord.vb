' Calls a SOAP endpoint with two operations: ErecordPRIA24 sends one XML string and gets a string
' back, and Version takes no arguments. Each operation runs either blocking through Invoke or
' non-blocking through InvokeAsync. In the async case a per-operation callback, created on first
' use, turns the base class's InvokeCompletedEventArgs into a typed completed event. The
' constructor and the Url and UseDefaultCredentials overrides share one flag, so default
' credentials are switched on automatically only for a localhost service on port 1024 or above.
' They are switched off again when the address later moves elsewhere, unless the caller set the
' credential choice directly.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace OnCore_PRIA_2_4_2
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="BasicHttpBinding_IIISeRecord", [Namespace]:="http://tempuri.org/")> _
    Public Class CIISeRecord
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private ErecordPRIA24OperationCompleted As System.Threading.SendOrPostCallback
        
        Private VersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller set credentials directly or the constructor saw a non-local
        ''' address. The Url setter only turns default credentials off while this is False.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New(ByVal inURL As String)
            MyBase.New
            Me.Url = inURL
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        '''<remarks/>
        Public Overloads Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Only the automatic choice is reverted, and only when the current address is
                ' local, the flag is False and the new address is not local. Because MyBase is set
                ' directly, the flag stays False, and a later move back to localhost does not turn
                ' credentials on again.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        '''<remarks/>
        Public Overloads Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any direct assignment, even of the current value, fixes the choice, so later Url
                ' changes never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event ErecordPRIA24Completed As ErecordPRIA24CompletedEventHandler
        
        '''<remarks/>
        Public Event VersionCompleted As VersionCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IIISeRecord/ErecordPRIA24", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ErecordPRIA24(ByVal xml As String) As String
            ' Invoke sends the argument under this operation name and returns the response values
            ' with the return value at index 0. SOAP faults and transport failures surface here as
            ' exceptions.
            Dim results() As Object = Me.Invoke("ErecordPRIA24", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ErecordPRIA24Async(ByVal xml As String)
            Me.ErecordPRIA24Async(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ErecordPRIA24Async(ByVal xml As String, ByVal userState As Object)
            ' The callback delegate is created once and then reused for every later async call on
            ' this instance.
            If (Me.ErecordPRIA24OperationCompleted Is Nothing) Then
                Me.ErecordPRIA24OperationCompleted = AddressOf Me.OnErecordPRIA24OperationCompleted
            End If
            Me.InvokeAsync("ErecordPRIA24", New Object() {xml}, Me.ErecordPRIA24OperationCompleted, userState)
        End Sub
        
        Private Sub OnErecordPRIA24OperationCompleted(ByVal arg As Object)
            ' ErecordPRIA24CompletedEvent is the hidden field Visual Basic creates for the event.
            ' When no handler is attached, no args object is built.
            If (Not (Me.ErecordPRIA24CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ErecordPRIA24Completed(Me, New ErecordPRIA24CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IIISeRecord/Version", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Version() As String
            ' New Object(-1) {} is an empty argument array, because this operation takes no
            ' parameters.
            Dim results() As Object = Me.Invoke("Version", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub VersionAsync()
            Me.VersionAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub VersionAsync(ByVal userState As Object)
            If (Me.VersionOperationCompleted Is Nothing) Then
                Me.VersionOperationCompleted = AddressOf Me.OnVersionOperationCompleted
            End If
            Me.InvokeAsync("Version", New Object(-1) {}, Me.VersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.VersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VersionCompleted(Me, New VersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels pending async calls started with the same userState; their completed events
            ' then report Cancelled.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
