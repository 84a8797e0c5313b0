' Client proxy for a SOAP web service that prices convenience fees and submits payments for
' citations, plus the XML-serializable types exchanged with it. PartnerWebSvcs offers each remote
' operation in two forms: a blocking form that calls Invoke and casts the first returned value,
' and an Async form that calls InvokeAsync and later raises a matching Completed event with a
' typed event-args object. The event-args classes keep the raw result array and expose it through
' Result only after the base class has checked for an error or cancellation. The client also
' tracks whether default credentials were chosen by the caller, so that moving Url away from a
' localhost endpoint can switch automatically enabled credentials off again.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PWS
    
    ''' <summary>
    ''' Each operation name passed to Invoke or InvokeAsync must match the blocking method it sits
    ''' in. The base class looks that method up by name to read its SoapDocumentMethod attribute,
    ''' which supplies the SOAP action and the wrapped request and response elements. Renaming a
    ''' method without changing the string breaks both the blocking and the Async call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.79.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="PartnerWebSvcsSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class PartnerWebSvcs
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for the Async form of CalcConvenienceFee. It is created on the first
        ''' Async call and reused after that, so later calls do not allocate a new delegate. The
        ''' other four OperationCompleted fields follow the same pattern for their operations.
        ''' </summary>
        Private CalcConvenienceFeeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CalcConvenienceFeeByAmountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MakePaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PayCitationsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PayCitationsSecureOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has assigned UseDefaultCredentials, or when the constructor's
        ''' endpoint is not local. While it is False, the Url setter may switch default credentials
        ''' off by itself. Only the constructor ever sets it back to False.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from application settings and turns on default credentials only for a
        ''' localhost endpoint on port 1024 or above. In that case the flag is left False, so that a
        ''' later move of Url to another host undoes this automatic choice.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter. That setter only touches credentials when the
            ' previous URL was already a local address, so assigning the first URL here leaves
            ' credentials as the base class set them.
            Me.Url = My.MySettings.Default.WSTest_PWS_PartnerWebSvcs
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' The shadowed setter marks the flag True. The next line must therefore run after
                ' it, to record that default credentials were enabled automatically and not by the
                ' caller.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local endpoint counts as explicitly configured. Because the flag is never
                ' cleared afterwards, the Url setter will not change credentials for this
                ' instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Hides the base Url so that a move away from a localhost endpoint can also clear default
        ''' credentials that the constructor enabled on its own.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: Url has host localhost and port 8080, credentials were enabled by the
                ' constructor, and the flag is False. Assigning a URL for a remote host turns
                ' default credentials off. Assigning another localhost URL on a high port leaves
                ' them on. So does any assignment made after the caller set UseDefaultCredentials.
                ' AndAlso evaluates left to right, so the new value is parsed only when the first
                ' two tests pass.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the explicit-credentials flag stays
                    ' False and a later return to a local URL is still treated as automatic.
                    MyBase.UseDefaultCredentials = false
                End If
                ' If the parse above ran and the new value is not an absolute URI,
                ' UriFormatException is thrown before this line and the old URL stays in place.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hides the base property only to record that the caller, not the Url logic, picked the
        ''' credential mode. After any assignment through it, the Url setter leaves credentials
        ''' alone.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised from the matching On...OperationCompleted callback.
        ''' Handlers receive the results, error, cancellation flag and userState of one Async call.
        ''' </summary>
        Public Event CalcConvenienceFeeCompleted As CalcConvenienceFeeCompletedEventHandler
        
        Public Event CalcConvenienceFeeByAmountCompleted As CalcConvenienceFeeByAmountCompletedEventHandler
        
        Public Event MakePaymentCompleted As MakePaymentCompletedEventHandler
        
        Public Event PayCitationsCompleted As PayCitationsCompletedEventHandler
        
        Public Event PayCitationsSecureCompleted As PayCitationsSecureCompletedEventHandler
        
        ''' <summary>
        ''' Sends the citation array as one wrapped document-literal request and returns the single
        ''' Double in the reply. A failure surfaces as an exception from Invoke, for example a
        ''' SoapException when the service returns a SOAP fault.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CalcConvenienceFee", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CalcConvenienceFee(ByVal CitationList() As Citation) As Double
            ' Invoke returns the deserialized reply values in order with the return value first,
            ' so index 0 holds the fee.
            Dim results() As Object = Me.Invoke("CalcConvenienceFee", New Object() {CitationList})
            Return CType(results(0),Double)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so handlers cannot tell concurrent calls made through this
        ''' overload apart by their state.
        ''' </summary>
        Public Overloads Sub CalcConvenienceFeeAsync(ByVal CitationList() As Citation)
            Me.CalcConvenienceFeeAsync(CitationList, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once. The request runs in the background, and its outcome arrives only
        ''' through CalcConvenienceFeeCompleted.
        ''' </summary>
        Public Overloads Sub CalcConvenienceFeeAsync(ByVal CitationList() As Citation, ByVal userState As Object)
            If (Me.CalcConvenienceFeeOperationCompleted Is Nothing) Then
                Me.CalcConvenienceFeeOperationCompleted = AddressOf Me.OnCalcConvenienceFeeOperationCompleted
            End If
            ' The base class captures the current synchronization context when the call starts.
            ' The completion callback, and so the event, therefore run on that context, for
            ' example a UI thread, rather than on the I/O thread.
            Me.InvokeAsync("CalcConvenienceFee", New Object() {CitationList}, Me.CalcConvenienceFeeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's InvokeCompletedEventArgs typed as Object and converts it into
        ''' the arguments the event declares.
        ''' </summary>
        Private Sub OnCalcConvenienceFeeOperationCompleted(ByVal arg As Object)
            ' CalcConvenienceFeeCompletedEvent is the hidden delegate field that Visual Basic
            ' creates for the event. When no handler is attached, the outcome of the call,
            ' including any error, is discarded without a trace.
            If (Not (Me.CalcConvenienceFeeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error and Cancelled are passed on unchanged. A failed call does not
                ' throw here; the stored error is rethrown only when a handler reads Result.
                RaiseEvent CalcConvenienceFeeCompleted(Me, New CalcConvenienceFeeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Works like CalcConvenienceFee but prices a single amount instead of a citation list. The
        ''' username and password travel as ordinary request parameters in the SOAP body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CalcConvenienceFeeByAmount", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CalcConvenienceFeeByAmount(ByVal dblAmount As Double, ByVal strUsername As String, ByVal strPassword As String) As Double
            ' The order of the array must match the method's parameters, because the base class
            ' maps values to request elements by position.
            Dim results() As Object = Me.Invoke("CalcConvenienceFeeByAmount", New Object() {dblAmount, strUsername, strPassword})
            Return CType(results(0),Double)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, as the other short overloads do.
        ''' </summary>
        Public Overloads Sub CalcConvenienceFeeByAmountAsync(ByVal dblAmount As Double, ByVal strUsername As String, ByVal strPassword As String)
            Me.CalcConvenienceFeeByAmountAsync(dblAmount, strUsername, strPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same pattern as CalcConvenienceFeeAsync: bind the callback lazily, then start a
        ''' background call whose outcome reaches CalcConvenienceFeeByAmountCompleted.
        ''' </summary>
        Public Overloads Sub CalcConvenienceFeeByAmountAsync(ByVal dblAmount As Double, ByVal strUsername As String, ByVal strPassword As String, ByVal userState As Object)
            If (Me.CalcConvenienceFeeByAmountOperationCompleted Is Nothing) Then
                Me.CalcConvenienceFeeByAmountOperationCompleted = AddressOf Me.OnCalcConvenienceFeeByAmountOperationCompleted
            End If
            Me.InvokeAsync("CalcConvenienceFeeByAmount", New Object() {dblAmount, strUsername, strPassword}, Me.CalcConvenienceFeeByAmountOperationCompleted, userState)
        End Sub
        
        Private Sub OnCalcConvenienceFeeByAmountOperationCompleted(ByVal arg As Object)
            ' Skips building event arguments when no handler is attached.
            If (Not (Me.CalcConvenienceFeeByAmountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CalcConvenienceFeeByAmountCompleted(Me, New CalcConvenienceFeeByAmountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Submits one payment built from a description, purchaser name, receipt number, court
        ''' amount, card or bank details and credentials. Returns the AuthorizationReturn from the
        ''' reply, which carries a success flag, a message and an invoice value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MakePayment", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MakePayment(ByVal strDescription As String, ByVal strPurchaserName As String, ByVal strReceiptNumber As String, ByVal dblCourtAmount As Double, ByVal objPayment As PaymentInfo, ByVal strUsername As String, ByVal strPassword As String) As AuthorizationReturn
            ' Seven values in parameter order. objPayment is written as a nested PaymentInfo
            ' element and serialized through that class's properties.
            Dim results() As Object = Me.Invoke("MakePayment", New Object() {strDescription, strPurchaserName, strReceiptNumber, dblCourtAmount, objPayment, strUsername, strPassword})
            Return CType(results(0),AuthorizationReturn)
        End Function
        
        Public Overloads Sub MakePaymentAsync(ByVal strDescription As String, ByVal strPurchaserName As String, ByVal strReceiptNumber As String, ByVal dblCourtAmount As Double, ByVal objPayment As PaymentInfo, ByVal strUsername As String, ByVal strPassword As String)
            Me.MakePaymentAsync(strDescription, strPurchaserName, strReceiptNumber, dblCourtAmount, objPayment, strUsername, strPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns before the service answers. Handlers learn the outcome from e.Error, e.Cancelled
        ''' and then e.Result on MakePaymentCompleted.
        ''' </summary>
        Public Overloads Sub MakePaymentAsync(ByVal strDescription As String, ByVal strPurchaserName As String, ByVal strReceiptNumber As String, ByVal dblCourtAmount As Double, ByVal objPayment As PaymentInfo, ByVal strUsername As String, ByVal strPassword As String, ByVal userState As Object)
            If (Me.MakePaymentOperationCompleted Is Nothing) Then
                Me.MakePaymentOperationCompleted = AddressOf Me.OnMakePaymentOperationCompleted
            End If
            Me.InvokeAsync("MakePayment", New Object() {strDescription, strPurchaserName, strReceiptNumber, dblCourtAmount, objPayment, strUsername, strPassword}, Me.MakePaymentOperationCompleted, userState)
        End Sub
        
        Private Sub OnMakePaymentOperationCompleted(ByVal arg As Object)
            ' Same guard as the other callbacks: with no subscriber, no event arguments are built
            ' and nothing is raised.
            If (Not (Me.MakePaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MakePaymentCompleted(Me, New MakePaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Pays a list of citations with a single PaymentInfo and returns the authorization result.
        ''' Unlike PayCitationsSecure, it sends no username or password.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PayCitations", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PayCitations(ByVal CitationList() As Citation, ByVal Payment As PaymentInfo) As AuthorizationReturn
            ' Two values, citation list then payment, matching the wrapped request element order.
            Dim results() As Object = Me.Invoke("PayCitations", New Object() {CitationList, Payment})
            Return CType(results(0),AuthorizationReturn)
        End Function
        
        Public Overloads Sub PayCitationsAsync(ByVal CitationList() As Citation, ByVal Payment As PaymentInfo)
            Me.PayCitationsAsync(CitationList, Payment, Nothing)
        End Sub
        
        ''' <summary>
        ''' The outcome reaches PayCitationsCompleted, whose Result is an AuthorizationReturn.
        ''' </summary>
        Public Overloads Sub PayCitationsAsync(ByVal CitationList() As Citation, ByVal Payment As PaymentInfo, ByVal userState As Object)
            If (Me.PayCitationsOperationCompleted Is Nothing) Then
                Me.PayCitationsOperationCompleted = AddressOf Me.OnPayCitationsOperationCompleted
            End If
            Me.InvokeAsync("PayCitations", New Object() {CitationList, Payment}, Me.PayCitationsOperationCompleted, userState)
        End Sub
        
        Private Sub OnPayCitationsOperationCompleted(ByVal arg As Object)
            If (Not (Me.PayCitationsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PayCitationsCompleted(Me, New PayCitationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the same request as PayCitations with two string parameters appended after
        ''' Payment, so the service receives four wrapped elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PayCitationsSecure", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PayCitationsSecure(ByVal CitationList() As Citation, ByVal Payment As PaymentInfo, ByVal strUsername As String, ByVal strPassword As String) As AuthorizationReturn
            ' The credentials must stay in the third and fourth positions to line up with the
            ' method signature.
            Dim results() As Object = Me.Invoke("PayCitationsSecure", New Object() {CitationList, Payment, strUsername, strPassword})
            Return CType(results(0),AuthorizationReturn)
        End Function
        
        Public Overloads Sub PayCitationsSecureAsync(ByVal CitationList() As Citation, ByVal Payment As PaymentInfo, ByVal strUsername As String, ByVal strPassword As String)
            Me.PayCitationsSecureAsync(CitationList, Payment, strUsername, strPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same Async pattern, with the outcome reported through PayCitationsSecureCompleted.
        ''' </summary>
        Public Overloads Sub PayCitationsSecureAsync(ByVal CitationList() As Citation, ByVal Payment As PaymentInfo, ByVal strUsername As String, ByVal strPassword As String, ByVal userState As Object)
            If (Me.PayCitationsSecureOperationCompleted Is Nothing) Then
                Me.PayCitationsSecureOperationCompleted = AddressOf Me.OnPayCitationsSecureOperationCompleted
            End If
            Me.InvokeAsync("PayCitationsSecure", New Object() {CitationList, Payment, strUsername, strPassword}, Me.PayCitationsSecureOperationCompleted, userState)
        End Sub
        
        Private Sub OnPayCitationsSecureOperationCompleted(ByVal arg As Object)
            If (Not (Me.PayCitationsSecureCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PayCitationsSecureCompleted(Me, New PayCitationsSecureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Asks the base class to cancel the pending Async call that was started with this same
        ''' userState object. Reading Result from the event arguments of a cancelled call throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal serviceUrl As String) As Boolean
            ' Nothing or String.Empty counts as not local, so no Uri is built for them.
            If ((serviceUrl Is Nothing)  _
                        OrElse (serviceUrl Is String.Empty)) Then
                Return false
            End If
            ' Throws UriFormatException for a relative or malformed URL. An invalid endpoint in
            ' settings therefore fails already in the constructor.
            Dim wsUri As System.Uri = New System.Uri(serviceUrl)
            ' Uri.Port supplies the scheme's default when the URL names no port. A localhost URL
            ' without a port yields 80 for http or 443 for https, so it is not treated as local.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' One citation as sent to the fee and payment operations. XmlSerializer writes each public
    ''' read/write property as a child element named after the property, in the namespace given by
    ''' XmlType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.79.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Citation
        
        Private fundField As String
        
        Private clerkIDField As String
        
        Private addressField As String
        
        Private cityField As String
        
        Private stateField As String
        
        Private zipField As String
        
        ''' <summary>
        ''' Double, Boolean, Date and Integer fields are value types, so they are always serialized,
        ''' as 0, False or Date.MinValue when never set. String fields left as Nothing are omitted
        ''' from the request.
        ''' </summary>
        Private fineAmountField As Double
        
        Private mustAppearField As Boolean
        
        Private chargeField As String
        
        Private codeField As String
        
        ''' <summary>
        ''' An unassigned date goes out as Date.MinValue instead of being left out, so the service
        ''' receives that value whenever no date was set.
        ''' </summary>
        Private courtDateField As Date
        
        Private violationDateField As Date
        
        Private dateOfBirthField As Date
        
        Private middleNameField As String
        
        Private firstNameField As String
        
        Private lastNameField As String
        
        Private caseNumberField As String
        
        Private jurisFolderField As String
        
        Private citationNumberField As String
        
        Private allowSchoolField As Integer
        
        ''' <summary>
        ''' Each property below only reads or writes its backing field, with no validation, trimming
        ''' or conversion.
        ''' </summary>
        Public Property Fund() As String
            Get
                Return Me.fundField
            End Get
            Set
                Me.fundField = value
            End Set
        End Property
        
        Public Property ClerkID() As String
            Get
                Return Me.clerkIDField
            End Get
            Set
                Me.clerkIDField = value
            End Set
        End Property
        
        Public Property Address() As String
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
        
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        Public Property State() As String
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        Public Property Zip() As String
            Get
                Return Me.zipField
            End Get
            Set
                Me.zipField = value
            End Set
        End Property
        
        Public Property FineAmount() As Double
            Get
                Return Me.fineAmountField
            End Get
            Set
                Me.fineAmountField = value
            End Set
        End Property
        
        Public Property MustAppear() As Boolean
            Get
                Return Me.mustAppearField
            End Get
            Set
                Me.mustAppearField = value
            End Set
        End Property
        
        Public Property Charge() As String
            Get
                Return Me.chargeField
            End Get
            Set
                Me.chargeField = value
            End Set
        End Property
        
        Public Property Code() As String
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
            End Set
        End Property
        
        Public Property CourtDate() As Date
            Get
                Return Me.courtDateField
            End Get
            Set
                Me.courtDateField = value
            End Set
        End Property
        
        Public Property ViolationDate() As Date
            Get
                Return Me.violationDateField
            End Get
            Set
                Me.violationDateField = value
            End Set
        End Property
        
        Public Property DateOfBirth() As Date
            Get
                Return Me.dateOfBirthField
            End Get
            Set
                Me.dateOfBirthField = value
            End Set
        End Property
        
        Public Property MiddleName() As String
            Get
                Return Me.middleNameField
            End Get
            Set
                Me.middleNameField = value
            End Set
        End Property
        
        Public Property FirstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                Me.firstNameField = value
            End Set
        End Property
        
        Public Property LastName() As String
            Get
                Return Me.lastNameField
            End Get
            Set
                Me.lastNameField = value
            End Set
        End Property
        
        Public Property CaseNumber() As String
            Get
                Return Me.caseNumberField
            End Get
            Set
                Me.caseNumberField = value
            End Set
        End Property
        
        Public Property JurisFolder() As String
            Get
                Return Me.jurisFolderField
            End Get
            Set
                Me.jurisFolderField = value
            End Set
        End Property
        
        Public Property CitationNumber() As String
            Get
                Return Me.citationNumberField
            End Get
            Set
                Me.citationNumberField = value
            End Set
        End Property
        
        Public Property AllowSchool() As Integer
            Get
                Return Me.allowSchoolField
            End Get
            Set
                Me.allowSchoolField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply shape shared by MakePayment, PayCitations and PayCitationsSecure, filled in by
    ''' XmlSerializer from the response. Its setters exist because the serializer needs writable
    ''' properties to populate the object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.79.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class AuthorizationReturn
        
        Private authorizationMessageField As String
        
        ''' <summary>
        ''' Stays False when the reply lacks this element, since a Boolean field starts as False.
        ''' </summary>
        Private authorizationSuccessField As Boolean
        
        Private authorizationInvoiceField As String
        
        ''' <summary>
        ''' Each property is a plain pass-through to its field; the values are whatever the service
        ''' placed in the reply.
        ''' </summary>
        Public Property AuthorizationMessage() As String
            Get
                Return Me.authorizationMessageField
            End Get
            Set
                Me.authorizationMessageField = value
            End Set
        End Property
        
        Public Property AuthorizationSuccess() As Boolean
            Get
                Return Me.authorizationSuccessField
            End Get
            Set
                Me.authorizationSuccessField = value
            End Set
        End Property
        
        Public Property AuthorizationInvoice() As String
            Get
                Return Me.authorizationInvoiceField
            End Get
            Set
                Me.authorizationInvoiceField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Payer, card and bank-transfer details sent as one nested element by MakePayment,
    ''' PayCitations and PayCitationsSecure. Every member is a String, so any property left as
    ''' Nothing is left out of the request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.79.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class PaymentInfo
        
        Private paidNameField As String
        
        Private addressStreetField As String
        
        Private addressCityField As String
        
        Private addressStateField As String
        
        Private addressZipField As String
        
        Private cardTypeField As String
        
        Private paymentTypeField As String
        
        Private emailField As String
        
        Private cardNumField As String
        
        Private aCH_CheckNumField As String
        
        Private aCH_RoutingNumField As String
        
        Private aCH_AccountNumField As String
        
        Private aCH_CheckNameField As String
        
        Private aCH_CheckTypeField As String
        
        Private aCH_IDTypeField As String
        
        Private aCH_IDNumberField As String
        
        Private aCH_IDStateField As String
        
        Private cVVCodeField As String
        
        ''' <summary>
        ''' Expiry month and year travel as text, so the serializer sends them exactly as assigned,
        ''' leading zeros included.
        ''' </summary>
        Private expMonthField As String
        
        Private expYearField As String
        
        ''' <summary>
        ''' Each property below only stores or returns its field; no format checks are applied on
        ''' this side.
        ''' </summary>
        Public Property PaidName() As String
            Get
                Return Me.paidNameField
            End Get
            Set
                Me.paidNameField = value
            End Set
        End Property
        
        Public Property AddressStreet() As String
            Get
                Return Me.addressStreetField
            End Get
            Set
                Me.addressStreetField = value
            End Set
        End Property
        
        Public Property AddressCity() As String
            Get
                Return Me.addressCityField
            End Get
            Set
                Me.addressCityField = value
            End Set
        End Property
        
        Public Property AddressState() As String
            Get
                Return Me.addressStateField
            End Get
            Set
                Me.addressStateField = value
            End Set
        End Property
        
        Public Property AddressZip() As String
            Get
                Return Me.addressZipField
            End Get
            Set
                Me.addressZipField = value
            End Set
        End Property
        
        Public Property CardType() As String
            Get
                Return Me.cardTypeField
            End Get
            Set
                Me.cardTypeField = value
            End Set
        End Property
        
        Public Property PaymentType() As String
            Get
                Return Me.paymentTypeField
            End Get
            Set
                Me.paymentTypeField = value
            End Set
        End Property
        
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        Public Property CardNum() As String
            Get
                Return Me.cardNumField
            End Get
            Set
                Me.cardNumField = value
            End Set
        End Property
        
        Public Property ACH_CheckNum() As String
            Get
                Return Me.aCH_CheckNumField
            End Get
            Set
                Me.aCH_CheckNumField = value
            End Set
        End Property
        
        Public Property ACH_RoutingNum() As String
            Get
                Return Me.aCH_RoutingNumField
            End Get
            Set
                Me.aCH_RoutingNumField = value
            End Set
        End Property
        
        Public Property ACH_AccountNum() As String
            Get
                Return Me.aCH_AccountNumField
            End Get
            Set
                Me.aCH_AccountNumField = value
            End Set
        End Property
        
        Public Property ACH_CheckName() As String
            Get
                Return Me.aCH_CheckNameField
            End Get
            Set
                Me.aCH_CheckNameField = value
            End Set
        End Property
        
        Public Property ACH_CheckType() As String
            Get
                Return Me.aCH_CheckTypeField
            End Get
            Set
                Me.aCH_CheckTypeField = value
            End Set
        End Property
        
        Public Property ACH_IDType() As String
            Get
                Return Me.aCH_IDTypeField
            End Get
            Set
                Me.aCH_IDTypeField = value
            End Set
        End Property
        
        Public Property ACH_IDNumber() As String
            Get
                Return Me.aCH_IDNumberField
            End Get
            Set
                Me.aCH_IDNumberField = value
            End Set
        End Property
        
        Public Property ACH_IDState() As String
            Get
                Return Me.aCH_IDStateField
            End Get
            Set
                Me.aCH_IDStateField = value
            End Set
        End Property
        
        Public Property CVVCode() As String
            Get
                Return Me.cVVCodeField
            End Get
            Set
                Me.cVVCodeField = value
            End Set
        End Property
        
        Public Property ExpMonth() As String
            Get
                Return Me.expMonthField
            End Get
            Set
                Me.expMonthField = value
            End Set
        End Property
        
        Public Property ExpYear() As String
            Get
                Return Me.expYearField
            End Get
            Set
                Me.expYearField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion arguments for CalcConvenienceFee. The base class keeps Error, Cancelled and
    ''' UserState, and this class adds only the raw result array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.79.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CalcConvenienceFeeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so code outside this assembly receives instances only through the event and
        ''' cannot build them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result first calls RaiseExceptionIfNecessary. That call throws a
        ''' TargetInvocationException wrapping Error when the call failed, or an
        ''' InvalidOperationException when it was cancelled. Handlers should therefore check Error
        ''' and Cancelled before reading Result.
        ''' </summary>
        Public ReadOnly Property Result() As Double
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 0 is the service's return value, the same value the blocking method
                ' returns.
                Return CType(Me.results(0),Double)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as the CalcConvenienceFee arguments, carrying the fee for a single amount.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.79.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CalcConvenienceFeeByAmountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws the stored error or a cancellation exception before casting, as in the other
        ''' event-args classes.
        ''' </summary>
        Public ReadOnly Property Result() As Double
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Double)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for MakePayment, whose Result is the AuthorizationReturn from the
    ''' reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.79.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MakePaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Guards with RaiseExceptionIfNecessary, then casts the first result to
        ''' AuthorizationReturn.
        ''' </summary>
        Public ReadOnly Property Result() As AuthorizationReturn
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),AuthorizationReturn)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for PayCitations, with the same Result rules as MakePayment.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.79.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PayCitationsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As AuthorizationReturn
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),AuthorizationReturn)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for PayCitationsSecure. Result behaves exactly as in
    ''' PayCitationsCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.79.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PayCitationsSecureCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As AuthorizationReturn
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),AuthorizationReturn)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signatures for the five Completed events. The sender is the PartnerWebSvcs instance
    ''' that raised the event, because each callback passes Me.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.79.0")>  _
    Public Delegate Sub CalcConvenienceFeeCompletedEventHandler(ByVal sender As Object, ByVal e As CalcConvenienceFeeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.79.0")>  _
    Public Delegate Sub CalcConvenienceFeeByAmountCompletedEventHandler(ByVal sender As Object, ByVal e As CalcConvenienceFeeByAmountCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.79.0")>  _
    Public Delegate Sub MakePaymentCompletedEventHandler(ByVal sender As Object, ByVal e As MakePaymentCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.79.0")>  _
    Public Delegate Sub PayCitationsCompletedEventHandler(ByVal sender As Object, ByVal e As PayCitationsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.79.0")>  _
    Public Delegate Sub PayCitationsSecureCompletedEventHandler(ByVal sender As Object, ByVal e As PayCitationsSecureCompletedEventArgs)
End Namespace
