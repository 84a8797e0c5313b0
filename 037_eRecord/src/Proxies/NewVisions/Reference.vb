' Client proxies for two SOAP endpoints that share one XML namespace: one sends an eRecording
' request made of a header string plus an XML node, and the other sends a single string. Both
' inherit the SOAP-over-HTTP plumbing and expose each operation three ways: a blocking call, a
' Begin/End pair, and an event-based Async call whose outcome arrives through a Completed event
' carrying a typed CompletedEventArgs object. The response client derives its endpoint from the
' request endpoint, so both can be built from the same URL. Every call reads its string reply from
' element 0 of the object array the base class returns.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.Xml.Serialization

Namespace NewVisions
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="erecord_request_serviceSoap", [Namespace]:="http://newvisionsystems.com/erecording_2_1")>  _
    Partial Public Class erecord_request_service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first erecord_requestAsync call and then kept, so every later async call
        ''' on this instance shares one callback into Onerecord_requestOperationCompleted.
        ''' </summary>
        Private erecord_requestOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Stores url unchanged as the endpoint; unlike erecord_response_service, no rewriting is
        ''' done here.
        ''' </summary>
        Public Sub New(ByVal url As String)
            MyBase.New
            Me.Url = url
        End Sub
        
        ''' <summary>
        ''' Raised only for calls started through erecord_requestAsync; the Begin/End pair reports
        ''' through its AsyncCallback instead.
        ''' </summary>
        Public Event erecord_requestCompleted As erecord_requestCompletedEventHandler
        
        ''' <summary>
        ''' The base class looks up this method by the name passed to Invoke and reads its SOAP
        ''' action and namespaces from this attribute, so the string and the method name must stay
        ''' identical. The argument array must also follow the parameter order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://newvisionsystems.com/erecording_2_1/erecord_request", RequestNamespace:="http://newvisionsystems.com/erecording_2_1", ResponseNamespace:="http://newvisionsystems.com/erecording_2_1", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function erecord_request(ByVal input_header As String, ByVal input_xml As System.Xml.XmlNode) As String
            Dim results() As Object = Me.Invoke("erecord_request", New Object() {input_header, input_xml})
            ' With Option Strict Off the cast is late-bound; an empty reply element comes back as
            ' Nothing rather than throwing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the same operation without blocking; the caller must pass the returned
        ''' IAsyncResult to Enderecord_request to get the reply.
        ''' </summary>
        Public Function Beginerecord_request(ByVal input_header As String, ByVal input_xml As System.Xml.XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("erecord_request", New Object() {input_header, input_xml}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Any SOAP fault or transport error from the call started by Beginerecord_request is
        ''' thrown here, not in Begin.
        ''' </summary>
        Public Function Enderecord_request(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as userState means handlers cannot tell calls started this way apart by
        ''' UserState.
        ''' </summary>
        Public Overloads Sub erecord_requestAsync(ByVal input_header As String, ByVal input_xml As System.Xml.XmlNode)
            Me.erecord_requestAsync(input_header, input_xml, Nothing)
        End Sub
        
        Public Overloads Sub erecord_requestAsync(ByVal input_header As String, ByVal input_xml As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.erecord_requestOperationCompleted Is Nothing) Then
                Me.erecord_requestOperationCompleted = AddressOf Me.Onerecord_requestOperationCompleted
            End If
            ' userState travels through to the completion args and is also the key CancelAsync
            ' uses to find this pending call.
            Me.InvokeAsync("erecord_request", New Object() {input_header, input_xml}, Me.erecord_requestOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes; arg is the base class's InvokeCompletedEventArgs,
        ''' unpacked here and rewrapped so handlers get a String Result.
        ''' </summary>
        Private Sub Onerecord_requestOperationCompleted(ByVal arg As Object)
            ' erecord_requestCompletedEvent is the event's hidden backing field; testing it skips
            ' building the args when no handler is attached.
            If (Not (Me.erecord_requestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent erecord_requestCompleted(Me, New erecord_requestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the protected base method to make cancellation public; pass the same userState
        ''' given to erecord_requestAsync.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class erecord_requestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw result array from the service call; element 0 holds the reply string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call failed or was cancelled, so a handler should check Error and
                ' Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="erecord_response_serviceSoap", [Namespace]:="http://newvisionsystems.com/erecording_2_1")>  _
    Partial Public Class erecord_response_service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds the completion callback for erecord_responseAsync, created on first use and reused
        ''' afterwards.
        ''' </summary>
        Private erecord_responseOperationCompleted As System.Threading.SendOrPostCallback
        
        Public Sub New(ByVal url As String)
            MyBase.New
            ' The whole URL is lowercased first, including host and query, so the lowercase
            ' patterns match whatever casing the caller used. For example, a URL ending in
            ' ERecord2_Request/erecord_request_service.asmx becomes one ending in
            ' erecord2_response/erecord_response_service.asmx. If neither pattern occurs, the
            ' lowercased URL is used as is, and a Nothing url throws NullReferenceException.
            Me.Url = url.ToLower.Replace("erecord2_request", "erecord2_response").Replace("_request_service.asmx", "_response_service.asmx")
        End Sub
        
        Public Event erecord_responseCompleted As erecord_responseCompletedEventHandler
        
        ''' <summary>
        ''' The same name rule applies as for erecord_request: the string passed to Invoke must
        ''' match this method's name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://newvisionsystems.com/erecording_2_1/erecord_response", RequestNamespace:="http://newvisionsystems.com/erecording_2_1", ResponseNamespace:="http://newvisionsystems.com/erecording_2_1", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function erecord_response(ByVal input_xml As String) As String
            Dim results() As Object = Me.Invoke("erecord_response", New Object() {input_xml})
            Return CType(results(0),String)
        End Function
        
        Public Function Beginerecord_response(ByVal input_xml As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("erecord_response", New Object() {input_xml}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Rethrows any failure of the call started by Beginerecord_response.
        ''' </summary>
        Public Function Enderecord_response(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub erecord_responseAsync(ByVal input_xml As String)
            Me.erecord_responseAsync(input_xml, Nothing)
        End Sub
        
        Public Overloads Sub erecord_responseAsync(ByVal input_xml As String, ByVal userState As Object)
            If (Me.erecord_responseOperationCompleted Is Nothing) Then
                Me.erecord_responseOperationCompleted = AddressOf Me.Onerecord_responseOperationCompleted
            End If
            ' userState is handed to the completion args and identifies this call for CancelAsync.
            Me.InvokeAsync("erecord_response", New Object() {input_xml}, Me.erecord_responseOperationCompleted, userState)
        End Sub
        
        Private Sub Onerecord_responseOperationCompleted(ByVal arg As Object)
            ' The backing-field test skips building args when no handler is attached to
            ' erecord_responseCompleted.
            If (Not (Me.erecord_responseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent erecord_responseCompleted(Me, New erecord_responseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Exposes the base cancellation by userState; a cancelled call still raises the event,
        ''' with Cancelled set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class erecord_responseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws on error or cancellation before element 0 is read and cast to String.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
