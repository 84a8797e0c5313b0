' Defines XML-serializable data classes that carry wallet lookup results, wallet post results with
' extra name/value pairs, refund records and a small customer profile. Each class pairs private
' backing fields with public properties whose XmlElement or XmlArray Order values fix the element
' sequence that XmlSerializer reads and writes. XmlTypeAttribute binds every type to one shared
' XML namespace. Every property setter stores its value and then calls the class's own
' RaisePropertyChanged, so listeners attached through INotifyPropertyChanged see each assignment.
' WalletResult nests an array of WalletRecord, SpeedpayWalletPostResult nests an array of
' CustomResultInformation, and PaymentRefundRecord composes several nested objects and arrays into
' one record.
Option Strict On
Option Explicit On


Namespace SpeedpayNext
    
    ''' <summary>
    ''' The attribute block marks the class serializable, makes the debugger step over its members,
    ''' opens it in code view rather than a designer, and binds its XML type to the shared
    ''' namespace; WalletResult wraps a numeric response code, an error message and the wallet
    ''' records returned with them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Public Class WalletResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' As an Integer this is always written to XML, and it reads back as 0 when the element is
        ''' absent, so a 0 cannot be told apart from a missing code.
        ''' </summary>
        Private responseCodeField As Integer
        
        Private errorTextField As String
        
        ''' <summary>
        ''' Holds the exact array reference handed to the setter; because arrays are reference
        ''' types, replacing an element in place changes this object without raising
        ''' PropertyChanged.
        ''' </summary>
        Private walletRecordField() As WalletRecord
        
        ''' <summary>
        ''' Once one member of a class carries Order, XmlSerializer requires Order on every other
        ''' element and array member, so a new property added here needs its own Order value or
        ''' creating a serializer for the class fails at runtime.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property responseCode() As Integer
            Get
                Return Me.responseCodeField
            End Get
            Set
                Me.responseCodeField = value
                ' The event is raised only after the field is stored, so a handler that reads
                ' responseCode inside its callback already sees the new value.
                Me.RaisePropertyChanged("responseCode")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property errorText() As String
            Get
                Return Me.errorTextField
            End Get
            Set
                Me.errorTextField = value
                Me.RaisePropertyChanged("errorText")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlArray writes a walletRecord wrapper element with one WalletRecord child per entry; a
        ''' Nothing array leaves the wrapper out entirely while an empty array writes an empty
        ''' wrapper, so code reading this result should test for Nothing before looping.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=2)>  _
        Public Property walletRecord() As WalletRecord()
            Get
                Return Me.walletRecordField
            End Get
            Set
                Me.walletRecordField = value
                Me.RaisePropertyChanged("walletRecord")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared this way in VB, the event gets a hidden backing delegate named
        ''' PropertyChangedEvent, which RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every setter calls this after assigning its field and passes its own property name as a
        ''' literal string; the string has to match the property exactly, including case, or bound
        ''' listeners will not recognize the change. It fires on every assignment, even when the new
        ''' value equals the old one.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local before the Nothing test means a handler detached on
            ' another thread between the test and the call cannot leave a null reference to
            ' invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and the method returns without doing
            ' anything.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' WalletRecord describes one stored wallet entry: debit and credit account details, payment
    ''' and transaction kinds, audit stamps, authorization and velocity flags, card and token
    ''' details and payment dates, serialized in Order 0 through 25.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Public Class WalletRecord
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private walletIdField As String
        
        Private debitAccountField As String
        
        Private debitRoutingField As String
        
        ''' <summary>
        ''' Enum-typed fields are value types, so they are always serialized, and an absent element
        ''' deserializes to the enum's zero value.
        ''' </summary>
        Private paymentTypeField As SpeedpayPaymentType
        
        Private debitZipField As String
        
        Private transTypeField As SpeedpayTranstype
        
        Private accountNickNameField As String
        
        ''' <summary>
        ''' Nullable(Of Date) lets a record hold no date at all instead of Date.MinValue.
        ''' </summary>
        Private expirationDateField As System.Nullable(Of Date)
        
        Private creditAccountField As String
        
        Private createdDateField As System.Nullable(Of Date)
        
        Private createdByField As String
        
        Private cvvField As String
        
        Private modifiedDateField As System.Nullable(Of Date)
        
        Private modifiedByField As String
        
        ''' <summary>
        ''' The authorization and velocity flags are tri-state: Nothing means no value was supplied,
        ''' distinct from True or False, so callers should test HasValue before reading Value.
        ''' </summary>
        Private isCreditAccountUnauthorizedField As System.Nullable(Of Boolean)
        
        Private isDebitAccountUnauthorizedField As System.Nullable(Of Boolean)
        
        Private isDebitVelocityFailureField As System.Nullable(Of Boolean)
        
        Private debitVelocityFailureMsgField As String
        
        Private isCreditPerDebitVelocityFailureField As System.Nullable(Of Boolean)
        
        Private creditPerDebitVelocityFailureMsgField As String
        
        Private cardTypeField As String
        
        Private speedFrameTokenField As String
        
        Private paymentActuatedDateField As System.Nullable(Of Date)
        
        Private scheduledPaymentDateField As System.Nullable(Of Date)
        
        Private paymentEnteredDateField As System.Nullable(Of Date)
        
        Private speedFrameWalletIDField As String
        
        ''' <summary>
        ''' Element names are taken from property names, so renaming a property here changes the XML
        ''' element it writes and accepts.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property walletId() As String
            Get
                Return Me.walletIdField
            End Get
            Set
                Me.walletIdField = value
                Me.RaisePropertyChanged("walletId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property debitAccount() As String
            Get
                Return Me.debitAccountField
            End Get
            Set
                Me.debitAccountField = value
                Me.RaisePropertyChanged("debitAccount")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property debitRouting() As String
            Get
                Return Me.debitRoutingField
            End Get
            Set
                Me.debitRoutingField = value
                Me.RaisePropertyChanged("debitRouting")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property paymentType() As SpeedpayPaymentType
            Get
                Return Me.paymentTypeField
            End Get
            Set
                Me.paymentTypeField = value
                Me.RaisePropertyChanged("paymentType")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property debitZip() As String
            Get
                Return Me.debitZipField
            End Get
            Set
                Me.debitZipField = value
                Me.RaisePropertyChanged("debitZip")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property transType() As SpeedpayTranstype
            Get
                Return Me.transTypeField
            End Get
            Set
                Me.transTypeField = value
                Me.RaisePropertyChanged("transType")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property accountNickName() As String
            Get
                Return Me.accountNickNameField
            End Get
            Set
                Me.accountNickNameField = value
                Me.RaisePropertyChanged("accountNickName")
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable:=true makes a Nothing expiration date appear as an element marked
        ''' xsi:nil="true"; a string property without this flag, such as creditAccount below, is
        ''' left out of the XML when it is Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=7)>  _
        Public Property expirationDate() As System.Nullable(Of Date)
            Get
                Return Me.expirationDateField
            End Get
            Set
                Me.expirationDateField = value
                Me.RaisePropertyChanged("expirationDate")
            End Set
        End Property
        
        ''' <summary>
        ''' As with every string property here, Nothing omits the element while an empty string
        ''' writes an empty element, so the two reach the XML differently.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property creditAccount() As String
            Get
                Return Me.creditAccountField
            End Get
            Set
                Me.creditAccountField = value
                Me.RaisePropertyChanged("creditAccount")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=9)>  _
        Public Property createdDate() As System.Nullable(Of Date)
            Get
                Return Me.createdDateField
            End Get
            Set
                Me.createdDateField = value
                Me.RaisePropertyChanged("createdDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property createdBy() As String
            Get
                Return Me.createdByField
            End Get
            Set
                Me.createdByField = value
                Me.RaisePropertyChanged("createdBy")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property cvv() As String
            Get
                Return Me.cvvField
            End Get
            Set
                Me.cvvField = value
                Me.RaisePropertyChanged("cvv")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=12)>  _
        Public Property modifiedDate() As System.Nullable(Of Date)
            Get
                Return Me.modifiedDateField
            End Get
            Set
                Me.modifiedDateField = value
                Me.RaisePropertyChanged("modifiedDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property modifiedBy() As String
            Get
                Return Me.modifiedByField
            End Get
            Set
                Me.modifiedByField = value
                Me.RaisePropertyChanged("modifiedBy")
            End Set
        End Property
        
        ''' <summary>
        ''' Property names from here on start with a capital letter while the earlier ones do not;
        ''' because XML names are case-sensitive and each spelling fixes the element name, changing
        ''' only the case alters the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=14)>  _
        Public Property IsCreditAccountUnauthorized() As System.Nullable(Of Boolean)
            Get
                Return Me.isCreditAccountUnauthorizedField
            End Get
            Set
                Me.isCreditAccountUnauthorizedField = value
                Me.RaisePropertyChanged("IsCreditAccountUnauthorized")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=15)>  _
        Public Property IsDebitAccountUnauthorized() As System.Nullable(Of Boolean)
            Get
                Return Me.isDebitAccountUnauthorizedField
            End Get
            Set
                Me.isDebitAccountUnauthorizedField = value
                Me.RaisePropertyChanged("IsDebitAccountUnauthorized")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=16)>  _
        Public Property IsDebitVelocityFailure() As System.Nullable(Of Boolean)
            Get
                Return Me.isDebitVelocityFailureField
            End Get
            Set
                Me.isDebitVelocityFailureField = value
                Me.RaisePropertyChanged("IsDebitVelocityFailure")
            End Set
        End Property
        
        ''' <summary>
        ''' Follows IsDebitVelocityFailure in the sequence, but as a plain string without IsNullable
        ''' it is dropped from the XML when Nothing instead of being written as nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property DebitVelocityFailureMsg() As String
            Get
                Return Me.debitVelocityFailureMsgField
            End Get
            Set
                Me.debitVelocityFailureMsgField = value
                Me.RaisePropertyChanged("DebitVelocityFailureMsg")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=18)>  _
        Public Property IsCreditPerDebitVelocityFailure() As System.Nullable(Of Boolean)
            Get
                Return Me.isCreditPerDebitVelocityFailureField
            End Get
            Set
                Me.isCreditPerDebitVelocityFailureField = value
                Me.RaisePropertyChanged("IsCreditPerDebitVelocityFailure")
            End Set
        End Property
        
        ''' <summary>
        ''' Same arrangement as the debit pair: a nullable flag at Order 18 followed by a plain
        ''' string message at Order 19.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property CreditPerDebitVelocityFailureMsg() As String
            Get
                Return Me.creditPerDebitVelocityFailureMsgField
            End Get
            Set
                Me.creditPerDebitVelocityFailureMsgField = value
                Me.RaisePropertyChanged("CreditPerDebitVelocityFailureMsg")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
        Public Property CardType() As String
            Get
                Return Me.cardTypeField
            End Get
            Set
                Me.cardTypeField = value
                Me.RaisePropertyChanged("CardType")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=21)>  _
        Public Property SpeedFrameToken() As String
            Get
                Return Me.speedFrameTokenField
            End Get
            Set
                Me.speedFrameTokenField = value
                Me.RaisePropertyChanged("SpeedFrameToken")
            End Set
        End Property
        
        ''' <summary>
        ''' The three payment dates close the nullable-date group at Orders 22 to 24, and each
        ''' follows the same nil rule as expirationDate.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=22)>  _
        Public Property PaymentActuatedDate() As System.Nullable(Of Date)
            Get
                Return Me.paymentActuatedDateField
            End Get
            Set
                Me.paymentActuatedDateField = value
                Me.RaisePropertyChanged("PaymentActuatedDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=23)>  _
        Public Property ScheduledPaymentDate() As System.Nullable(Of Date)
            Get
                Return Me.scheduledPaymentDateField
            End Get
            Set
                Me.scheduledPaymentDateField = value
                Me.RaisePropertyChanged("ScheduledPaymentDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=24)>  _
        Public Property PaymentEnteredDate() As System.Nullable(Of Date)
            Get
                Return Me.paymentEnteredDateField
            End Get
            Set
                Me.paymentEnteredDateField = value
                Me.RaisePropertyChanged("PaymentEnteredDate")
            End Set
        End Property
        
        ''' <summary>
        ''' Last element in the sequence; a member appended after it needs an Order of 26 or higher
        ''' so the existing elements keep their positions.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=25)>  _
        Public Property SpeedFrameWalletID() As String
            Get
                Return Me.speedFrameWalletIDField
            End Get
            Set
                Me.speedFrameWalletIDField = value
                Me.RaisePropertyChanged("SpeedFrameWalletID")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same notification pattern as WalletResult, reading the hidden PropertyChangedEvent
        ''' delegate into a local before invoking it.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' SpeedpayWalletPostResult reports the outcome of posting a wallet entry: the wallet id, the
    ''' lastFourDigitDebitAccount string, the nickname, account and payment kinds, the response code
    ''' and error text, plus any extra name/value pairs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Public Class SpeedpayWalletPostResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private walletIdField As String
        
        Private lastFourDigitDebitAccountField As String
        
        Private walletAccountNickNameField As String
        
        ''' <summary>
        ''' accountType reuses the SpeedpayTranstype enum that WalletRecord exposes as transType, so
        ''' both classes share one set of values under different element names.
        ''' </summary>
        Private accountTypeField As SpeedpayTranstype
        
        Private paymentTypeField As SpeedpayPaymentType
        
        ''' <summary>
        ''' Here responseCode comes after the identity and type fields at Order 5, while
        ''' WalletResult places it first; each class's element order stands on its own.
        ''' </summary>
        Private responseCodeField As Integer
        
        Private errorTextField As String
        
        Private customResultInformationField() As CustomResultInformation
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property walletId() As String
            Get
                Return Me.walletIdField
            End Get
            Set
                Me.walletIdField = value
                Me.RaisePropertyChanged("walletId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property lastFourDigitDebitAccount() As String
            Get
                Return Me.lastFourDigitDebitAccountField
            End Get
            Set
                Me.lastFourDigitDebitAccountField = value
                Me.RaisePropertyChanged("lastFourDigitDebitAccount")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property walletAccountNickName() As String
            Get
                Return Me.walletAccountNickNameField
            End Get
            Set
                Me.walletAccountNickNameField = value
                Me.RaisePropertyChanged("walletAccountNickName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property accountType() As SpeedpayTranstype
            Get
                Return Me.accountTypeField
            End Get
            Set
                Me.accountTypeField = value
                Me.RaisePropertyChanged("accountType")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property paymentType() As SpeedpayPaymentType
            Get
                Return Me.paymentTypeField
            End Get
            Set
                Me.paymentTypeField = value
                Me.RaisePropertyChanged("paymentType")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property responseCode() As Integer
            Get
                Return Me.responseCodeField
            End Get
            Set
                Me.responseCodeField = value
                Me.RaisePropertyChanged("responseCode")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property errorText() As String
            Get
                Return Me.errorTextField
            End Get
            Set
                Me.errorTextField = value
                Me.RaisePropertyChanged("errorText")
            End Set
        End Property
        
        ''' <summary>
        ''' Written as a customResultInformation wrapper holding CustomResultInformation children;
        ''' Nothing omits the wrapper, so readers should check for Nothing rather than assume an
        ''' empty array.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=7)>  _
        Public Property customResultInformation() As CustomResultInformation()
            Get
                Return Me.customResultInformationField
            End Get
            Set
                Me.customResultInformationField = value
                Me.RaisePropertyChanged("customResultInformation")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Identical to the other classes' helper: a local copy of the delegate, then a call only
        ''' when at least one handler is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' CustomResultInformation is a single name/value pair of strings; nothing here merges or
    ''' rejects repeated names in the array, so a lookup by name must decide which entry wins.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Public Class CustomResultInformation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Both fields are strings without IsNullable, so a Nothing name or value drops that
        ''' element from the pair's XML.
        ''' </summary>
        Private customFieldNameField As String
        
        Private customFieldValueField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property customFieldName() As String
            Get
                Return Me.customFieldNameField
            End Get
            Set
                Me.customFieldNameField = value
                Me.RaisePropertyChanged("customFieldName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property customFieldValue() As String
            Get
                Return Me.customFieldValueField
            End Get
            Set
                Me.customFieldValueField = value
                Me.RaisePropertyChanged("customFieldValue")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' PaymentRefundRecord bundles nested objects and arrays into one refund record; each nested
    ''' object becomes a child element named after its property, and a Nothing object is left out of
    ''' the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Public Class PaymentRefundRecord
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private customerInformationField As CustomerInformation
        
        Private debitInformationField As DebitInformation
        
        Private paymentInformationField As PaymentInformation
        
        Private paymentProcessingDirectionsField As PaymentProcessingDirections
        
        ''' <summary>
        ''' Both arrays in this class are wrapped lists whose children are named after the item
        ''' type; replacing an entry in place raises no PropertyChanged on this record.
        ''' </summary>
        Private splitsField() As Split
        
        Private customPaymentInformationField() As CustomPaymentInformation
        
        Private originalPaymentIdField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property customerInformation() As CustomerInformation
            Get
                Return Me.customerInformationField
            End Get
            Set
                Me.customerInformationField = value
                Me.RaisePropertyChanged("customerInformation")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property debitInformation() As DebitInformation
            Get
                Return Me.debitInformationField
            End Get
            Set
                Me.debitInformationField = value
                Me.RaisePropertyChanged("debitInformation")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property paymentInformation() As PaymentInformation
            Get
                Return Me.paymentInformationField
            End Get
            Set
                Me.paymentInformationField = value
                Me.RaisePropertyChanged("paymentInformation")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property paymentProcessingDirections() As PaymentProcessingDirections
            Get
                Return Me.paymentProcessingDirectionsField
            End Get
            Set
                Me.paymentProcessingDirectionsField = value
                Me.RaisePropertyChanged("paymentProcessingDirections")
            End Set
        End Property
        
        ''' <summary>
        ''' A Nothing splits array writes no wrapper at all, while an empty array writes an empty
        ''' splits element, so senders choose between the two by what they assign.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>  _
        Public Property splits() As Split()
            Get
                Return Me.splitsField
            End Get
            Set
                Me.splitsField = value
                Me.RaisePropertyChanged("splits")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayAttribute(Order:=5)>  _
        Public Property customPaymentInformation() As CustomPaymentInformation()
            Get
                Return Me.customPaymentInformationField
            End Get
            Set
                Me.customPaymentInformationField = value
                Me.RaisePropertyChanged("customPaymentInformation")
            End Set
        End Property
        
        ''' <summary>
        ''' originalPaymentId comes last, after both arrays; as a plain string it is omitted when
        ''' Nothing, whereas an empty string is written as an empty element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property originalPaymentId() As String
            Get
                Return Me.originalPaymentIdField
            End Get
            Set
                Me.originalPaymentIdField = value
                Me.RaisePropertyChanged("originalPaymentId")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same guarded invoke as in the other classes; because nested objects raise only their own
        ''' events, changing a property inside customerInformation does not notify listeners on this
        ''' record.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' CustomerProfileSDK pairs an integer profile id with an email address, serialized in that
    ''' order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Public Class CustomerProfileSDK
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Being an Integer, ProfileId is always serialized, so an unset profile goes out as 0 and
        ''' a missing element reads back as 0.
        ''' </summary>
        Private profileIdField As Integer
        
        Private emailField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ProfileId() As Integer
            Get
                Return Me.profileIdField
            End Get
            Set
                Me.profileIdField = value
                Me.RaisePropertyChanged("ProfileId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
                Me.RaisePropertyChanged("Email")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same pattern again: the local copy guards against a handler detaching between the check
        ''' and the call.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
