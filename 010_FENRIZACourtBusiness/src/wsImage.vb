' Exposes a remote SOAP service for document images and reports as a client proxy built on
' SoapHttpClientProtocol. Each remote operation has three calling forms: a blocking call, a
' Begin/End pair built on IAsyncResult, and a pair of event-based Async overloads. Every form
' packs its arguments into an object array in parameter order and hands it to the base class,
' which sends it as a wrapped, literal document message. It then casts element 0 of the returned
' array to the declared type. The event form runs through a per-operation SendOrPostCallback field
' that is created lazily, then a private handler that repackages the base completion args, and
' then a public Completed event.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.IO
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' The binding name ties every SoapDocumentMethod below to one SOAP binding. DebuggerStepThrough
''' makes the debugger step over these members instead of into them. DesignerCategory "code" keeps
''' the designer from opening the class as a visual component, even though it inherits from a
''' Component-derived base.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="wsImageSoap", [Namespace]:="http://benchmark.cyvotra.com")>  _
Public Class wsImage
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Each of the fourteen callback fields stays Nothing until the first event-based call of its
    ''' operation. From then on it holds a delegate to the matching On...OperationCompleted handler,
    ''' and every later Async call of that operation reuses that delegate.
    ''' </summary>
    Private GetCurrentImageOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetOriginalImageOperationCompleted As System.Threading.SendOrPostCallback
    
    Private SaveImage_v2_2OperationCompleted As System.Threading.SendOrPostCallback
    
    Private DeleteImageFileOperationCompleted As System.Threading.SendOrPostCallback
    
    Private SaveImageOperationCompleted As System.Threading.SendOrPostCallback
    
    Private SaveImageWithModeOperationCompleted As System.Threading.SendOrPostCallback
    
    Private DeleteImageOperationCompleted As System.Threading.SendOrPostCallback
    
    Private DeleteImage2OperationCompleted As System.Threading.SendOrPostCallback
    
    Private HasImageOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetImageChunkOperationCompleted As System.Threading.SendOrPostCallback
    
    Private DataLengthOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetReportOperationCompleted As System.Threading.SendOrPostCallback
    
    Private RunReportOperationCompleted As System.Threading.SendOrPostCallback
    
    Private InCourtRunReportOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' There is no parameterless constructor, so every instance is bound to an endpoint when it is
    ''' created. The url is stored without any check, and every later Invoke, BeginInvoke and
    ''' InvokeAsync posts to it.
    ''' </summary>
    Public Sub New(ByVal url As String)
        MyBase.New
        ' Url is assigned only after MyBase.New has run, so it replaces whatever default the base
        ' constructor left. Callers may still change Url later, and each later request uses the
        ' value current at that time.
        Me.Url = url
    End Sub
    
    ''' <summary>
    ''' These events are raised only from the private On...OperationCompleted handlers, so only the
    ''' Async overloads ever trigger them. Blocking calls and Begin/End calls never raise any event.
    ''' The base class posts completion through the synchronization context it captured when
    ''' InvokeAsync started, so in a UI app the handler runs on the thread that started the call.
    ''' </summary>
    Public Event GetCurrentImageCompleted As GetCurrentImageCompletedEventHandler
    
    Public Event GetOriginalImageCompleted As GetOriginalImageCompletedEventHandler
    
    Public Event SaveImage_v2_2Completed As SaveImage_v2_2CompletedEventHandler
    
    Public Event DeleteImageFileCompleted As DeleteImageFileCompletedEventHandler
    
    Public Event SaveImageCompleted As SaveImageCompletedEventHandler
    
    Public Event SaveImageWithModeCompleted As SaveImageWithModeCompletedEventHandler
    
    Public Event DeleteImageCompleted As DeleteImageCompletedEventHandler
    
    Public Event DeleteImage2Completed As DeleteImage2CompletedEventHandler
    
    Public Event HasImageCompleted As HasImageCompletedEventHandler
    
    Public Event GetImageChunkCompleted As GetImageChunkCompletedEventHandler
    
    Public Event DataLengthCompleted As DataLengthCompletedEventHandler
    
    Public Event GetReportCompleted As GetReportCompletedEventHandler
    
    Public Event RunReportCompleted As RunReportCompletedEventHandler
    
    Public Event InCourtRunReportCompleted As InCourtRunReportCompletedEventHandler
    
    ''' <summary>
    ''' With literal use and wrapped style, the request body is one element named after the
    ''' operation, and each parameter becomes a child element named after that parameter. Renaming a
    ''' parameter here therefore changes the wire format. The action string is sent as the
    ''' SOAPAction header.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/GetCurrentImage", RequestNamespace:="http://benchmark.cyvotra.com", ResponseNamespace:="http://benchmark.cyvotra.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetCurrentImage(ByVal id As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
        ' Invoke finds this method's SOAP metadata by the method name passed in, so the string
        ' must match the Visual Basic method name exactly. The base class maps the array positions
        ' onto the declared parameters.
        Dim results() As Object = Me.Invoke("GetCurrentImage", New Object() {id})
        ' The results array holds the return value first, and there are no out parameters here, so
        ' index 0 is the whole answer. The serializer has already decoded the base64 text into
        ' bytes. A SOAP fault surfaces as an exception from Invoke, so it never reaches this cast.
        Return CType(results(0),Byte())
    End Function
    
    ''' <summary>
    ''' Returns at once without waiting for the response. The IAsyncResult must later be passed to
    ''' EndGetCurrentImage, which is the only way to get the bytes or the exception. The callback,
    ''' if given, runs when the response arrives, and asyncState travels with the IAsyncResult.
    ''' </summary>
    Public Function BeginGetCurrentImage(ByVal id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetCurrentImage", New Object() {id}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' EndInvoke blocks until the request started by BeginGetCurrentImage finishes. It rethrows any
    ''' transport or SOAP error at this point, so a failed call is only seen by whoever calls End.
    ''' </summary>
    Public Function EndGetCurrentImage(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    ''' <summary>
    ''' A convenience overload that passes Nothing as userState. Without a distinct userState,
    ''' neither CancelAsync nor the Completed handler can tell one pending call from another.
    ''' </summary>
    Public Overloads Sub GetCurrentImageAsync(ByVal id As Integer)
        Me.GetCurrentImageAsync(id, Nothing)
    End Sub
    
    ''' <summary>
    ''' The delegate is built on the first call only, so repeated calls do not allocate a new one.
    ''' Whatever userState is passed in comes back unchanged in the event args and is the key that
    ''' CancelAsync matches.
    ''' </summary>
    Public Overloads Sub GetCurrentImageAsync(ByVal id As Integer, ByVal userState As Object)
        If (Me.GetCurrentImageOperationCompleted Is Nothing) Then
            Me.GetCurrentImageOperationCompleted = AddressOf Me.OnGetCurrentImageOperationCompleted
        End If
        ' InvokeAsync returns at once. The result, error or cancellation then arrives only through
        ' OnGetCurrentImageOperationCompleted.
        Me.InvokeAsync("GetCurrentImage", New Object() {id}, Me.GetCurrentImageOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' The base class calls this handler with an InvokeCompletedEventArgs once the request ends. If
    ''' nothing is subscribed, the result is dropped, and so is any error, with no exception raised
    ''' anywhere.
    ''' </summary>
    Private Sub OnGetCurrentImageOperationCompleted(ByVal arg As Object)
        ' GetCurrentImageCompletedEvent is the hidden backing field that Visual Basic creates for
        ' the event. Testing it first skips the cast and the allocation of the args object when
        ' there are no listeners. RaiseEvent would tolerate a Nothing field anyway.
        If (Not (Me.GetCurrentImageCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The whole Results array is passed on together with Error, Cancelled and UserState.
            ' Subscribers should check Error and Cancelled before reading the result.
            RaiseEvent GetCurrentImageCompleted(Me, New GetCurrentImageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Has the same shape as GetCurrentImage, with only the action string and the operation name
    ''' differing. The same integer id is therefore sent to a different remote operation.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/GetOriginalImage", RequestNamespace:="http://benchmark.cyvotra.com", ResponseNamespace:="http://benchmark.cyvotra.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetOriginalImage(ByVal id As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
        ' Uses the same single-element argument array as GetCurrentImage. Which stored image is
        ' returned is decided entirely on the server side.
        Dim results() As Object = Me.Invoke("GetOriginalImage", New Object() {id})
        Return CType(results(0),Byte())
    End Function
    
    ''' <summary>
    ''' Starts the same request without blocking. The returned IAsyncResult belongs to
    ''' EndGetOriginalImage and must not be handed to another End method.
    ''' </summary>
    Public Function BeginGetOriginalImage(ByVal id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetOriginalImage", New Object() {id}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Blocks until the request completes and then rethrows any failure. The value returned is
    ''' element 0 cast to a byte array, exactly as in the blocking form.
    ''' </summary>
    Public Function EndGetOriginalImage(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    Public Overloads Sub GetOriginalImageAsync(ByVal id As Integer)
        Me.GetOriginalImageAsync(id, Nothing)
    End Sub
    
    ''' <summary>
    ''' Follows the same lazy delegate setup as the other Async overloads, but with its own field.
    ''' Completions of this operation therefore never reach the GetCurrentImage handler.
    ''' </summary>
    Public Overloads Sub GetOriginalImageAsync(ByVal id As Integer, ByVal userState As Object)
        If (Me.GetOriginalImageOperationCompleted Is Nothing) Then
            Me.GetOriginalImageOperationCompleted = AddressOf Me.OnGetOriginalImageOperationCompleted
        End If
        Me.InvokeAsync("GetOriginalImage", New Object() {id}, Me.GetOriginalImageOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Raises GetOriginalImageCompleted only when someone has subscribed. Otherwise the completion,
    ''' including any error, is discarded.
    ''' </summary>
    Private Sub OnGetOriginalImageOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetOriginalImageCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetOriginalImageCompleted(Me, New GetOriginalImageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' The whole image travels inside the request as base64 text, which is about four characters
    ''' for every three bytes. For example, a 3,000,000-byte image becomes about 4,000,000
    ''' characters of XML before any envelope overhead. Unlike SaveImage, this operation sends the
    ''' share and the path explicitly.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/SaveImage_v2_2", RequestNamespace:="http://benchmark.cyvotra.com", ResponseNamespace:="http://benchmark.cyvotra.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function SaveImage_v2_2(ByVal documentId As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal doc() As Byte, ByVal extension As String, ByVal documentShare As String, ByVal documentPath As String, ByVal overwriteReadOnly As Boolean) As Boolean
        ' The array order must match the parameter order of this method: id, bytes, extension,
        ' share, path, then the flag. A swap between the string parameters would still type-check
        ' and compile, but it would put each value under the wrong element name.
        Dim results() As Object = Me.Invoke("SaveImage_v2_2", New Object() {documentId, doc, extension, documentShare, documentPath, overwriteReadOnly})
        ' The Boolean comes back boxed in element 0. A False result is an ordinary answer, while a
        ' fault raises an exception instead.
        Return CType(results(0),Boolean)
    End Function
    
    ''' <summary>
    ''' Must build the same six-element array in the same order as the blocking form. Only the
    ''' callback and asyncState are added for the Begin/End pattern.
    ''' </summary>
    Public Function BeginSaveImage_v2_2(ByVal documentId As Integer, ByVal doc() As Byte, ByVal extension As String, ByVal documentShare As String, ByVal documentPath As String, ByVal overwriteReadOnly As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("SaveImage_v2_2", New Object() {documentId, doc, extension, documentShare, documentPath, overwriteReadOnly}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Unboxes the Boolean from the completed call and rethrows any error that the request
    ''' produced.
    ''' </summary>
    Public Function EndSaveImage_v2_2(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Boolean)
    End Function
    
    ''' <summary>
    ''' The six-argument form forwards to the seven-argument overload with Nothing as userState.
    ''' </summary>
    Public Overloads Sub SaveImage_v2_2Async(ByVal documentId As Integer, ByVal doc() As Byte, ByVal extension As String, ByVal documentShare As String, ByVal documentPath As String, ByVal overwriteReadOnly As Boolean)
        Me.SaveImage_v2_2Async(documentId, doc, extension, documentShare, documentPath, overwriteReadOnly, Nothing)
    End Sub
    
    ''' <summary>
    ''' Creates the shared delegate once and then starts the request with the same argument order as
    ''' the blocking call.
    ''' </summary>
    Public Overloads Sub SaveImage_v2_2Async(ByVal documentId As Integer, ByVal doc() As Byte, ByVal extension As String, ByVal documentShare As String, ByVal documentPath As String, ByVal overwriteReadOnly As Boolean, ByVal userState As Object)
        If (Me.SaveImage_v2_2OperationCompleted Is Nothing) Then
            Me.SaveImage_v2_2OperationCompleted = AddressOf Me.OnSaveImage_v2_2OperationCompleted
        End If
        Me.InvokeAsync("SaveImage_v2_2", New Object() {documentId, doc, extension, documentShare, documentPath, overwriteReadOnly}, Me.SaveImage_v2_2OperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Wraps the completion in SaveImage_v2_2CompletedEventArgs for subscribers. Nothing happens
    ''' when there are none.
    ''' </summary>
    Private Sub OnSaveImage_v2_2OperationCompleted(ByVal arg As Object)
        If (Not (Me.SaveImage_v2_2CompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SaveImage_v2_2Completed(Me, New SaveImage_v2_2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Unlike the other delete operations, this one identifies its target by a file name string
    ''' rather than by a document id. The string is sent exactly as given.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/DeleteImageFile", RequestNamespace:="http://benchmark.cyvotra.com", ResponseNamespace:="http://benchmark.cyvotra.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function DeleteImageFile(ByVal imageFileName As String) As Boolean
        ' The single string is the only child element of the request. Nothing in this method trims
        ' or checks the value.
        Dim results() As Object = Me.Invoke("DeleteImageFile", New Object() {imageFileName})
        Return CType(results(0),Boolean)
    End Function
    
    ''' <summary>
    ''' Starts the file deletion without blocking. The result must be collected with
    ''' EndDeleteImageFile.
    ''' </summary>
    Public Function BeginDeleteImageFile(ByVal imageFileName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("DeleteImageFile", New Object() {imageFileName}, callback, asyncState)
    End Function
    
    Public Function EndDeleteImageFile(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub DeleteImageFileAsync(ByVal imageFileName As String)
        Me.DeleteImageFileAsync(imageFileName, Nothing)
    End Sub
    
    ''' <summary>
    ''' The userState passed here comes back in DeleteImageFileCompletedEventArgs. This lets a
    ''' caller that deletes several files at once match each answer to its request.
    ''' </summary>
    Public Overloads Sub DeleteImageFileAsync(ByVal imageFileName As String, ByVal userState As Object)
        If (Me.DeleteImageFileOperationCompleted Is Nothing) Then
            Me.DeleteImageFileOperationCompleted = AddressOf Me.OnDeleteImageFileOperationCompleted
        End If
        Me.InvokeAsync("DeleteImageFile", New Object() {imageFileName}, Me.DeleteImageFileOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' The completion is delivered only to listeners of DeleteImageFileCompleted. An error is not
    ''' rethrown anywhere if no one is listening.
    ''' </summary>
    Private Sub OnDeleteImageFileOperationCompleted(ByVal arg As Object)
        If (Not (Me.DeleteImageFileCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent DeleteImageFileCompleted(Me, New DeleteImageFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Takes a currentImage flag where SaveImage_v2_2 takes a share and a path. The server picks
    ''' the destination from the id and that flag.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/SaveImage", RequestNamespace:="http://benchmark.cyvotra.com", ResponseNamespace:="http://benchmark.cyvotra.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function SaveImage(ByVal documentId As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal doc() As Byte, ByVal extension As String, ByVal currentImage As Boolean, ByVal overwriteReadOnly As Boolean) As Boolean
        ' Builds a five-element array in parameter order. Reordering either the Boolean parameters
        ' or the array elements would send the flags under each other's names without any compile
        ' error.
        Dim results() As Object = Me.Invoke("SaveImage", New Object() {documentId, doc, extension, currentImage, overwriteReadOnly})
        Return CType(results(0),Boolean)
    End Function
    
    ''' <summary>
    ''' Uses the same five values and the same order as the blocking form, and adds the callback and
    ''' state for the Begin/End pattern.
    ''' </summary>
    Public Function BeginSaveImage(ByVal documentId As Integer, ByVal doc() As Byte, ByVal extension As String, ByVal currentImage As Boolean, ByVal overwriteReadOnly As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("SaveImage", New Object() {documentId, doc, extension, currentImage, overwriteReadOnly}, callback, asyncState)
    End Function
    
    Public Function EndSaveImage(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub SaveImageAsync(ByVal documentId As Integer, ByVal doc() As Byte, ByVal extension As String, ByVal currentImage As Boolean, ByVal overwriteReadOnly As Boolean)
        Me.SaveImageAsync(documentId, doc, extension, currentImage, overwriteReadOnly, Nothing)
    End Sub
    
    ''' <summary>
    ''' The delegate is created once per instance and then reused for every SaveImage request
    ''' started through this overload.
    ''' </summary>
    Public Overloads Sub SaveImageAsync(ByVal documentId As Integer, ByVal doc() As Byte, ByVal extension As String, ByVal currentImage As Boolean, ByVal overwriteReadOnly As Boolean, ByVal userState As Object)
        If (Me.SaveImageOperationCompleted Is Nothing) Then
            Me.SaveImageOperationCompleted = AddressOf Me.OnSaveImageOperationCompleted
        End If
        Me.InvokeAsync("SaveImage", New Object() {documentId, doc, extension, currentImage, overwriteReadOnly}, Me.SaveImageOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Raises SaveImageCompleted only if it has subscribers. The Boolean result is still inside the
    ''' Results array that is passed along.
    ''' </summary>
    Private Sub OnSaveImageOperationCompleted(ByVal arg As Object)
        If (Not (Me.SaveImageCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SaveImageCompleted(Me, New SaveImageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Adds a System.IO.FileMode to the SaveImage arguments. The XML serializer writes an enum as
    ''' its member name, so FileMode.Create travels as the text Create. A numeric value that is not
    ''' a defined member cannot be serialized, and the call then fails before anything is sent.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/SaveImageWithMode", RequestNamespace:="http://benchmark.cyvotra.com", ResponseNamespace:="http://benchmark.cyvotra.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function SaveImageWithMode(ByVal documentId As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal doc() As Byte, ByVal extension As String, ByVal currentImage As Boolean, ByVal overwriteReadOnly As Boolean, ByVal mode As System.IO.FileMode) As Boolean
        ' The mode is the sixth array element, which matches its position in the parameter list.
        Dim results() As Object = Me.Invoke("SaveImageWithMode", New Object() {documentId, doc, extension, currentImage, overwriteReadOnly, mode})
        Return CType(results(0),Boolean)
    End Function
    
    ''' <summary>
    ''' Takes the same six arguments as the blocking form, and any undefined FileMode value fails
    ''' here too, when serialization starts.
    ''' </summary>
    Public Function BeginSaveImageWithMode(ByVal documentId As Integer, ByVal doc() As Byte, ByVal extension As String, ByVal currentImage As Boolean, ByVal overwriteReadOnly As Boolean, ByVal mode As System.IO.FileMode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("SaveImageWithMode", New Object() {documentId, doc, extension, currentImage, overwriteReadOnly, mode}, callback, asyncState)
    End Function
    
    Public Function EndSaveImageWithMode(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub SaveImageWithModeAsync(ByVal documentId As Integer, ByVal doc() As Byte, ByVal extension As String, ByVal currentImage As Boolean, ByVal overwriteReadOnly As Boolean, ByVal mode As System.IO.FileMode)
        Me.SaveImageWithModeAsync(documentId, doc, extension, currentImage, overwriteReadOnly, mode, Nothing)
    End Sub
    
    ''' <summary>
    ''' Starts the request without blocking. Serialization errors and server errors both arrive
    ''' through SaveImageWithModeCompleted.
    ''' </summary>
    Public Overloads Sub SaveImageWithModeAsync(ByVal documentId As Integer, ByVal doc() As Byte, ByVal extension As String, ByVal currentImage As Boolean, ByVal overwriteReadOnly As Boolean, ByVal mode As System.IO.FileMode, ByVal userState As Object)
        If (Me.SaveImageWithModeOperationCompleted Is Nothing) Then
            Me.SaveImageWithModeOperationCompleted = AddressOf Me.OnSaveImageWithModeOperationCompleted
        End If
        Me.InvokeAsync("SaveImageWithMode", New Object() {documentId, doc, extension, currentImage, overwriteReadOnly, mode}, Me.SaveImageWithModeOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Only subscribers of SaveImageWithModeCompleted ever learn the outcome of the event-based
    ''' save.
    ''' </summary>
    Private Sub OnSaveImageWithModeOperationCompleted(ByVal arg As Object)
        If (Not (Me.SaveImageWithModeCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SaveImageWithModeCompleted(Me, New SaveImageWithModeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Takes only the document id, while DeleteImage2 adds a currentImage flag. Which image this
    ''' version removes is decided by the server.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/DeleteImage", RequestNamespace:="http://benchmark.cyvotra.com", ResponseNamespace:="http://benchmark.cyvotra.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function DeleteImage(ByVal documentId As Integer) As Boolean
        ' The one-element array carries just the id. The Boolean result is read from element 0.
        Dim results() As Object = Me.Invoke("DeleteImage", New Object() {documentId})
        Return CType(results(0),Boolean)
    End Function
    
    ''' <summary>
    ''' The result, or any failure, is collected through EndDeleteImage.
    ''' </summary>
    Public Function BeginDeleteImage(ByVal documentId As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("DeleteImage", New Object() {documentId}, callback, asyncState)
    End Function
    
    Public Function EndDeleteImage(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub DeleteImageAsync(ByVal documentId As Integer)
        Me.DeleteImageAsync(documentId, Nothing)
    End Sub
    
    ''' <summary>
    ''' Uses the same lazy delegate setup as the others. Its completions are routed only to
    ''' OnDeleteImageOperationCompleted.
    ''' </summary>
    Public Overloads Sub DeleteImageAsync(ByVal documentId As Integer, ByVal userState As Object)
        If (Me.DeleteImageOperationCompleted Is Nothing) Then
            Me.DeleteImageOperationCompleted = AddressOf Me.OnDeleteImageOperationCompleted
        End If
        Me.InvokeAsync("DeleteImage", New Object() {documentId}, Me.DeleteImageOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Forwards the completion to DeleteImageCompleted listeners, or drops it when there are none.
    ''' </summary>
    Private Sub OnDeleteImageOperationCompleted(ByVal arg As Object)
        If (Not (Me.DeleteImageCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent DeleteImageCompleted(Me, New DeleteImageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Shares its operation shape with DeleteImage but sends a second element, currentImage. That
    ''' makes it a separate remote operation with its own action string.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/DeleteImage2", RequestNamespace:="http://benchmark.cyvotra.com", ResponseNamespace:="http://benchmark.cyvotra.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function DeleteImage2(ByVal documentId As Integer, ByVal currentImage As Boolean) As Boolean
        ' The array holds the id first and the flag second, which matches the declared parameter
        ' order.
        Dim results() As Object = Me.Invoke("DeleteImage2", New Object() {documentId, currentImage})
        Return CType(results(0),Boolean)
    End Function
    
    ''' <summary>
    ''' Takes the same two values in the same order as the blocking form.
    ''' </summary>
    Public Function BeginDeleteImage2(ByVal documentId As Integer, ByVal currentImage As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("DeleteImage2", New Object() {documentId, currentImage}, callback, asyncState)
    End Function
    
    Public Function EndDeleteImage2(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub DeleteImage2Async(ByVal documentId As Integer, ByVal currentImage As Boolean)
        Me.DeleteImage2Async(documentId, currentImage, Nothing)
    End Sub
    
    ''' <summary>
    ''' The userState comes back in DeleteImage2CompletedEventArgs and is the key that CancelAsync
    ''' matches.
    ''' </summary>
    Public Overloads Sub DeleteImage2Async(ByVal documentId As Integer, ByVal currentImage As Boolean, ByVal userState As Object)
        If (Me.DeleteImage2OperationCompleted Is Nothing) Then
            Me.DeleteImage2OperationCompleted = AddressOf Me.OnDeleteImage2OperationCompleted
        End If
        Me.InvokeAsync("DeleteImage2", New Object() {documentId, currentImage}, Me.DeleteImage2OperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Raises DeleteImage2Completed only when a handler is attached.
    ''' </summary>
    Private Sub OnDeleteImage2OperationCompleted(ByVal arg As Object)
        If (Not (Me.DeleteImage2CompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent DeleteImage2Completed(Me, New DeleteImage2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Asks the server whether an image exists for the id. The original flag chooses which stored
    ''' version is checked, and it is sent as the second element.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/HasImage", RequestNamespace:="http://benchmark.cyvotra.com", ResponseNamespace:="http://benchmark.cyvotra.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function HasImage(ByVal documentId As Integer, ByVal original As Boolean) As Boolean
        ' Returns the server's Boolean answer. A transport or SOAP error raises an exception
        ' rather than returning False, so the two cases stay distinct.
        Dim results() As Object = Me.Invoke("HasImage", New Object() {documentId, original})
        Return CType(results(0),Boolean)
    End Function
    
    ''' <summary>
    ''' Starts the existence check without blocking. The answer is read with EndHasImage.
    ''' </summary>
    Public Function BeginHasImage(ByVal documentId As Integer, ByVal original As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("HasImage", New Object() {documentId, original}, callback, asyncState)
    End Function
    
    Public Function EndHasImage(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub HasImageAsync(ByVal documentId As Integer, ByVal original As Boolean)
        Me.HasImageAsync(documentId, original, Nothing)
    End Sub
    
    ''' <summary>
    ''' Lets several existence checks run at once, each told apart by its own userState in
    ''' HasImageCompletedEventArgs.
    ''' </summary>
    Public Overloads Sub HasImageAsync(ByVal documentId As Integer, ByVal original As Boolean, ByVal userState As Object)
        If (Me.HasImageOperationCompleted Is Nothing) Then
            Me.HasImageOperationCompleted = AddressOf Me.OnHasImageOperationCompleted
        End If
        Me.InvokeAsync("HasImage", New Object() {documentId, original}, Me.HasImageOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' The answer to an event-based HasImage call is visible only through this event.
    ''' </summary>
    Private Sub OnHasImageOperationCompleted(ByVal arg As Object)
        If (Not (Me.HasImageCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent HasImageCompleted(Me, New HasImageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Reads part of an image so that large files can be fetched in pieces. The offset is a Long so
    ''' positions beyond 2 GB can be expressed, while a single chunk's length is an Integer. For
    ''' example, if DataLength returns 250000 and chunks are 65536 bytes, the offsets are 0, 65536,
    ''' 131072 and 196608, and only 53392 bytes remain at the last one.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/GetImageChunk", RequestNamespace:="http://benchmark.cyvotra.com", ResponseNamespace:="http://benchmark.cyvotra.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetImageChunk(ByVal id As Integer, ByVal original As Boolean, ByVal offset As Long, ByVal length As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
        ' The four boxed values are serialized according to the declared parameter types, in the
        ' order id, original, offset, length. How a range running past the end is answered is
        ' decided by the server, so a reading loop should advance by the returned array's Length
        ' rather than by the requested length.
        Dim results() As Object = Me.Invoke("GetImageChunk", New Object() {id, original, offset, length})
        Return CType(results(0),Byte())
    End Function
    
    ''' <summary>
    ''' Allows several chunks to be requested at once. Each IAsyncResult must be ended with
    ''' EndGetImageChunk to obtain its bytes.
    ''' </summary>
    Public Function BeginGetImageChunk(ByVal id As Integer, ByVal original As Boolean, ByVal offset As Long, ByVal length As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetImageChunk", New Object() {id, original, offset, length}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Returns the bytes of one chunk, or rethrows the error of that particular request.
    ''' </summary>
    Public Function EndGetImageChunk(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    Public Overloads Sub GetImageChunkAsync(ByVal id As Integer, ByVal original As Boolean, ByVal offset As Long, ByVal length As Integer)
        Me.GetImageChunkAsync(id, original, offset, length, Nothing)
    End Sub
    
    ''' <summary>
    ''' When chunks are fetched through this overload, a distinct userState, such as the offset,
    ''' lets the completion handler put each returned chunk in its proper place.
    ''' </summary>
    Public Overloads Sub GetImageChunkAsync(ByVal id As Integer, ByVal original As Boolean, ByVal offset As Long, ByVal length As Integer, ByVal userState As Object)
        If (Me.GetImageChunkOperationCompleted Is Nothing) Then
            Me.GetImageChunkOperationCompleted = AddressOf Me.OnGetImageChunkOperationCompleted
        End If
        Me.InvokeAsync("GetImageChunk", New Object() {id, original, offset, length}, Me.GetImageChunkOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Each chunk's completion is raised separately, and there is no ordering guarantee between
    ''' chunks started in parallel.
    ''' </summary>
    Private Sub OnGetImageChunkOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetImageChunkCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetImageChunkCompleted(Me, New GetImageChunkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Returns the stored size as a Long, which pairs with GetImageChunk's Long offset for paging.
    ''' The original flag must match the one used for the chunks, so that both calls refer to the
    ''' same stored version.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/DataLength", RequestNamespace:="http://benchmark.cyvotra.com", ResponseNamespace:="http://benchmark.cyvotra.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function DataLength(ByVal documentId As Integer, ByVal original As Boolean) As Long
        Dim results() As Object = Me.Invoke("DataLength", New Object() {documentId, original})
        ' The Long is unboxed from element 0. Errors surface as exceptions, not as a sentinel
        ' length.
        Return CType(results(0),Long)
    End Function
    
    ''' <summary>
    ''' Starts the size query without blocking. Its value comes from EndDataLength.
    ''' </summary>
    Public Function BeginDataLength(ByVal documentId As Integer, ByVal original As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("DataLength", New Object() {documentId, original}, callback, asyncState)
    End Function
    
    Public Function EndDataLength(ByVal asyncResult As System.IAsyncResult) As Long
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Long)
    End Function
    
    Public Overloads Sub DataLengthAsync(ByVal documentId As Integer, ByVal original As Boolean)
        Me.DataLengthAsync(documentId, original, Nothing)
    End Sub
    
    ''' <summary>
    ''' Creates the shared delegate once, then starts the size query. The value arrives through
    ''' DataLengthCompleted.
    ''' </summary>
    Public Overloads Sub DataLengthAsync(ByVal documentId As Integer, ByVal original As Boolean, ByVal userState As Object)
        If (Me.DataLengthOperationCompleted Is Nothing) Then
            Me.DataLengthOperationCompleted = AddressOf Me.OnDataLengthOperationCompleted
        End If
        Me.InvokeAsync("DataLength", New Object() {documentId, original}, Me.DataLengthOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Forwards the completion to DataLengthCompleted listeners, or drops it when there are none.
    ''' </summary>
    Private Sub OnDataLengthOperationCompleted(ByVal arg As Object)
        If (Not (Me.DataLengthCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent DataLengthCompleted(Me, New DataLengthCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends a report path string and receives the report as base64-decoded bytes. The path is
    ''' passed through unchanged.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/GetReport", RequestNamespace:="http://benchmark.cyvotra.com", ResponseNamespace:="http://benchmark.cyvotra.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetReport(ByVal reportPath As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
        ' The single path string is the whole request body. Element 0 of the reply holds the
        ' bytes.
        Dim results() As Object = Me.Invoke("GetReport", New Object() {reportPath})
        Return CType(results(0),Byte())
    End Function
    
    ''' <summary>
    ''' The report bytes, or any failure, are collected with EndGetReport.
    ''' </summary>
    Public Function BeginGetReport(ByVal reportPath As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetReport", New Object() {reportPath}, callback, asyncState)
    End Function
    
    Public Function EndGetReport(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    Public Overloads Sub GetReportAsync(ByVal reportPath As String)
        Me.GetReportAsync(reportPath, Nothing)
    End Sub
    
    ''' <summary>
    ''' Starts the report fetch without blocking. The result arrives through GetReportCompleted.
    ''' </summary>
    Public Overloads Sub GetReportAsync(ByVal reportPath As String, ByVal userState As Object)
        If (Me.GetReportOperationCompleted Is Nothing) Then
            Me.GetReportOperationCompleted = AddressOf Me.OnGetReportOperationCompleted
        End If
        Me.InvokeAsync("GetReport", New Object() {reportPath}, Me.GetReportOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' The bytes are raised to GetReportCompleted subscribers. They are lost if no one is
    ''' subscribed.
    ''' </summary>
    Private Sub OnGetReportOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetReportCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetReportCompleted(Me, New GetReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends a query key, an export format value from the reporting library, and a string array of
    ''' parameters, and receives the rendered output as bytes. The format enum is serialized by
    ''' member name. Each entry of param becomes a repeated child element in array order, so the
    ''' order in which the server expects its parameters must be kept.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/RunReport", RequestNamespace:="http://benchmark.cyvotra.com", ResponseNamespace:="http://benchmark.cyvotra.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function RunReport(ByVal queryKey As String, ByVal format As CrystalDecisions.Shared.ExportFormatType, ByVal param() As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
        ' The array holds the key, the format and the parameter array, in that order. The nested
        ' string array is passed as a single element of the outer object array, not spread out
        ' across it.
        Dim results() As Object = Me.Invoke("RunReport", New Object() {queryKey, format, param})
        Return CType(results(0),Byte())
    End Function
    
    ''' <summary>
    ''' Takes the same three values as the blocking form. The output is read with EndRunReport.
    ''' </summary>
    Public Function BeginRunReport(ByVal queryKey As String, ByVal format As CrystalDecisions.Shared.ExportFormatType, ByVal param() As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("RunReport", New Object() {queryKey, format, param}, callback, asyncState)
    End Function
    
    Public Function EndRunReport(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    Public Overloads Sub RunReportAsync(ByVal queryKey As String, ByVal format As CrystalDecisions.Shared.ExportFormatType, ByVal param() As String)
        Me.RunReportAsync(queryKey, format, param, Nothing)
    End Sub
    
    ''' <summary>
    ''' Lets a report render in the background. The userState can identify which report a completion
    ''' belongs to.
    ''' </summary>
    Public Overloads Sub RunReportAsync(ByVal queryKey As String, ByVal format As CrystalDecisions.Shared.ExportFormatType, ByVal param() As String, ByVal userState As Object)
        If (Me.RunReportOperationCompleted Is Nothing) Then
            Me.RunReportOperationCompleted = AddressOf Me.OnRunReportOperationCompleted
        End If
        Me.InvokeAsync("RunReport", New Object() {queryKey, format, param}, Me.RunReportOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' The rendered bytes reach RunReportCompleted listeners only.
    ''' </summary>
    Private Sub OnRunReportOperationCompleted(ByVal arg As Object)
        If (Not (Me.RunReportCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent RunReportCompleted(Me, New RunReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Identifies the report by two integers, queryId first and then querySaveHeaderId. Swapping
    ''' them would still compile but would send each value under the other's element name.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/InCourtRunReport", RequestNamespace:="http://benchmark.cyvotra.com", ResponseNamespace:="http://benchmark.cyvotra.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function InCourtRunReport(ByVal queryId As Integer, ByVal querySaveHeaderId As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
        ' The two ids are sent in declaration order, and the report bytes come back in element 0.
        Dim results() As Object = Me.Invoke("InCourtRunReport", New Object() {queryId, querySaveHeaderId})
        Return CType(results(0),Byte())
    End Function
    
    ''' <summary>
    ''' Takes the same two ids in the same order. The output is collected with EndInCourtRunReport.
    ''' </summary>
    Public Function BeginInCourtRunReport(ByVal queryId As Integer, ByVal querySaveHeaderId As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("InCourtRunReport", New Object() {queryId, querySaveHeaderId}, callback, asyncState)
    End Function
    
    Public Function EndInCourtRunReport(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Byte())
    End Function
    
    Public Overloads Sub InCourtRunReportAsync(ByVal queryId As Integer, ByVal querySaveHeaderId As Integer)
        Me.InCourtRunReportAsync(queryId, querySaveHeaderId, Nothing)
    End Sub
    
    ''' <summary>
    ''' Creates the shared delegate once and then starts the request. The result arrives through
    ''' InCourtRunReportCompleted.
    ''' </summary>
    Public Overloads Sub InCourtRunReportAsync(ByVal queryId As Integer, ByVal querySaveHeaderId As Integer, ByVal userState As Object)
        If (Me.InCourtRunReportOperationCompleted Is Nothing) Then
            Me.InCourtRunReportOperationCompleted = AddressOf Me.OnInCourtRunReportOperationCompleted
        End If
        Me.InvokeAsync("InCourtRunReport", New Object() {queryId, querySaveHeaderId}, Me.InCourtRunReportOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Forwards the completion to subscribers only, and an error is silently dropped when there are
    ''' none.
    ''' </summary>
    Private Sub OnInCourtRunReportOperationCompleted(ByVal arg As Object)
        If (Not (Me.InCourtRunReportCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent InCourtRunReportCompleted(Me, New InCourtRunReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Shadows the base class's protected CancelAsync with a public one, so callers can cancel. It
    ''' cancels the pending InvokeAsync call whose userState matches, and that operation's Completed
    ''' event then reports Cancelled. It has no effect on blocking calls or Begin/End calls.
    ''' </summary>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
End Class
