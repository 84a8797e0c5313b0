' Acts as a SOAP client for a remote recording service, offering each remote operation in three
' forms: a blocking call, a Begin/End pair, and an Async call that reports back through an event.
' All three forms pass the operation name and an argument array to the inherited
' SoapHttpClientProtocol. That base class serializes the request, posts it to the Url set in the
' constructor, and returns the response values as an object array whose first element is the
' operation's result. For the Async form, one callback delegate per operation is created on first
' use and kept in a private field. When the base class calls it, the matching
' On...OperationCompleted method repackages the outcome into that operation's event. The only
' shared state is the Url, the per-operation callback fields and the event handler lists.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Norrenia
    
    ''' <summary>
    ''' The binding attribute ties every SoapDocumentMethod below to one named binding. Each of
    ''' those attributes fixes the SOAPAction header, the request and response namespaces, literal
    ''' use and wrapped parameters, so every argument array below is sent as child elements of one
    ''' wrapper element named after the operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="eRecordPRIASoap", [Namespace]:="http://www.hartic.com/eRecording")>  _
    Public Class eRecordPRIA
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds the callback handed to InvokeAsync for GetMachineName. It starts as Nothing and is
        ''' filled in on the first GetMachineNameAsync call; every later call reuses the same
        ''' delegate.
        ''' </summary>
        Private GetMachineNameOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Each remote operation has its own lazily filled callback field, and each field is only
        ''' ever assigned its matching On...OperationCompleted method.
        ''' </summary>
        Private VersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The Pria2 and plain operations keep separate fields because each delegate is bound to
        ''' one completion routine; sharing a field would route one operation's results into another
        ''' operation's event.
        ''' </summary>
        Private Pria2SubmitFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SubmitFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Pria2GetReturnFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetReturnFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Pria2GetStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        '''<remarks/>
        Public Sub New(ByVal endpoint As String)
            ' The base constructor runs first and sets the protocol defaults; the endpoint is
            ' applied only afterwards.
            MyBase.New
            ' Every call form reads Url when it sends, so the address passed here decides where
            ' all operations go unless Url is reassigned later.
            Me.Url = endpoint
        End Sub
        
        '''<remarks/>
        Public Event GetMachineNameCompleted As GetMachineNameCompletedEventHandler
        
        '''<remarks/>
        Public Event VersionCompleted As VersionCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListCompleted As GetListCompletedEventHandler
        
        '''<remarks/>
        Public Event Pria2SubmitFileCompleted As Pria2SubmitFileCompletedEventHandler
        
        '''<remarks/>
        Public Event SubmitFileCompleted As SubmitFileCompletedEventHandler
        
        '''<remarks/>
        Public Event Pria2GetReturnFileCompleted As Pria2GetReturnFileCompletedEventHandler
        
        '''<remarks/>
        Public Event GetReturnFileCompleted As GetReturnFileCompletedEventHandler
        
        '''<remarks/>
        Public Event Pria2GetStatusCompleted As Pria2GetStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event GetStatusCompleted As GetStatusCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.hartic.com/eRecording/GetMachineName", RequestNamespace:="http://www.hartic.com/eRecording", ResponseNamespace:="http://www.hartic.com/eRecording", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMachineName() As String
            ' New Object(-1) {} gives an array whose upper bound is -1, so it holds -1 + 1 = 0
            ' elements, matching an operation with no parameters. Invoke finds this method's SOAP
            ' metadata by the string name, so the string must equal the name of the method
            ' carrying the attribute. The call blocks until the response arrives, and a fault or
            ' transport error is thrown from here.
            Dim results() As Object = Me.Invoke("GetMachineName", New Object(-1) {})
            ' Invoke puts the return value first, followed by any out parameters, so element 0 is
            ' the server's string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginGetMachineName(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Sends the same request without blocking. The callback runs when the response is in,
            ' and asyncState rides along on the returned IAsyncResult for the caller's own use;
            ' neither is sent to the server.
            Return Me.BeginInvoke("GetMachineName", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetMachineName(ByVal asyncResult As System.IAsyncResult) As String
            ' Must receive the IAsyncResult returned by BeginGetMachineName. EndInvoke waits if
            ' the call is still running and rethrows any error the request hit, so failures
            ' surface here rather than in the callback.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMachineNameAsync()
            ' Passing Nothing as the user state leaves the call with no token that CancelAsync
            ' could later match.
            Me.GetMachineNameAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMachineNameAsync(ByVal userState As Object)
            ' The delegate is created only once, so there is no new allocation per call. The check
            ' and the assignment are not locked, but two racing callers would each store an
            ' equivalent delegate to the same method.
            If (Me.GetMachineNameOperationCompleted Is Nothing) Then
                Me.GetMachineNameOperationCompleted = AddressOf Me.OnGetMachineNameOperationCompleted
            End If
            ' InvokeAsync returns at once. When the call finishes, the base class calls the stored
            ' delegate with an InvokeCompletedEventArgs, posted through the synchronization
            ' context that was current when this line ran, so a UI caller receives the completion
            ' on its own thread.
            Me.InvokeAsync("GetMachineName", New Object(-1) {}, Me.GetMachineNameOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Takes the completion as a plain Object because SendOrPostCallback has that signature; it
        ''' is wired only to the GetMachineName call above.
        ''' </summary>
        Private Sub OnGetMachineNameOperationCompleted(ByVal arg As Object)
            ' GetMachineNameCompletedEvent is the hidden backing field of the event. When no
            ' handler is attached, the outcome is discarded without event arguments being built,
            ' and that includes any error.
            If (Not (Me.GetMachineNameCompletedEvent) Is Nothing) Then
                ' The cast holds because InvokeAsync passes InvokeCompletedEventArgs to its
                ' callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged. Handlers should
                ' check Error and Cancelled first, since a failed or cancelled call has no
                ' response values to read.
                RaiseEvent GetMachineNameCompleted(Me, New GetMachineNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.hartic.com/eRecording/Version", RequestNamespace:="http://www.hartic.com/eRecording", ResponseNamespace:="http://www.hartic.com/eRecording", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Version() As String
            ' Sent under the operation name Version with an empty argument array, like
            ' GetMachineName. The string and the method name must stay in step.
            Dim results() As Object = Me.Invoke("Version", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginVersion(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Shares its SOAP metadata with Version through the name string, so this method needs
            ' no attribute of its own.
            Return Me.BeginInvoke("Version", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndVersion(ByVal asyncResult As System.IAsyncResult) As String
            ' Element 0 of the EndInvoke result is the same value the blocking Version would have
            ' returned.
            Dim results() As Object = Me.EndInvoke(asyncResult)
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
            ' Every VersionAsync call completes through OnVersionOperationCompleted by way of the
            ' cached delegate.
            Me.InvokeAsync("Version", New Object(-1) {}, Me.VersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnVersionOperationCompleted(ByVal arg As Object)
            ' With no subscriber, a finished VersionAsync call leaves no trace.
            If (Not (Me.VersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VersionCompleted(Me, New VersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.hartic.com/eRecording/GetList", RequestNamespace:="http://www.hartic.com/eRecording", ResponseNamespace:="http://www.hartic.com/eRecording", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetList(ByVal sListType As String) As System.Data.DataSet
            ' The single argument goes into a one-element array. Invoke maps array entries to
            ' parameters by position, so the order must follow the signature.
            Dim results() As Object = Me.Invoke("GetList", New Object() {sListType})
            ' The serializer has already read the response element back into a DataSet before this
            ' cast runs.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginGetList(ByVal sListType As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Only sListType travels in the request; callback and asyncState stay on the client.
            Return Me.BeginInvoke("GetList", New Object() {sListType}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetList(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListAsync(ByVal sListType As String)
            ' Delegates to the overload with no user state, so a list request started here cannot
            ' be cancelled individually.
            Me.GetListAsync(sListType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListAsync(ByVal sListType As String, ByVal userState As Object)
            If (Me.GetListOperationCompleted Is Nothing) Then
                Me.GetListOperationCompleted = AddressOf Me.OnGetListOperationCompleted
            End If
            Me.InvokeAsync("GetList", New Object() {sListType}, Me.GetListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the DataSet through GetListCompletedEventArgs, built from the
                ' same Results array whose element 0 the blocking GetList returns.
                RaiseEvent GetListCompleted(Me, New GetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.hartic.com/eRecording/Pria2SubmitFile", RequestNamespace:="http://www.hartic.com/eRecording", ResponseNamespace:="http://www.hartic.com/eRecording", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Pria2SubmitFile(ByVal sLogonName As String, ByVal sPassphrase As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal bXMLData() As Byte) As String
            ' Arguments go in the order sLogonName, sPassphrase, bXMLData, matching the
            ' parameters. The XmlElement attribute sends the bytes as base64 text, so an n-byte
            ' payload grows to 4 × ceiling(n / 3) characters; for example, 10 bytes become 16
            ' characters.
            Dim results() As Object = Me.Invoke("Pria2SubmitFile", New Object() {sLogonName, sPassphrase, bXMLData})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginPria2SubmitFile(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal bXMLData() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Carries no XmlElement attribute because serialization follows the attributed
            ' Pria2SubmitFile method named by the string. Base64 encoding therefore still applies.
            Return Me.BeginInvoke("Pria2SubmitFile", New Object() {sLogonName, sPassphrase, bXMLData}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPria2SubmitFile(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Pria2SubmitFileAsync(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal bXMLData() As Byte)
            ' The overload without a user state; completion still arrives through
            ' Pria2SubmitFileCompleted.
            Me.Pria2SubmitFileAsync(sLogonName, sPassphrase, bXMLData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Pria2SubmitFileAsync(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal bXMLData() As Byte, ByVal userState As Object)
            If (Me.Pria2SubmitFileOperationCompleted Is Nothing) Then
                Me.Pria2SubmitFileOperationCompleted = AddressOf Me.OnPria2SubmitFileOperationCompleted
            End If
            ' The argument array is built fresh on each call, so concurrent submissions each send
            ' their own logon, passphrase and data while sharing one completion delegate.
            Me.InvokeAsync("Pria2SubmitFile", New Object() {sLogonName, sPassphrase, bXMLData}, Me.Pria2SubmitFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnPria2SubmitFileOperationCompleted(ByVal arg As Object)
            ' Only raises Pria2SubmitFileCompleted, never SubmitFileCompleted, even though both
            ' operations return a string.
            If (Not (Me.Pria2SubmitFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Pria2SubmitFileCompleted(Me, New Pria2SubmitFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.hartic.com/eRecording/SubmitFile", RequestNamespace:="http://www.hartic.com/eRecording", ResponseNamespace:="http://www.hartic.com/eRecording", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SubmitFile(ByVal sLogonName As String, ByVal sPassphrase As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal baXMLData() As Byte) As String
            ' Takes the same argument shape as Pria2SubmitFile but uses a different operation name
            ' and the parameter name baXMLData. In wrapped literal style each element is named
            ' after its parameter, so renaming baXMLData would change the element the server
            ' receives.
            Dim results() As Object = Me.Invoke("SubmitFile", New Object() {sLogonName, sPassphrase, baXMLData})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginSubmitFile(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal baXMLData() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Follows the attributed SubmitFile method by name, including its base64 encoding of
            ' baXMLData.
            Return Me.BeginInvoke("SubmitFile", New Object() {sLogonName, sPassphrase, baXMLData}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSubmitFile(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SubmitFileAsync(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal baXMLData() As Byte)
            Me.SubmitFileAsync(sLogonName, sPassphrase, baXMLData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SubmitFileAsync(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal baXMLData() As Byte, ByVal userState As Object)
            If (Me.SubmitFileOperationCompleted Is Nothing) Then
                Me.SubmitFileOperationCompleted = AddressOf Me.OnSubmitFileOperationCompleted
            End If
            ' Uses the SubmitFile callback field, so completions land in
            ' OnSubmitFileOperationCompleted and not in the Pria2 routine.
            Me.InvokeAsync("SubmitFile", New Object() {sLogonName, sPassphrase, baXMLData}, Me.SubmitFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnSubmitFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.SubmitFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SubmitFileCompleted(Me, New SubmitFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.hartic.com/eRecording/Pria2GetReturnFile", RequestNamespace:="http://www.hartic.com/eRecording", ResponseNamespace:="http://www.hartic.com/eRecording", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Pria2GetReturnFile(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal sXMLData As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Unlike the submit calls, the request data here is a plain string. The response is
            ' base64 text decoded into bytes, as the XmlElement attribute on the return type
            ' declares.
            Dim results() As Object = Me.Invoke("Pria2GetReturnFile", New Object() {sLogonName, sPassphrase, sXMLData})
            ' The cast to Byte() works because the serializer has already turned the base64 text
            ' into a byte array.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Function BeginPria2GetReturnFile(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal sXMLData As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Shares Pria2GetReturnFile's metadata by name, including the base64 decoding of the
            ' reply.
            Return Me.BeginInvoke("Pria2GetReturnFile", New Object() {sLogonName, sPassphrase, sXMLData}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPria2GetReturnFile(ByVal asyncResult As System.IAsyncResult) As Byte()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Returns the decoded byte array from element 0, the same value the blocking form
            ' returns.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub Pria2GetReturnFileAsync(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal sXMLData As String)
            Me.Pria2GetReturnFileAsync(sLogonName, sPassphrase, sXMLData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Pria2GetReturnFileAsync(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal sXMLData As String, ByVal userState As Object)
            If (Me.Pria2GetReturnFileOperationCompleted Is Nothing) Then
                Me.Pria2GetReturnFileOperationCompleted = AddressOf Me.OnPria2GetReturnFileOperationCompleted
            End If
            ' Sends the string sXMLData unchanged; its content is not checked on the client side.
            Me.InvokeAsync("Pria2GetReturnFile", New Object() {sLogonName, sPassphrase, sXMLData}, Me.Pria2GetReturnFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnPria2GetReturnFileOperationCompleted(ByVal arg As Object)
            ' Without a handler, the returned bytes of an async call are dropped.
            If (Not (Me.Pria2GetReturnFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Pria2GetReturnFileCompleted(Me, New Pria2GetReturnFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.hartic.com/eRecording/GetReturnFile", RequestNamespace:="http://www.hartic.com/eRecording", ResponseNamespace:="http://www.hartic.com/eRecording", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetReturnFile(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal TransportID As Long) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' TransportID is a Long that is boxed into the argument array and written as a
            ' long-typed element. This identifier selects the return file, where the Pria2 form
            ' uses an XML string instead.
            Dim results() As Object = Me.Invoke("GetReturnFile", New Object() {sLogonName, sPassphrase, TransportID})
            ' As with Pria2GetReturnFile, element 0 holds the already decoded bytes.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Function BeginGetReturnFile(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal TransportID As Long, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Long is boxed here as well. callback and asyncState are not part of the request.
            Return Me.BeginInvoke("GetReturnFile", New Object() {sLogonName, sPassphrase, TransportID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetReturnFile(ByVal asyncResult As System.IAsyncResult) As Byte()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetReturnFileAsync(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal TransportID As Long)
            Me.GetReturnFileAsync(sLogonName, sPassphrase, TransportID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetReturnFileAsync(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal TransportID As Long, ByVal userState As Object)
            If (Me.GetReturnFileOperationCompleted Is Nothing) Then
                Me.GetReturnFileOperationCompleted = AddressOf Me.OnGetReturnFileOperationCompleted
            End If
            ' The same three-argument order as GetReturnFile; mismatched ordering would misassign
            ' elements.
            Me.InvokeAsync("GetReturnFile", New Object() {sLogonName, sPassphrase, TransportID}, Me.GetReturnFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetReturnFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetReturnFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetReturnFileCompleted(Me, New GetReturnFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.hartic.com/eRecording/Pria2GetStatus", RequestNamespace:="http://www.hartic.com/eRecording", ResponseNamespace:="http://www.hartic.com/eRecording", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Pria2GetStatus(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal sXMLData As String) As String
            ' Returns the server's status reply as a string. The query is described by sXMLData
            ' rather than by a numeric identifier.
            Dim results() As Object = Me.Invoke("Pria2GetStatus", New Object() {sLogonName, sPassphrase, sXMLData})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginPria2GetStatus(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal sXMLData As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Pria2GetStatus", New Object() {sLogonName, sPassphrase, sXMLData}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPria2GetStatus(ByVal asyncResult As System.IAsyncResult) As String
            ' Rethrows any failure of the matching BeginPria2GetStatus call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Pria2GetStatusAsync(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal sXMLData As String)
            Me.Pria2GetStatusAsync(sLogonName, sPassphrase, sXMLData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Pria2GetStatusAsync(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal sXMLData As String, ByVal userState As Object)
            If (Me.Pria2GetStatusOperationCompleted Is Nothing) Then
                Me.Pria2GetStatusOperationCompleted = AddressOf Me.OnPria2GetStatusOperationCompleted
            End If
            ' Completion is routed through the Pria2GetStatus delegate and event only.
            Me.InvokeAsync("Pria2GetStatus", New Object() {sLogonName, sPassphrase, sXMLData}, Me.Pria2GetStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnPria2GetStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.Pria2GetStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Pria2GetStatusCompleted(Me, New Pria2GetStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.hartic.com/eRecording/GetStatus", RequestNamespace:="http://www.hartic.com/eRecording", ResponseNamespace:="http://www.hartic.com/eRecording", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetStatus(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal TransportID As Long) As String
            ' Looks up status by the numeric TransportID. It otherwise mirrors Pria2GetStatus in
            ' credentials and return type.
            Dim results() As Object = Me.Invoke("GetStatus", New Object() {sLogonName, sPassphrase, TransportID})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginGetStatus(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal TransportID As Long, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin form of GetStatus; metadata is found through the "GetStatus" string.
            Return Me.BeginInvoke("GetStatus", New Object() {sLogonName, sPassphrase, TransportID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetStatus(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetStatusAsync(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal TransportID As Long)
            Me.GetStatusAsync(sLogonName, sPassphrase, TransportID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetStatusAsync(ByVal sLogonName As String, ByVal sPassphrase As String, ByVal TransportID As Long, ByVal userState As Object)
            If (Me.GetStatusOperationCompleted Is Nothing) Then
                Me.GetStatusOperationCompleted = AddressOf Me.OnGetStatusOperationCompleted
            End If
            ' The cached delegate ties every GetStatusAsync call to OnGetStatusOperationCompleted.
            Me.InvokeAsync("GetStatus", New Object() {sLogonName, sPassphrase, TransportID}, Me.GetStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome unchanged. A handler must inspect Error before trusting the
                ' status text.
                RaiseEvent GetStatusCompleted(Me, New GetStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The base CancelAsync is protected, and this public Shadows member exposes it. It
            ' acts only on an outstanding Async-style call started with an equal userState, so
            ' blocking and Begin/End calls, and calls started without a user state, cannot be
            ' cancelled through it.
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
End Namespace
