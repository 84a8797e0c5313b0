' Wraps a remote SOAP service in a client proxy that gives every remote operation three calling
' styles: a blocking call, a Begin/End pair, and an event-based Async overload with a matching
' Completed event. All three styles go through the inherited SoapHttpClientProtocol machinery. It
' serializes a positional argument array into a request posted to Url and returns an object array:
' slot 0 holds the return value and later slots hold the ByRef outputs in signature order. Per
' instance, the class keeps only the Url set by the constructor and one cached SendOrPostCallback
' per operation, which routes async completions to that operation's event. A Completed event with
' no handler attached when a call finishes drops that call's result and error.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace OnCore
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these members, and DesignerCategory("code")
    ''' keeps the IDE from opening the class in a visual designer. WebServiceBinding names the SOAP
    ''' binding whose operations the methods below map to. Every SoapDocumentMethod attribute below
    ''' uses the same namespace as this binding, so request and response elements are written and
    ''' matched in that namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="svcErecordSoap", [Namespace]:="http://aptitudesolutions.com")>  _
    Public Class svcErecord
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these fields caches one completion delegate for one operation. It starts as
        ''' Nothing, is created on the first Async call for that operation, and is then reused by
        ''' every later call. Each delegate points at that operation's On...OperationCompleted
        ''' handler, which raises the public event.
        ''' </summary>
        Private VersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Update_WSErecordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Update_Agent_CertificateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_County_CertificateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_DoctypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_Deed_And_Mortgage_Doc_TypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_Other_Required_Documents_For_Doc_TypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_RecordableFieldsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_RequiredRecordableFieldsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_Transaction_StatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_PRIA_Package_No_ImagesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_PRIA_BlobOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_Sent_PRIA_PackageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_PRIA_PackageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Send_PRIA_Package_Via_EMailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Return_PRIA_PackageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Submit_PRIA_PackageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_Transaction_FeesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Verify_TransactionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is the last of the cached delegates and follows the same lazy pattern. It belongs
        ''' to the Agent_Document_Request operation.
        ''' </summary>
        Private Agent_Document_RequestOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' No default endpoint exists, so the caller must supply the service address. Every call on
        ''' this instance, whether blocking, Begin/End or Async, is posted to it. Url can still be
        ''' reassigned later through the inherited property, and the new value applies to calls
        ''' started after the change.
        ''' </summary>
        Public Sub New(ByVal endPoint As String)
            ' The base constructor sets the inherited protocol defaults, such as the request
            ' timeout, before the endpoint is assigned. This call must stay first so those
            ' defaults are not applied after Url.
            MyBase.New
            ' Because Url is held per instance, all operations on one proxy share a single server.
            ' Talking to a second server needs a second proxy instance or a reassignment between
            ' calls.
            Me.Url = endPoint
        End Sub
        
        ''' <summary>
        ''' Each operation has one completion event, raised by its matching On...OperationCompleted
        ''' handler. The handler passes the proxy as sender and an operation-specific args object
        ''' built from the raw result array, the error, the cancellation flag and the caller's
        ''' userState.
        ''' </summary>
        Public Event VersionCompleted As VersionCompletedEventHandler
        
        Public Event Update_WSErecordCompleted As Update_WSErecordCompletedEventHandler
        
        Public Event Update_Agent_CertificateCompleted As Update_Agent_CertificateCompletedEventHandler
        
        Public Event Get_County_CertificateCompleted As Get_County_CertificateCompletedEventHandler
        
        Public Event Get_DoctypesCompleted As Get_DoctypesCompletedEventHandler
        
        Public Event Get_Deed_And_Mortgage_Doc_TypesCompleted As Get_Deed_And_Mortgage_Doc_TypesCompletedEventHandler
        
        Public Event Get_Other_Required_Documents_For_Doc_TypesCompleted As Get_Other_Required_Documents_For_Doc_TypesCompletedEventHandler
        
        Public Event Get_RecordableFieldsCompleted As Get_RecordableFieldsCompletedEventHandler
        
        Public Event Get_RequiredRecordableFieldsCompleted As Get_RequiredRecordableFieldsCompletedEventHandler
        
        Public Event Get_Transaction_StatusCompleted As Get_Transaction_StatusCompletedEventHandler
        
        Public Event Get_PRIA_Package_No_ImagesCompleted As Get_PRIA_Package_No_ImagesCompletedEventHandler
        
        Public Event Get_PRIA_BlobCompleted As Get_PRIA_BlobCompletedEventHandler
        
        Public Event Get_Sent_PRIA_PackageCompleted As Get_Sent_PRIA_PackageCompletedEventHandler
        
        Public Event Get_PRIA_PackageCompleted As Get_PRIA_PackageCompletedEventHandler
        
        Public Event Send_PRIA_Package_Via_EMailCompleted As Send_PRIA_Package_Via_EMailCompletedEventHandler
        
        Public Event Return_PRIA_PackageCompleted As Return_PRIA_PackageCompletedEventHandler
        
        Public Event Submit_PRIA_PackageCompleted As Submit_PRIA_PackageCompletedEventHandler
        
        Public Event Get_Transaction_FeesCompleted As Get_Transaction_FeesCompletedEventHandler
        
        Public Event Verify_TransactionCompleted As Verify_TransactionCompletedEventHandler
        
        ''' <summary>
        ''' This is the last completion event, and it follows the same raise pattern as the others.
        ''' Handlers attached after a call has already finished do not receive that call's result.
        ''' </summary>
        Public Event Agent_Document_RequestCompleted As Agent_Document_RequestCompletedEventHandler
        
        ''' <summary>
        ''' The attribute selects document/literal wrapped style. The request body is one element
        ''' named after the operation in the service namespace, with one child per parameter, and
        ''' the SOAPAction header is the first string. The base class finds this metadata by the
        ''' method name string passed to Invoke, BeginInvoke and InvokeAsync. That string must
        ''' therefore stay equal to the VB method name, or the call fails at run time.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Version", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Version() As String
            ' Version takes no arguments, so it sends an empty array (an upper bound of -1 gives
            ' zero elements). The reply carries only the return value, so the result array has a
            ' single slot.
            Dim results() As Object = Me.Invoke("Version", New Object(-1) {})
            ' With Option Strict Off, CType on the Object slot converts at run time. A reply with
            ' no return element leaves Nothing, which passes through the String cast unchanged.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This starts the same request without blocking. The base class calls callback once the
        ''' response is in, and stores asyncState on the returned IAsyncResult so that callback can
        ''' read it back.
        ''' </summary>
        Public Function BeginVersion(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Version", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This must receive the IAsyncResult returned by BeginVersion on this same proxy.
        ''' EndInvoke waits if the call has not finished yet and rethrows any transport or SOAP
        ''' fault, so failures surface here rather than in BeginVersion.
        ''' </summary>
        Public Function EndVersion(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This convenience overload passes Nothing as userState. The completion event then reports
        ''' Nothing as UserState, so a handler cannot tell overlapping Version calls apart.
        ''' </summary>
        Public Overloads Sub VersionAsync()
            Me.VersionAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' This is the event-based path. It returns at once, and the outcome arrives only through
        ''' VersionCompleted, never as a return value.
        ''' </summary>
        Public Overloads Sub VersionAsync(ByVal userState As Object)
            ' The delegate is created lazily. The first Async call builds it and later calls reuse
            ' it, so one delegate instance serves every pending Version call on this proxy.
            If (Me.VersionOperationCompleted Is Nothing) Then
                Me.VersionOperationCompleted = AddressOf Me.OnVersionOperationCompleted
            End If
            ' InvokeAsync captures the current synchronization context. When the caller is on a UI
            ' thread, the completion handler and therefore the event run back on that thread. A
            ' non-Nothing userState must not equal that of another pending call on this proxy,
            ' because the base class tracks outstanding calls by it.
            Me.InvokeAsync("Version", New Object(-1) {}, Me.VersionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class posts here when a Version call started by VersionAsync finishes. Here arg
        ''' holds the InvokeCompletedEventArgs the base class built for that call.
        ''' </summary>
        Private Sub OnVersionOperationCompleted(ByVal arg As Object)
            ' VersionCompletedEvent is the hidden delegate field VB creates behind the
            ' VersionCompleted event. Testing it skips building the args when nobody listens, so
            ' an unobserved result or exception is simply discarded.
            If (Not (Me.VersionCompletedEvent) Is Nothing) Then
                ' The cast exposes Results, Error, Cancelled and UserState. When the call failed
                ' or was cancelled, Error or Cancelled carries that outcome and Results may be
                ' Nothing.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is handed on unconverted. Slot 0 of that array is the
                ' version string the blocking call would have returned.
                RaiseEvent VersionCompleted(Me, New VersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The call sends two byte arrays as base64 text plus a date, an index and a file name.
        ''' SubmissionIndex is ByRef, so its value travels in the request and the server's value
        ''' replaces it on return. Errors is output only.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Update_WSErecord", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Update_WSErecord(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Signature() As Byte, ByVal Today As Date, ByRef SubmissionIndex As Integer, ByVal FileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal FileData() As Byte, ByRef Errors As String) As Boolean
            ' Only the five inputs are sent, because Errors carries nothing in. The reply slots
            ' follow the ByRef order of the signature: 0 is the Boolean result, 1 is
            ' SubmissionIndex and 2 is Errors.
            Dim results() As Object = Me.Invoke("Update_WSErecord", New Object() {Signature, Today, SubmissionIndex, FileName, FileData})
            ' This overwrites the caller's variable. For example, passing 5 and receiving 6 leaves
            ' the caller holding 6. An absent element gives Nothing, which converts to 0 under VB
            ' rules.
            SubmissionIndex = CType(results(1),Integer)
            Errors = CType(results(2),String)
            ' The result is read after the ByRef assignments. The caller therefore sees
            ' SubmissionIndex and Errors filled in even when the call returns False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' In the Begin form SubmissionIndex is ByVal. The current value is sent, and the server's
        ''' updated value is only available from EndUpdate_WSErecord.
        ''' </summary>
        Public Function BeginUpdate_WSErecord(ByVal Signature() As Byte, ByVal Today As Date, ByVal SubmissionIndex As Integer, ByVal FileName As String, ByVal FileData() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Update_WSErecord", New Object() {Signature, Today, SubmissionIndex, FileName, FileData}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads the same slots as the blocking call, 1 for SubmissionIndex and 2 for Errors,
        ''' once EndInvoke has the reply. Passing an IAsyncResult from a different operation would
        ''' give a result array of a different shape.
        ''' </summary>
        Public Function EndUpdate_WSErecord(ByVal asyncResult As System.IAsyncResult, ByRef SubmissionIndex As Integer, ByRef Errors As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            SubmissionIndex = CType(results(1),Integer)
            Errors = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This overload forwards with a Nothing userState, so completions of parallel calls cannot
        ''' be told apart.
        ''' </summary>
        Public Overloads Sub Update_WSErecordAsync(ByVal Signature() As Byte, ByVal Today As Date, ByVal SubmissionIndex As Integer, ByVal FileName As String, ByVal FileData() As Byte)
            Me.Update_WSErecordAsync(Signature, Today, SubmissionIndex, FileName, FileData, Nothing)
        End Sub
        
        ''' <summary>
        ''' The updated SubmissionIndex and Errors are not written to any caller variable on this
        ''' path. They stay inside the Results array carried by the Update_WSErecordCompleted args.
        ''' </summary>
        Public Overloads Sub Update_WSErecordAsync(ByVal Signature() As Byte, ByVal Today As Date, ByVal SubmissionIndex As Integer, ByVal FileName As String, ByVal FileData() As Byte, ByVal userState As Object)
            If (Me.Update_WSErecordOperationCompleted Is Nothing) Then
                Me.Update_WSErecordOperationCompleted = AddressOf Me.OnUpdate_WSErecordOperationCompleted
            End If
            ' The argument array must keep exactly the order of the blocking call. The base class
            ' maps elements to parameters by position, so swapping FileName and FileData would
            ' send the wrong types.
            Me.InvokeAsync("Update_WSErecord", New Object() {Signature, Today, SubmissionIndex, FileName, FileData}, Me.Update_WSErecordOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs for each finished Update_WSErecordAsync call and converts the base-class
        ''' completion into the typed event.
        ''' </summary>
        Private Sub OnUpdate_WSErecordOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the reply, including any server error text, is dropped
            ' without notice.
            If (Not (Me.Update_WSErecordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Update_WSErecordCompleted(Me, New Update_WSErecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The call sends an agent key, a password and a certificate byte array, written as base64.
        ''' The reply has two slots: 0 is the Boolean result and 1 is the Errors text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Update_Agent_Certificate", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Update_Agent_Certificate(ByVal AgentKey As String, ByVal AgentPassword As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal AgentCertificate() As Byte, ByRef Errors As String) As Boolean
            ' The request array holds three elements, matching the three ByVal inputs in order.
            ' Errors is output only and is not sent.
            Dim results() As Object = Me.Invoke("Update_Agent_Certificate", New Object() {AgentKey, AgentPassword, AgentCertificate})
            ' Errors is assigned before the Boolean is returned, so it is available whether the
            ' result is True or False.
            Errors = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This is the Begin form with the same three inputs. Errors can only be read later through
        ''' EndUpdate_Agent_Certificate.
        ''' </summary>
        Public Function BeginUpdate_Agent_Certificate(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal AgentCertificate() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Update_Agent_Certificate", New Object() {AgentKey, AgentPassword, AgentCertificate}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This waits for and reads the reply of BeginUpdate_Agent_Certificate. Any fault raised
        ''' during the call is rethrown here.
        ''' </summary>
        Public Function EndUpdate_Agent_Certificate(ByVal asyncResult As System.IAsyncResult, ByRef Errors As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Errors = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Update_Agent_CertificateAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal AgentCertificate() As Byte)
            Me.Update_Agent_CertificateAsync(AgentKey, AgentPassword, AgentCertificate, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion goes to Update_Agent_CertificateCompleted, with userState returned unchanged
        ''' so the caller can match it to this request.
        ''' </summary>
        Public Overloads Sub Update_Agent_CertificateAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal AgentCertificate() As Byte, ByVal userState As Object)
            If (Me.Update_Agent_CertificateOperationCompleted Is Nothing) Then
                Me.Update_Agent_CertificateOperationCompleted = AddressOf Me.OnUpdate_Agent_CertificateOperationCompleted
            End If
            Me.InvokeAsync("Update_Agent_Certificate", New Object() {AgentKey, AgentPassword, AgentCertificate}, Me.Update_Agent_CertificateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This converts the base-class completion for Update_Agent_Certificate into the typed
        ''' event. Nothing happens when no handler is attached.
        ''' </summary>
        Private Sub OnUpdate_Agent_CertificateOperationCompleted(ByVal arg As Object)
            If (Not (Me.Update_Agent_CertificateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Update_Agent_CertificateCompleted(Me, New Update_Agent_CertificateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CountyCertificate is ByRef but output only, so it is not sent and the request holds just
        ''' the key and password. The reply's base64 text is decoded into a byte array at slot 1,
        ''' and Errors sits at slot 2.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Get_County_Certificate", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_County_Certificate(ByVal AgentKey As String, ByVal AgentPassword As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByRef CountyCertificate() As Byte, ByRef Errors As String) As Boolean
            ' This is a two-element request, so the caller's current CountyCertificate value never
            ' leaves the client.
            Dim results() As Object = Me.Invoke("Get_County_Certificate", New Object() {AgentKey, AgentPassword})
            ' This replaces the caller's array reference rather than filling the old array, so an
            ' array passed in is dropped. A reply without the element leaves Nothing.
            CountyCertificate = CType(results(1),Byte())
            Errors = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The Begin form takes no certificate parameter at all, because the certificate only comes
        ''' back.
        ''' </summary>
        Public Function BeginGet_County_Certificate(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Get_County_Certificate", New Object() {AgentKey, AgentPassword}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads slot 1 into the certificate array and slot 2 into Errors, then returns slot 0
        ''' as the success flag.
        ''' </summary>
        Public Function EndGet_County_Certificate(ByVal asyncResult As System.IAsyncResult, ByRef CountyCertificate() As Byte, ByRef Errors As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            CountyCertificate = CType(results(1),Byte())
            Errors = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Get_County_CertificateAsync(ByVal AgentKey As String, ByVal AgentPassword As String)
            Me.Get_County_CertificateAsync(AgentKey, AgentPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' The decoded certificate reaches the caller only through the event args built in
        ''' OnGet_County_CertificateOperationCompleted.
        ''' </summary>
        Public Overloads Sub Get_County_CertificateAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal userState As Object)
            If (Me.Get_County_CertificateOperationCompleted Is Nothing) Then
                Me.Get_County_CertificateOperationCompleted = AddressOf Me.OnGet_County_CertificateOperationCompleted
            End If
            Me.InvokeAsync("Get_County_Certificate", New Object() {AgentKey, AgentPassword}, Me.Get_County_CertificateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This raises Get_County_CertificateCompleted with the raw result array. Slot 1 of that
        ''' array holds the certificate bytes.
        ''' </summary>
        Private Sub OnGet_County_CertificateOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_County_CertificateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_County_CertificateCompleted(Me, New Get_County_CertificateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three string outputs come back: slot 1 is LastModifiedDate, slot 2 is DocTypes and slot
        ''' 3 is Errors. The date arrives as text, so this proxy does no date parsing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Get_Doctypes", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_Doctypes(ByVal AgentKey As String, ByVal AgentPassword As String, ByRef LastModifiedDate As String, ByRef DocTypes As String, ByRef Errors As String) As Boolean
            ' Only the credentials are sent. All three ByRef strings are output only, so their
            ' incoming values are ignored.
            Dim results() As Object = Me.Invoke("Get_Doctypes", New Object() {AgentKey, AgentPassword})
            ' Each output string is taken as-is from the reply. Missing elements give Nothing
            ' rather than an empty string.
            LastModifiedDate = CType(results(1),String)
            DocTypes = CType(results(2),String)
            Errors = CType(results(3),String)
            ' Slot 0 is read last, after slots 1 to 3 have been copied into the caller's
            ' variables.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This is the Begin form of Get_Doctypes. Its outputs must be collected with
        ''' EndGet_Doctypes using the same IAsyncResult.
        ''' </summary>
        Public Function BeginGet_Doctypes(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Get_Doctypes", New Object() {AgentKey, AgentPassword}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' The slot indices here must match the blocking version: 1 is the date, 2 is the document
        ''' types and 3 is the errors. Moving a ByRef parameter in the signature shifts them.
        ''' </summary>
        Public Function EndGet_Doctypes(ByVal asyncResult As System.IAsyncResult, ByRef LastModifiedDate As String, ByRef DocTypes As String, ByRef Errors As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            LastModifiedDate = CType(results(1),String)
            DocTypes = CType(results(2),String)
            Errors = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Get_DoctypesAsync(ByVal AgentKey As String, ByVal AgentPassword As String)
            Me.Get_DoctypesAsync(AgentKey, AgentPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion is reported through Get_DoctypesCompleted. The three strings stay in the
        ''' args' result array.
        ''' </summary>
        Public Overloads Sub Get_DoctypesAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal userState As Object)
            If (Me.Get_DoctypesOperationCompleted Is Nothing) Then
                Me.Get_DoctypesOperationCompleted = AddressOf Me.OnGet_DoctypesOperationCompleted
            End If
            Me.InvokeAsync("Get_Doctypes", New Object() {AgentKey, AgentPassword}, Me.Get_DoctypesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler bridges the base-class completion to the typed Get_DoctypesCompleted event.
        ''' </summary>
        Private Sub OnGet_DoctypesOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_DoctypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_DoctypesCompleted(Me, New Get_DoctypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The call has the same shape as Get_Doctypes but without a date output. Slot 1 is
        ''' DocTypes and slot 2 is Errors.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Get_Deed_And_Mortgage_Doc_Types", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_Deed_And_Mortgage_Doc_Types(ByVal AgentKey As String, ByVal AgentPassword As String, ByRef DocTypes As String, ByRef Errors As String) As Boolean
            ' Two inputs are sent: the agent key and password.
            Dim results() As Object = Me.Invoke("Get_Deed_And_Mortgage_Doc_Types", New Object() {AgentKey, AgentPassword})
            ' DocTypes comes back as a single string, which the caller must split or parse.
            DocTypes = CType(results(1),String)
            Errors = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginGet_Deed_And_Mortgage_Doc_Types(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Get_Deed_And_Mortgage_Doc_Types", New Object() {AgentKey, AgentPassword}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads slot 1 as DocTypes and slot 2 as Errors from the finished
        ''' BeginGet_Deed_And_Mortgage_Doc_Types call.
        ''' </summary>
        Public Function EndGet_Deed_And_Mortgage_Doc_Types(ByVal asyncResult As System.IAsyncResult, ByRef DocTypes As String, ByRef Errors As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            DocTypes = CType(results(1),String)
            Errors = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Get_Deed_And_Mortgage_Doc_TypesAsync(ByVal AgentKey As String, ByVal AgentPassword As String)
            Me.Get_Deed_And_Mortgage_Doc_TypesAsync(AgentKey, AgentPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' This is the event-based path. Its results reach Get_Deed_And_Mortgage_Doc_TypesCompleted
        ''' with the caller's userState.
        ''' </summary>
        Public Overloads Sub Get_Deed_And_Mortgage_Doc_TypesAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal userState As Object)
            If (Me.Get_Deed_And_Mortgage_Doc_TypesOperationCompleted Is Nothing) Then
                Me.Get_Deed_And_Mortgage_Doc_TypesOperationCompleted = AddressOf Me.OnGet_Deed_And_Mortgage_Doc_TypesOperationCompleted
            End If
            Me.InvokeAsync("Get_Deed_And_Mortgage_Doc_Types", New Object() {AgentKey, AgentPassword}, Me.Get_Deed_And_Mortgage_Doc_TypesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This raises the typed event only when a handler exists. Otherwise the completion is
        ''' discarded.
        ''' </summary>
        Private Sub OnGet_Deed_And_Mortgage_Doc_TypesOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_Deed_And_Mortgage_Doc_TypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_Deed_And_Mortgage_Doc_TypesCompleted(Me, New Get_Deed_And_Mortgage_Doc_TypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The output layout is identical to Get_Doctypes: slot 1 is LastModifiedDate, slot 2 is
        ''' DocTypes and slot 3 is Errors, so the same parsing applies to both replies.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Get_Other_Required_Documents_For_Doc_Types", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_Other_Required_Documents_For_Doc_Types(ByVal AgentKey As String, ByVal AgentPassword As String, ByRef LastModifiedDate As String, ByRef DocTypes As String, ByRef Errors As String) As Boolean
            ' Only the credentials are sent. All three ByRef values are filled from the reply.
            Dim results() As Object = Me.Invoke("Get_Other_Required_Documents_For_Doc_Types", New Object() {AgentKey, AgentPassword})
            LastModifiedDate = CType(results(1),String)
            DocTypes = CType(results(2),String)
            Errors = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginGet_Other_Required_Documents_For_Doc_Types(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Get_Other_Required_Documents_For_Doc_Types", New Object() {AgentKey, AgentPassword}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads the three output slots in signature order after EndInvoke returns.
        ''' </summary>
        Public Function EndGet_Other_Required_Documents_For_Doc_Types(ByVal asyncResult As System.IAsyncResult, ByRef LastModifiedDate As String, ByRef DocTypes As String, ByRef Errors As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            LastModifiedDate = CType(results(1),String)
            DocTypes = CType(results(2),String)
            Errors = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Get_Other_Required_Documents_For_Doc_TypesAsync(ByVal AgentKey As String, ByVal AgentPassword As String)
            Me.Get_Other_Required_Documents_For_Doc_TypesAsync(AgentKey, AgentPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion goes to Get_Other_Required_Documents_For_Doc_TypesCompleted through the
        ''' lazily created delegate.
        ''' </summary>
        Public Overloads Sub Get_Other_Required_Documents_For_Doc_TypesAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal userState As Object)
            If (Me.Get_Other_Required_Documents_For_Doc_TypesOperationCompleted Is Nothing) Then
                Me.Get_Other_Required_Documents_For_Doc_TypesOperationCompleted = AddressOf Me.OnGet_Other_Required_Documents_For_Doc_TypesOperationCompleted
            End If
            Me.InvokeAsync("Get_Other_Required_Documents_For_Doc_Types", New Object() {AgentKey, AgentPassword}, Me.Get_Other_Required_Documents_For_Doc_TypesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This converts the base-class completion into the typed event for this operation.
        ''' </summary>
        Private Sub OnGet_Other_Required_Documents_For_Doc_TypesOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_Other_Required_Documents_For_Doc_TypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_Other_Required_Documents_For_Doc_TypesCompleted(Me, New Get_Other_Required_Documents_For_Doc_TypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request adds DocumentTypeCode as a third input after the credentials. The reply
        ''' gives slot 1 as RecordableFields, a single string, and slot 2 as Errors.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Get_RecordableFields", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_RecordableFields(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal DocumentTypeCode As String, ByRef RecordableFields As String, ByRef Errors As String) As Boolean
            ' The three inputs are sent in signature order. RecordableFields and Errors are not
            ' sent.
            Dim results() As Object = Me.Invoke("Get_RecordableFields", New Object() {AgentKey, AgentPassword, DocumentTypeCode})
            ' This copies the field list string into the caller's variable, or Nothing if the
            ' reply omitted it.
            RecordableFields = CType(results(1),String)
            Errors = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This is the Begin form with the same three inputs. The field list is only available
        ''' through EndGet_RecordableFields.
        ''' </summary>
        Public Function BeginGet_RecordableFields(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal DocumentTypeCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Get_RecordableFields", New Object() {AgentKey, AgentPassword, DocumentTypeCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads slots 1 and 2 in the same order as the blocking call.
        ''' </summary>
        Public Function EndGet_RecordableFields(ByVal asyncResult As System.IAsyncResult, ByRef RecordableFields As String, ByRef Errors As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            RecordableFields = CType(results(1),String)
            Errors = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Get_RecordableFieldsAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal DocumentTypeCode As String)
            Me.Get_RecordableFieldsAsync(AgentKey, AgentPassword, DocumentTypeCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' The event-based form of Get_RecordableFields. DocumentTypeCode is part of the request,
        ''' so a userState is the only way to tell which code a completion belongs to.
        ''' </summary>
        Public Overloads Sub Get_RecordableFieldsAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal DocumentTypeCode As String, ByVal userState As Object)
            If (Me.Get_RecordableFieldsOperationCompleted Is Nothing) Then
                Me.Get_RecordableFieldsOperationCompleted = AddressOf Me.OnGet_RecordableFieldsOperationCompleted
            End If
            Me.InvokeAsync("Get_RecordableFields", New Object() {AgentKey, AgentPassword, DocumentTypeCode}, Me.Get_RecordableFieldsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This raises Get_RecordableFieldsCompleted with the raw results. Without a handler the
        ''' results are lost.
        ''' </summary>
        Private Sub OnGet_RecordableFieldsOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_RecordableFieldsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_RecordableFieldsCompleted(Me, New Get_RecordableFieldsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the neighbouring operations, this one has no Boolean success flag. The DataSet is
        ''' the return value in slot 0 and Errors is slot 1.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Get_RequiredRecordableFields", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_RequiredRecordableFields(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal DocumentTypeCode As String, ByRef Errors As String) As System.Data.DataSet
            ' The inputs are the same as for Get_RecordableFields: key, password and
            ' DocumentTypeCode.
            Dim results() As Object = Me.Invoke("Get_RequiredRecordableFields", New Object() {AgentKey, AgentPassword, DocumentTypeCode})
            ' Errors is assigned before the DataSet is returned, so the caller has the error text
            ' even when the DataSet is Nothing.
            Errors = CType(results(1),String)
            ' The slot 0 Object is cast to DataSet. A reply without the element gives Nothing
            ' here.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGet_RequiredRecordableFields(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal DocumentTypeCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Get_RequiredRecordableFields", New Object() {AgentKey, AgentPassword, DocumentTypeCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads slot 1 as Errors and returns slot 0 as the DataSet, mirroring the blocking
        ''' call.
        ''' </summary>
        Public Function EndGet_RequiredRecordableFields(ByVal asyncResult As System.IAsyncResult, ByRef Errors As String) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Errors = CType(results(1),String)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Get_RequiredRecordableFieldsAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal DocumentTypeCode As String)
            Me.Get_RequiredRecordableFieldsAsync(AgentKey, AgentPassword, DocumentTypeCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion goes to Get_RequiredRecordableFieldsCompleted. The DataSet stays in slot 0 of
        ''' the args' result array.
        ''' </summary>
        Public Overloads Sub Get_RequiredRecordableFieldsAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal DocumentTypeCode As String, ByVal userState As Object)
            If (Me.Get_RequiredRecordableFieldsOperationCompleted Is Nothing) Then
                Me.Get_RequiredRecordableFieldsOperationCompleted = AddressOf Me.OnGet_RequiredRecordableFieldsOperationCompleted
            End If
            Me.InvokeAsync("Get_RequiredRecordableFields", New Object() {AgentKey, AgentPassword, DocumentTypeCode}, Me.Get_RequiredRecordableFieldsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This converts the base-class completion into the typed event for the DataSet-returning
        ''' operation.
        ''' </summary>
        Private Sub OnGet_RequiredRecordableFieldsOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_RequiredRecordableFieldsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_RequiredRecordableFieldsCompleted(Me, New Get_RequiredRecordableFieldsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' TransactionStatus comes back as an enTransactionStatus value. The serializer maps the
        ''' element text to an enum member, and text that matches no member makes the call throw
        ''' while reading the reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Get_Transaction_Status", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_Transaction_Status(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal piClerksTransactionNumber As Integer, ByRef TransactionStatus As enTransactionStatus, ByRef Errors As String) As Boolean
            ' The transaction number is sent as an integer after the credentials. The two ByRef
            ' values are output only.
            Dim results() As Object = Me.Invoke("Get_Transaction_Status", New Object() {AgentKey, AgentPassword, piClerksTransactionNumber})
            ' Slot 1 is already an enTransactionStatus, so this cast only unboxes it. Slot 2 holds
            ' Errors.
            TransactionStatus = CType(results(1),enTransactionStatus)
            Errors = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This is the Begin form taking the same integer transaction number.
        ''' </summary>
        Public Function BeginGet_Transaction_Status(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal piClerksTransactionNumber As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Get_Transaction_Status", New Object() {AgentKey, AgentPassword, piClerksTransactionNumber}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads the status from slot 1 and the errors from slot 2 once the call completes.
        ''' </summary>
        Public Function EndGet_Transaction_Status(ByVal asyncResult As System.IAsyncResult, ByRef TransactionStatus As enTransactionStatus, ByRef Errors As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            TransactionStatus = CType(results(1),enTransactionStatus)
            Errors = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Get_Transaction_StatusAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal piClerksTransactionNumber As Integer)
            Me.Get_Transaction_StatusAsync(AgentKey, AgentPassword, piClerksTransactionNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' The event-based form of the status query. The enum value stays boxed in the args' result
        ''' array.
        ''' </summary>
        Public Overloads Sub Get_Transaction_StatusAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal piClerksTransactionNumber As Integer, ByVal userState As Object)
            If (Me.Get_Transaction_StatusOperationCompleted Is Nothing) Then
                Me.Get_Transaction_StatusOperationCompleted = AddressOf Me.OnGet_Transaction_StatusOperationCompleted
            End If
            Me.InvokeAsync("Get_Transaction_Status", New Object() {AgentKey, AgentPassword, piClerksTransactionNumber}, Me.Get_Transaction_StatusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This raises Get_Transaction_StatusCompleted when a handler is attached. Otherwise the
        ''' completion is dropped.
        ''' </summary>
        Private Sub OnGet_Transaction_StatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_Transaction_StatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_Transaction_StatusCompleted(Me, New Get_Transaction_StatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply has four outputs: slot 1 is the package as a raw XmlNode, slot 2 is
        ''' DigitallySigned, slot 3 is TransactionStatus and slot 4 is Errors. The XML is not mapped
        ''' to typed objects, so the caller navigates the node directly.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Get_PRIA_Package_No_Images", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_PRIA_Package_No_Images(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByRef PriaPackage As System.Xml.XmlNode, ByRef DigitallySigned As Boolean, ByRef TransactionStatus As enTransactionStatus, ByRef Errors As String) As Boolean
            ' Three inputs are sent. None of the four ByRef values travels in the request.
            Dim results() As Object = Me.Invoke("Get_PRIA_Package_No_Images", New Object() {AgentKey, AgentPassword, ClerksTransactionNumber})
            ' The caller's XmlNode reference is replaced by the node taken from the reply. It is
            ' not merged into any node the caller passed in.
            PriaPackage = CType(results(1),System.Xml.XmlNode)
            ' An absent DigitallySigned element gives Nothing, which converts to False under VB
            ' rules.
            DigitallySigned = CType(results(2),Boolean)
            TransactionStatus = CType(results(3),enTransactionStatus)
            Errors = CType(results(4),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This is the Begin form. The XML package and its flags are only reachable through
        ''' EndGet_PRIA_Package_No_Images.
        ''' </summary>
        Public Function BeginGet_PRIA_Package_No_Images(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Get_PRIA_Package_No_Images", New Object() {AgentKey, AgentPassword, ClerksTransactionNumber}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads slots 1 to 4 in the same order as the blocking call. Changing that order in
        ''' one place but not the other would assign values to the wrong variables.
        ''' </summary>
        Public Function EndGet_PRIA_Package_No_Images(ByVal asyncResult As System.IAsyncResult, ByRef PriaPackage As System.Xml.XmlNode, ByRef DigitallySigned As Boolean, ByRef TransactionStatus As enTransactionStatus, ByRef Errors As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            PriaPackage = CType(results(1),System.Xml.XmlNode)
            DigitallySigned = CType(results(2),Boolean)
            TransactionStatus = CType(results(3),enTransactionStatus)
            Errors = CType(results(4),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Get_PRIA_Package_No_ImagesAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer)
            Me.Get_PRIA_Package_No_ImagesAsync(AgentKey, AgentPassword, ClerksTransactionNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion is reported through Get_PRIA_Package_No_ImagesCompleted with the raw
        ''' four-output result array.
        ''' </summary>
        Public Overloads Sub Get_PRIA_Package_No_ImagesAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByVal userState As Object)
            If (Me.Get_PRIA_Package_No_ImagesOperationCompleted Is Nothing) Then
                Me.Get_PRIA_Package_No_ImagesOperationCompleted = AddressOf Me.OnGet_PRIA_Package_No_ImagesOperationCompleted
            End If
            Me.InvokeAsync("Get_PRIA_Package_No_Images", New Object() {AgentKey, AgentPassword, ClerksTransactionNumber}, Me.Get_PRIA_Package_No_ImagesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This converts the base-class completion into the typed event for this operation.
        ''' </summary>
        Private Sub OnGet_PRIA_Package_No_ImagesOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_PRIA_Package_No_ImagesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_PRIA_Package_No_ImagesCompleted(Me, New Get_PRIA_Package_No_ImagesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation sends only a password and the transaction number, with no agent key.
        ''' Errors is ByRef and is sent as a third request element as well as read back. The slot
        ''' order follows the signature, so slot 1 is Errors and slot 2 is the base64-decoded
        ''' PriaBlob, the reverse of most operations here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Get_PRIA_Blob", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_PRIA_Blob(ByVal Password As String, ByVal ClerksTransactionNumber As Integer, ByRef Errors As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByRef PriaBlob() As Byte) As Boolean
            ' The caller's current Errors value is included in the request array. Whatever the
            ' variable held before the call is therefore transmitted.
            Dim results() As Object = Me.Invoke("Get_PRIA_Blob", New Object() {Password, ClerksTransactionNumber, Errors})
            ' Errors is overwritten by slot 1. Slot 2 holds the blob, because Errors precedes
            ' PriaBlob in the signature.
            Errors = CType(results(1),String)
            ' This replaces the caller's array reference with the decoded bytes, or Nothing when
            ' the reply lacks them.
            PriaBlob = CType(results(2),Byte())
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' In the Begin form Errors is an explicit ByVal input, because it is part of the request.
        ''' </summary>
        Public Function BeginGet_PRIA_Blob(ByVal Password As String, ByVal ClerksTransactionNumber As Integer, ByVal Errors As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Get_PRIA_Blob", New Object() {Password, ClerksTransactionNumber, Errors}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads Errors from slot 1 and the blob from slot 2, matching the blocking call's
        ''' order.
        ''' </summary>
        Public Function EndGet_PRIA_Blob(ByVal asyncResult As System.IAsyncResult, ByRef Errors As String, ByRef PriaBlob() As Byte) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Errors = CType(results(1),String)
            PriaBlob = CType(results(2),Byte())
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Get_PRIA_BlobAsync(ByVal Password As String, ByVal ClerksTransactionNumber As Integer, ByVal Errors As String)
            Me.Get_PRIA_BlobAsync(Password, ClerksTransactionNumber, Errors, Nothing)
        End Sub
        
        ''' <summary>
        ''' Errors must be supplied here too, since it is part of the request. The returned text
        ''' reaches the caller only through the completion event.
        ''' </summary>
        Public Overloads Sub Get_PRIA_BlobAsync(ByVal Password As String, ByVal ClerksTransactionNumber As Integer, ByVal Errors As String, ByVal userState As Object)
            If (Me.Get_PRIA_BlobOperationCompleted Is Nothing) Then
                Me.Get_PRIA_BlobOperationCompleted = AddressOf Me.OnGet_PRIA_BlobOperationCompleted
            End If
            Me.InvokeAsync("Get_PRIA_Blob", New Object() {Password, ClerksTransactionNumber, Errors}, Me.Get_PRIA_BlobOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This raises Get_PRIA_BlobCompleted with the result array, which holds the flag, the
        ''' errors and the blob.
        ''' </summary>
        Private Sub OnGet_PRIA_BlobOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_PRIA_BlobCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_PRIA_BlobCompleted(Me, New Get_PRIA_BlobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The call has the same output layout as Get_PRIA_Blob, with slot 1 Errors and slot 2
        ''' PriaBlob as bytes. It also sends the agent key, and Errors goes out as the fourth
        ''' request element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Get_Sent_PRIA_Package", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_Sent_PRIA_Package(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByRef Errors As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByRef PriaBlob() As Byte) As Boolean
            ' Four elements are sent, and the caller's current Errors value is the last of them.
            Dim results() As Object = Me.Invoke("Get_Sent_PRIA_Package", New Object() {AgentKey, AgentPassword, ClerksTransactionNumber, Errors})
            Errors = CType(results(1),String)
            ' The blob is decoded from base64 into a new array, which replaces the caller's
            ' reference.
            PriaBlob = CType(results(2),Byte())
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The Begin form takes Errors as a ByVal input because the request carries it.
        ''' </summary>
        Public Function BeginGet_Sent_PRIA_Package(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByVal Errors As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Get_Sent_PRIA_Package", New Object() {AgentKey, AgentPassword, ClerksTransactionNumber, Errors}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads slot 1 as Errors and slot 2 as the blob after the call finishes.
        ''' </summary>
        Public Function EndGet_Sent_PRIA_Package(ByVal asyncResult As System.IAsyncResult, ByRef Errors As String, ByRef PriaBlob() As Byte) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Errors = CType(results(1),String)
            PriaBlob = CType(results(2),Byte())
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Get_Sent_PRIA_PackageAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByVal Errors As String)
            Me.Get_Sent_PRIA_PackageAsync(AgentKey, AgentPassword, ClerksTransactionNumber, Errors, Nothing)
        End Sub
        
        ''' <summary>
        ''' The event-based form of Get_Sent_PRIA_Package. Errors is still sent with the request.
        ''' </summary>
        Public Overloads Sub Get_Sent_PRIA_PackageAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByVal Errors As String, ByVal userState As Object)
            If (Me.Get_Sent_PRIA_PackageOperationCompleted Is Nothing) Then
                Me.Get_Sent_PRIA_PackageOperationCompleted = AddressOf Me.OnGet_Sent_PRIA_PackageOperationCompleted
            End If
            Me.InvokeAsync("Get_Sent_PRIA_Package", New Object() {AgentKey, AgentPassword, ClerksTransactionNumber, Errors}, Me.Get_Sent_PRIA_PackageOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This converts the base-class completion into the typed Get_Sent_PRIA_PackageCompleted
        ''' event.
        ''' </summary>
        Private Sub OnGet_Sent_PRIA_PackageOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_Sent_PRIA_PackageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_Sent_PRIA_PackageCompleted(Me, New Get_Sent_PRIA_PackageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The signature and slot layout match Get_PRIA_Package_No_Images: slot 1 is the XmlNode
        ''' package, slot 2 DigitallySigned, slot 3 TransactionStatus and slot 4 Errors. Only the
        ''' operation name differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Get_PRIA_Package", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_PRIA_Package(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByRef PriaPackage As System.Xml.XmlNode, ByRef DigitallySigned As Boolean, ByRef TransactionStatus As enTransactionStatus, ByRef Errors As String) As Boolean
            ' Three inputs are sent, identical to the No_Images variant.
            Dim results() As Object = Me.Invoke("Get_PRIA_Package", New Object() {AgentKey, AgentPassword, ClerksTransactionNumber})
            ' The XmlNode comes straight from the deserialized reply. The caller gets that node,
            ' not a copy inside its own document.
            PriaPackage = CType(results(1),System.Xml.XmlNode)
            DigitallySigned = CType(results(2),Boolean)
            TransactionStatus = CType(results(3),enTransactionStatus)
            Errors = CType(results(4),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This is the Begin form of Get_PRIA_Package. The outputs are collected with
        ''' EndGet_PRIA_Package.
        ''' </summary>
        Public Function BeginGet_PRIA_Package(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Get_PRIA_Package", New Object() {AgentKey, AgentPassword, ClerksTransactionNumber}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads the four output slots in signature order once EndInvoke returns.
        ''' </summary>
        Public Function EndGet_PRIA_Package(ByVal asyncResult As System.IAsyncResult, ByRef PriaPackage As System.Xml.XmlNode, ByRef DigitallySigned As Boolean, ByRef TransactionStatus As enTransactionStatus, ByRef Errors As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            PriaPackage = CType(results(1),System.Xml.XmlNode)
            DigitallySigned = CType(results(2),Boolean)
            TransactionStatus = CType(results(3),enTransactionStatus)
            Errors = CType(results(4),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Get_PRIA_PackageAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer)
            Me.Get_PRIA_PackageAsync(AgentKey, AgentPassword, ClerksTransactionNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion goes to Get_PRIA_PackageCompleted. The package node stays in slot 1 of the
        ''' args' result array.
        ''' </summary>
        Public Overloads Sub Get_PRIA_PackageAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByVal userState As Object)
            If (Me.Get_PRIA_PackageOperationCompleted Is Nothing) Then
                Me.Get_PRIA_PackageOperationCompleted = AddressOf Me.OnGet_PRIA_PackageOperationCompleted
            End If
            Me.InvokeAsync("Get_PRIA_Package", New Object() {AgentKey, AgentPassword, ClerksTransactionNumber}, Me.Get_PRIA_PackageOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This raises the typed event for Get_PRIA_Package only when a handler is attached.
        ''' </summary>
        Private Sub OnGet_PRIA_PackageOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_PRIA_PackageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_PRIA_PackageCompleted(Me, New Get_PRIA_PackageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request is the credentials plus the transaction number. The reply gives slot 1 as
        ''' TransactionStatus and slot 2 as Errors, and no package content comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Send_PRIA_Package_Via_EMail", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Send_PRIA_Package_Via_EMail(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByRef TransactionStatus As enTransactionStatus, ByRef Errors As String) As Boolean
            ' Three inputs are sent. Both ByRef values are output only.
            Dim results() As Object = Me.Invoke("Send_PRIA_Package_Via_EMail", New Object() {AgentKey, AgentPassword, ClerksTransactionNumber})
            ' The status is unboxed from slot 1. An element whose text matches no member has
            ' already caused a failure while the reply was read.
            TransactionStatus = CType(results(1),enTransactionStatus)
            Errors = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This is the Begin form with the same three inputs.
        ''' </summary>
        Public Function BeginSend_PRIA_Package_Via_EMail(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Send_PRIA_Package_Via_EMail", New Object() {AgentKey, AgentPassword, ClerksTransactionNumber}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads the status from slot 1 and the errors from slot 2.
        ''' </summary>
        Public Function EndSend_PRIA_Package_Via_EMail(ByVal asyncResult As System.IAsyncResult, ByRef TransactionStatus As enTransactionStatus, ByRef Errors As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            TransactionStatus = CType(results(1),enTransactionStatus)
            Errors = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Send_PRIA_Package_Via_EMailAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer)
            Me.Send_PRIA_Package_Via_EMailAsync(AgentKey, AgentPassword, ClerksTransactionNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' The event-based form. The status reaches the caller only inside
        ''' Send_PRIA_Package_Via_EMailCompleted's args.
        ''' </summary>
        Public Overloads Sub Send_PRIA_Package_Via_EMailAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByVal userState As Object)
            If (Me.Send_PRIA_Package_Via_EMailOperationCompleted Is Nothing) Then
                Me.Send_PRIA_Package_Via_EMailOperationCompleted = AddressOf Me.OnSend_PRIA_Package_Via_EMailOperationCompleted
            End If
            Me.InvokeAsync("Send_PRIA_Package_Via_EMail", New Object() {AgentKey, AgentPassword, ClerksTransactionNumber}, Me.Send_PRIA_Package_Via_EMailOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This converts the base-class completion into the typed event for this operation.
        ''' </summary>
        Private Sub OnSend_PRIA_Package_Via_EMailOperationCompleted(ByVal arg As Object)
            If (Not (Me.Send_PRIA_Package_Via_EMailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Send_PRIA_Package_Via_EMailCompleted(Me, New Send_PRIA_Package_Via_EMailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Every parameter is ByVal, so the seven values, including a package node, a status and an
        ''' Errors string, are all sent. Only the Boolean in slot 0 comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Return_PRIA_Package", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Return_PRIA_Package(ByVal PriaPackage As System.Xml.XmlNode, ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByVal DigitallySigned As Boolean, ByVal TransactionStatus As enTransactionStatus, ByVal Errors As String) As Boolean
            ' The argument order must match the signature exactly, with PriaPackage first and
            ' Errors last. The serializer places elements by position.
            Dim results() As Object = Me.Invoke("Return_PRIA_Package", New Object() {PriaPackage, AgentKey, AgentPassword, ClerksTransactionNumber, DigitallySigned, TransactionStatus, Errors})
            ' The reply has a single slot, so no caller variable is changed by this call.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This is the Begin form with the same seven inputs. Its End method returns only the
        ''' Boolean.
        ''' </summary>
        Public Function BeginReturn_PRIA_Package(ByVal PriaPackage As System.Xml.XmlNode, ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByVal DigitallySigned As Boolean, ByVal TransactionStatus As enTransactionStatus, ByVal Errors As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Return_PRIA_Package", New Object() {PriaPackage, AgentKey, AgentPassword, ClerksTransactionNumber, DigitallySigned, TransactionStatus, Errors}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' No ByRef outputs exist here, so only slot 0 is read.
        ''' </summary>
        Public Function EndReturn_PRIA_Package(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Return_PRIA_PackageAsync(ByVal PriaPackage As System.Xml.XmlNode, ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByVal DigitallySigned As Boolean, ByVal TransactionStatus As enTransactionStatus, ByVal Errors As String)
            Me.Return_PRIA_PackageAsync(PriaPackage, AgentKey, AgentPassword, ClerksTransactionNumber, DigitallySigned, TransactionStatus, Errors, Nothing)
        End Sub
        
        ''' <summary>
        ''' The event-based form. Its completion args carry a one-slot result array.
        ''' </summary>
        Public Overloads Sub Return_PRIA_PackageAsync(ByVal PriaPackage As System.Xml.XmlNode, ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As Integer, ByVal DigitallySigned As Boolean, ByVal TransactionStatus As enTransactionStatus, ByVal Errors As String, ByVal userState As Object)
            If (Me.Return_PRIA_PackageOperationCompleted Is Nothing) Then
                Me.Return_PRIA_PackageOperationCompleted = AddressOf Me.OnReturn_PRIA_PackageOperationCompleted
            End If
            Me.InvokeAsync("Return_PRIA_Package", New Object() {PriaPackage, AgentKey, AgentPassword, ClerksTransactionNumber, DigitallySigned, TransactionStatus, Errors}, Me.Return_PRIA_PackageOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This raises Return_PRIA_PackageCompleted when a handler is attached. Otherwise the
        ''' outcome is lost.
        ''' </summary>
        Private Sub OnReturn_PRIA_PackageOperationCompleted(ByVal arg As Object)
            If (Not (Me.Return_PRIA_PackageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Return_PRIA_PackageCompleted(Me, New Return_PRIA_PackageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' PriaPackage is ByRef and travels both ways: it is sent first and replaced by slot 1 of
        ''' the reply. DoNotWait is a Boolean input. The outputs are slot 2 ClerksTransactionNumber,
        ''' slot 3 DigitallySigned, slot 4 TransactionStatus and slot 5 Errors.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Submit_PRIA_Package", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Submit_PRIA_Package(ByRef PriaPackage As System.Xml.XmlNode, ByVal AgentKey As String, ByVal AgentPassword As String, ByVal DoNotWait As Boolean, ByRef ClerksTransactionNumber As Integer, ByRef DigitallySigned As Boolean, ByRef TransactionStatus As enTransactionStatus, ByRef Errors As String) As Boolean
            ' Four inputs are sent. ClerksTransactionNumber, DigitallySigned, TransactionStatus
            ' and Errors are output only and are not included.
            Dim results() As Object = Me.Invoke("Submit_PRIA_Package", New Object() {PriaPackage, AgentKey, AgentPassword, DoNotWait})
            ' The caller's package variable now points at the node the server returned, not the
            ' one it submitted.
            PriaPackage = CType(results(1),System.Xml.XmlNode)
            ' The transaction number assigned by the reply lands in the caller's variable. An
            ' absent element gives 0 under VB conversion rules.
            ClerksTransactionNumber = CType(results(2),Integer)
            DigitallySigned = CType(results(3),Boolean)
            TransactionStatus = CType(results(4),enTransactionStatus)
            Errors = CType(results(5),String)
            ' Slot 0 is returned after all five outputs are written, so they are available even
            ' when it is False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' In the Begin form PriaPackage is ByVal. The returned package is only available through
        ''' EndSubmit_PRIA_Package.
        ''' </summary>
        Public Function BeginSubmit_PRIA_Package(ByVal PriaPackage As System.Xml.XmlNode, ByVal AgentKey As String, ByVal AgentPassword As String, ByVal DoNotWait As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Submit_PRIA_Package", New Object() {PriaPackage, AgentKey, AgentPassword, DoNotWait}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads slots 1 to 5 in the blocking call's order: package, transaction number,
        ''' signed flag, status, errors.
        ''' </summary>
        Public Function EndSubmit_PRIA_Package(ByVal asyncResult As System.IAsyncResult, ByRef PriaPackage As System.Xml.XmlNode, ByRef ClerksTransactionNumber As Integer, ByRef DigitallySigned As Boolean, ByRef TransactionStatus As enTransactionStatus, ByRef Errors As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            PriaPackage = CType(results(1),System.Xml.XmlNode)
            ClerksTransactionNumber = CType(results(2),Integer)
            DigitallySigned = CType(results(3),Boolean)
            TransactionStatus = CType(results(4),enTransactionStatus)
            Errors = CType(results(5),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Submit_PRIA_PackageAsync(ByVal PriaPackage As System.Xml.XmlNode, ByVal AgentKey As String, ByVal AgentPassword As String, ByVal DoNotWait As Boolean)
            Me.Submit_PRIA_PackageAsync(PriaPackage, AgentKey, AgentPassword, DoNotWait, Nothing)
        End Sub
        
        ''' <summary>
        ''' The event-based submit. The returned package and transaction number stay in the args'
        ''' result array, and the caller's node is not replaced.
        ''' </summary>
        Public Overloads Sub Submit_PRIA_PackageAsync(ByVal PriaPackage As System.Xml.XmlNode, ByVal AgentKey As String, ByVal AgentPassword As String, ByVal DoNotWait As Boolean, ByVal userState As Object)
            If (Me.Submit_PRIA_PackageOperationCompleted Is Nothing) Then
                Me.Submit_PRIA_PackageOperationCompleted = AddressOf Me.OnSubmit_PRIA_PackageOperationCompleted
            End If
            Me.InvokeAsync("Submit_PRIA_Package", New Object() {PriaPackage, AgentKey, AgentPassword, DoNotWait}, Me.Submit_PRIA_PackageOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This converts the base-class completion into the typed Submit_PRIA_PackageCompleted
        ''' event.
        ''' </summary>
        Private Sub OnSubmit_PRIA_PackageOperationCompleted(ByVal arg As Object)
            If (Not (Me.Submit_PRIA_PackageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Submit_PRIA_PackageCompleted(Me, New Submit_PRIA_PackageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The package node is sent along with the credentials. The reply gives slot 1 as
        ''' sTransactionFees, a single string, and slot 2 as Errors.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Get_Transaction_Fees", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_Transaction_Fees(ByVal PriaPackage As System.Xml.XmlNode, ByVal AgentKey As String, ByVal AgentPassword As String, ByRef sTransactionFees As String, ByRef Errors As String) As Boolean
            ' Three inputs are sent, with the package first. The fee text and errors are output
            ' only.
            Dim results() As Object = Me.Invoke("Get_Transaction_Fees", New Object() {PriaPackage, AgentKey, AgentPassword})
            ' The fee text is copied as-is, so any numeric parsing is up to the caller.
            sTransactionFees = CType(results(1),String)
            Errors = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This is the Begin form with the same three inputs.
        ''' </summary>
        Public Function BeginGet_Transaction_Fees(ByVal PriaPackage As System.Xml.XmlNode, ByVal AgentKey As String, ByVal AgentPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Get_Transaction_Fees", New Object() {PriaPackage, AgentKey, AgentPassword}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads the fee text from slot 1 and errors from slot 2.
        ''' </summary>
        Public Function EndGet_Transaction_Fees(ByVal asyncResult As System.IAsyncResult, ByRef sTransactionFees As String, ByRef Errors As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            sTransactionFees = CType(results(1),String)
            Errors = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Get_Transaction_FeesAsync(ByVal PriaPackage As System.Xml.XmlNode, ByVal AgentKey As String, ByVal AgentPassword As String)
            Me.Get_Transaction_FeesAsync(PriaPackage, AgentKey, AgentPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion goes to Get_Transaction_FeesCompleted with the fee string in the result
        ''' array.
        ''' </summary>
        Public Overloads Sub Get_Transaction_FeesAsync(ByVal PriaPackage As System.Xml.XmlNode, ByVal AgentKey As String, ByVal AgentPassword As String, ByVal userState As Object)
            If (Me.Get_Transaction_FeesOperationCompleted Is Nothing) Then
                Me.Get_Transaction_FeesOperationCompleted = AddressOf Me.OnGet_Transaction_FeesOperationCompleted
            End If
            Me.InvokeAsync("Get_Transaction_Fees", New Object() {PriaPackage, AgentKey, AgentPassword}, Me.Get_Transaction_FeesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This raises the typed fees event when a handler is attached.
        ''' </summary>
        Private Sub OnGet_Transaction_FeesOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_Transaction_FeesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_Transaction_FeesCompleted(Me, New Get_Transaction_FeesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes a string ReferenceNumber instead of the integer transaction number
        ''' used elsewhere. Slot 1 is TransactionInfo and slot 2 is Errors, both strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Verify_Transaction", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Verify_Transaction(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ReferenceNumber As String, ByRef TransactionInfo As String, ByRef Errors As String) As Boolean
            ' Three inputs are sent. TransactionInfo is output only.
            Dim results() As Object = Me.Invoke("Verify_Transaction", New Object() {AgentKey, AgentPassword, ReferenceNumber})
            ' The information string is copied unparsed into the caller's variable.
            TransactionInfo = CType(results(1),String)
            Errors = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This is the Begin form with the same three string inputs.
        ''' </summary>
        Public Function BeginVerify_Transaction(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ReferenceNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Verify_Transaction", New Object() {AgentKey, AgentPassword, ReferenceNumber}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads TransactionInfo from slot 1 and Errors from slot 2 after the call completes.
        ''' </summary>
        Public Function EndVerify_Transaction(ByVal asyncResult As System.IAsyncResult, ByRef TransactionInfo As String, ByRef Errors As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            TransactionInfo = CType(results(1),String)
            Errors = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Verify_TransactionAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ReferenceNumber As String)
            Me.Verify_TransactionAsync(AgentKey, AgentPassword, ReferenceNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' The event-based verification. Its results reach Verify_TransactionCompleted.
        ''' </summary>
        Public Overloads Sub Verify_TransactionAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ReferenceNumber As String, ByVal userState As Object)
            If (Me.Verify_TransactionOperationCompleted Is Nothing) Then
                Me.Verify_TransactionOperationCompleted = AddressOf Me.OnVerify_TransactionOperationCompleted
            End If
            Me.InvokeAsync("Verify_Transaction", New Object() {AgentKey, AgentPassword, ReferenceNumber}, Me.Verify_TransactionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This converts the base-class completion into the typed event for Verify_Transaction.
        ''' </summary>
        Private Sub OnVerify_TransactionOperationCompleted(ByVal arg As Object)
            If (Not (Me.Verify_TransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Verify_TransactionCompleted(Me, New Verify_TransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Here ClerksTransactionNumber is a String, unlike the Integer used by the other
        ''' operations, and BookNumber and PageNumber are strings too. The reply gives slot 1 the
        ''' package node, slot 2 DigitallySigned and slot 3 Errors, with no status output.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://aptitudesolutions.com/Agent_Document_Request", RequestNamespace:="http://aptitudesolutions.com", ResponseNamespace:="http://aptitudesolutions.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Agent_Document_Request(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As String, ByVal BookNumber As String, ByVal PageNumber As String, ByRef PriaPackage As System.Xml.XmlNode, ByRef DigitallySigned As Boolean, ByRef Errors As String) As Boolean
            ' Five string inputs are sent in signature order. The three ByRef values are output
            ' only.
            Dim results() As Object = Me.Invoke("Agent_Document_Request", New Object() {AgentKey, AgentPassword, ClerksTransactionNumber, BookNumber, PageNumber})
            ' The caller's package reference is replaced by the returned node, or Nothing when the
            ' reply omits it.
            PriaPackage = CType(results(1),System.Xml.XmlNode)
            DigitallySigned = CType(results(2),Boolean)
            Errors = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This is the Begin form with the same five string inputs.
        ''' </summary>
        Public Function BeginAgent_Document_Request(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As String, ByVal BookNumber As String, ByVal PageNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Agent_Document_Request", New Object() {AgentKey, AgentPassword, ClerksTransactionNumber, BookNumber, PageNumber}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This reads the package, signed flag and errors from slots 1 to 3 in that order.
        ''' </summary>
        Public Function EndAgent_Document_Request(ByVal asyncResult As System.IAsyncResult, ByRef PriaPackage As System.Xml.XmlNode, ByRef DigitallySigned As Boolean, ByRef Errors As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            PriaPackage = CType(results(1),System.Xml.XmlNode)
            DigitallySigned = CType(results(2),Boolean)
            Errors = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Agent_Document_RequestAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As String, ByVal BookNumber As String, ByVal PageNumber As String)
            Me.Agent_Document_RequestAsync(AgentKey, AgentPassword, ClerksTransactionNumber, BookNumber, PageNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' The event-based document request. The package node stays in slot 1 of the args' result
        ''' array.
        ''' </summary>
        Public Overloads Sub Agent_Document_RequestAsync(ByVal AgentKey As String, ByVal AgentPassword As String, ByVal ClerksTransactionNumber As String, ByVal BookNumber As String, ByVal PageNumber As String, ByVal userState As Object)
            If (Me.Agent_Document_RequestOperationCompleted Is Nothing) Then
                Me.Agent_Document_RequestOperationCompleted = AddressOf Me.OnAgent_Document_RequestOperationCompleted
            End If
            Me.InvokeAsync("Agent_Document_Request", New Object() {AgentKey, AgentPassword, ClerksTransactionNumber, BookNumber, PageNumber}, Me.Agent_Document_RequestOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This raises Agent_Document_RequestCompleted when a handler is attached. Otherwise the
        ''' completion is discarded.
        ''' </summary>
        Private Sub OnAgent_Document_RequestOperationCompleted(ByVal arg As Object)
            If (Not (Me.Agent_Document_RequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Agent_Document_RequestCompleted(Me, New Agent_Document_RequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This makes the inherited cancellation reachable on this type. The caller passes the
        ''' userState given to an Async overload to cancel that pending call. Calls made through the
        ''' blocking or Begin/End methods are not tracked by userState, so this method does not
        ''' address them.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
End Namespace
