' Defines six data classes whose public properties System.Xml.Serialization writes as child
' elements, in the sequence set by each property's Order value, under the XML namespace given on
' each class. Each property pairs a private backing field with a getter that returns it and a
' setter that stores the value and then calls the class's RaisePropertyChanged, which raises the
' INotifyPropertyChanged event with the property's name. The classes share no state and hold no
' logic beyond storage and notification, so properties may be set in any order before
' serialization. Option Strict Off allows implicit narrowing conversions and late binding
' throughout the file.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SpeedpayNext
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Partial Public Class CustomerInformation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' CustomerInformation keeps nineteen string fields whose prefixes split them into credit
        ''' and debit name and address groups, plus phone and language. Nothing here validates,
        ''' trims or formats a value, so whatever a caller assigns is serialized exactly as given.
        ''' Every field starts as Nothing, and XmlSerializer writes no element at all for a string
        ''' left Nothing, so unset members simply vanish from the XML.
        ''' </summary>
        Private creditAccountField As String
        
        Private creditFirstnameField As String
        
        Private creditMiddleField As String
        
        Private creditLastnameField As String
        
        Private creditCityField As String
        
        Private creditStateField As String
        
        Private creditZipField As String
        
        Private debitFirstNameField As String
        
        Private debitLastNameField As String
        
        Private debitAddress1Field As String
        
        Private debitAddress2Field As String
        
        Private debitCityField As String
        
        Private debitStateField As String
        
        Private debitZipField As String
        
        Private debitNameField As String
        
        Private debitJointNameField As String
        
        Private phoneField As String
        
        Private phone2Field As String
        
        Private languageField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property creditAccount() As String
            Get
                ' The getter returns the stored reference unchanged; nothing is computed or
                ' defaulted, so an unassigned property reads back as Nothing.
                Return Me.creditAccountField
            End Get
            Set
                ' The field is written before the event fires, so a PropertyChanged handler that
                ' reads creditAccount sees the new value. The event fires even when the new value
                ' equals the old one, so handlers cannot treat a notification as proof that
                ' anything changed.
                Me.creditAccountField = value
                ' The string must match the property name exactly, because binding code finds the
                ' property by this text; a renamed property with a stale string here would
                ' silently stop updating its listeners.
                Me.RaisePropertyChanged("creditAccount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property creditFirstname() As String
            Get
                ' Order 1 puts creditFirstname right after creditAccount (Order 0) in the element
                ' sequence. XmlSerializer requires that, once any member of a class carries Order,
                ' every serialized member does; a property added without one makes the serializer
                ' throw when it is built.
                Return Me.creditFirstnameField
            End Get
            Set
                Me.creditFirstnameField = value
                Me.RaisePropertyChanged("creditFirstname")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property creditMiddle() As String
            Get
                Return Me.creditMiddleField
            End Get
            Set
                Me.creditMiddleField = value
                Me.RaisePropertyChanged("creditMiddle")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property creditLastname() As String
            Get
                ' The Order values in this class run 0 through 18 without gaps, so a full instance
                ' serializes as nineteen elements from creditAccount to language; inserting a
                ' property mid-sequence means renumbering those after it.
                Return Me.creditLastnameField
            End Get
            Set
                Me.creditLastnameField = value
                Me.RaisePropertyChanged("creditLastname")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property creditCity() As String
            Get
                Return Me.creditCityField
            End Get
            Set
                Me.creditCityField = value
                Me.RaisePropertyChanged("creditCity")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property creditState() As String
            Get
                Return Me.creditStateField
            End Get
            Set
                Me.creditStateField = value
                Me.RaisePropertyChanged("creditState")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property creditZip() As String
            Get
                Return Me.creditZipField
            End Get
            Set
                Me.creditZipField = value
                Me.RaisePropertyChanged("creditZip")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property debitFirstName() As String
            Get
                ' The debit name fields follow the credit group at Order 7, so on the wire every
                ' credit-prefixed element precedes every debit-prefixed one regardless of the
                ' order in which callers set them.
                Return Me.debitFirstNameField
            End Get
            Set
                Me.debitFirstNameField = value
                Me.RaisePropertyChanged("debitFirstName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property debitLastName() As String
            Get
                Return Me.debitLastNameField
            End Get
            Set
                Me.debitLastNameField = value
                Me.RaisePropertyChanged("debitLastName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property debitAddress1() As String
            Get
                Return Me.debitAddress1Field
            End Get
            Set
                Me.debitAddress1Field = value
                Me.RaisePropertyChanged("debitAddress1")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property debitAddress2() As String
            Get
                Return Me.debitAddress2Field
            End Get
            Set
                Me.debitAddress2Field = value
                Me.RaisePropertyChanged("debitAddress2")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property debitCity() As String
            Get
                Return Me.debitCityField
            End Get
            Set
                Me.debitCityField = value
                Me.RaisePropertyChanged("debitCity")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property debitState() As String
            Get
                Return Me.debitStateField
            End Get
            Set
                Me.debitStateField = value
                Me.RaisePropertyChanged("debitState")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property debitZip() As String
            Get
                Return Me.debitZipField
            End Get
            Set
                Me.debitZipField = value
                Me.RaisePropertyChanged("debitZip")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property debitName() As String
            Get
                Return Me.debitNameField
            End Get
            Set
                Me.debitNameField = value
                Me.RaisePropertyChanged("debitName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property debitJointName() As String
            Get
                Return Me.debitJointNameField
            End Get
            Set
                Me.debitJointNameField = value
                Me.RaisePropertyChanged("debitJointName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property phone() As String
            Get
                ' phone (Order 16) is always written before phone2 (Order 17); if phone is Nothing
                ' only the phone2 element appears, and a reader keyed on position rather than name
                ' would see it first.
                Return Me.phoneField
            End Get
            Set
                Me.phoneField = value
                Me.RaisePropertyChanged("phone")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property phone2() As String
            Get
                Return Me.phone2Field
            End Get
            Set
                Me.phone2Field = value
                Me.RaisePropertyChanged("phone2")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property language() As String
            Get
                Return Me.languageField
            End Get
            Set
                Me.languageField = value
                Me.RaisePropertyChanged("language")
            End Set
        End Property
        
        ''' <summary>
        ''' RaiseEvent in VB checks for subscribers itself, so RaisePropertyChanged needs no Nothing
        ''' test. Handlers run synchronously on the setter's thread; if one throws, the exception
        ''' reaches the caller of the setter, but the field has already been written.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so a derived class can raise notifications for properties it adds; every
        ''' setter in this class routes through here.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' A new PropertyChangedEventArgs is built per call, and Me is passed as sender so one
            ' handler can serve several instances and tell them apart.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Partial Public Class DebitInformation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' DebitInformation describes the payment instrument: two enum-typed fields, routing,
        ''' account, card-verification and check-number strings, and three Nullable values. The enum
        ''' fields are value types, so they are always serialized; an instance that never sets them
        ''' sends whatever the enum's zero value maps to.
        ''' </summary>
        Private paymentTypeField As SpeedpayPaymentType
        
        Private debitRoutingField As String
        
        Private debitAccountField As String
        
        ''' <summary>
        ''' Nothing here is written as an empty expDate element carrying xsi:nil="true" rather than
        ''' being omitted, because the property is marked IsNullable, and a nil element read back
        ''' becomes Nothing. A set value is written as an xs:dateTime, so its time-of-day part
        ''' travels too.
        ''' </summary>
        Private expDateField As System.Nullable(Of Date)
        
        Private cvvField As String
        
        Private checkNumberField As String
        
        Private feeCheckNumberField As String
        
        Private transtypeField As SpeedpayTranstype
        
        ''' <summary>
        ''' Three states reach the wire: Nothing sends a nil element, True sends "true", False sends
        ''' "false", so the receiver can distinguish unset from False.
        ''' </summary>
        Private skipCcOverAtmField As System.Nullable(Of Boolean)
        
        Private retrieveWalletField As System.Nullable(Of Boolean)
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property paymentType() As SpeedpayPaymentType
            Get
                ' paymentType is Order 0, so it is the first element even when every string after
                ' it is Nothing and omitted.
                Return Me.paymentTypeField
            End Get
            Set
                Me.paymentTypeField = value
                Me.RaisePropertyChanged("paymentType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property debitRouting() As String
            Get
                Return Me.debitRoutingField
            End Get
            Set
                Me.debitRoutingField = value
                Me.RaisePropertyChanged("debitRouting")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property debitAccount() As String
            Get
                Return Me.debitAccountField
            End Get
            Set
                Me.debitAccountField = value
                Me.RaisePropertyChanged("debitAccount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=3)>  _
        Public Property expDate() As System.Nullable(Of Date)
            Get
                ' Nullable(Of Date) lets callers tell "not supplied" (Nothing) apart from any real
                ' date; reading HasValue before Value avoids an InvalidOperationException on an
                ' empty instance.
                Return Me.expDateField
            End Get
            Set
                Me.expDateField = value
                Me.RaisePropertyChanged("expDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property cvv() As String
            Get
                Return Me.cvvField
            End Get
            Set
                Me.cvvField = value
                Me.RaisePropertyChanged("cvv")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property checkNumber() As String
            Get
                ' checkNumber and feeCheckNumber are strings, not numbers, so leading zeros such
                ' as "00123" survive serialization unchanged.
                Return Me.checkNumberField
            End Get
            Set
                Me.checkNumberField = value
                Me.RaisePropertyChanged("checkNumber")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property feeCheckNumber() As String
            Get
                Return Me.feeCheckNumberField
            End Get
            Set
                Me.feeCheckNumberField = value
                Me.RaisePropertyChanged("feeCheckNumber")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property transtype() As SpeedpayTranstype
            Get
                ' transtype sits at Order 7 between the check-number strings and the two Nullable
                ' Booleans; like paymentType it cannot be left out of the XML.
                Return Me.transtypeField
            End Get
            Set
                Me.transtypeField = value
                Me.RaisePropertyChanged("transtype")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=8)>  _
        Public Property skipCcOverAtm() As System.Nullable(Of Boolean)
            Get
                ' Reading this property returns the Nullable itself; code that needs a plain
                ' Boolean must pick a value for the Nothing case, for example GetValueOrDefault(),
                ' which yields False.
                Return Me.skipCcOverAtmField
            End Get
            Set
                Me.skipCcOverAtmField = value
                Me.RaisePropertyChanged("skipCcOverAtm")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=9)>  _
        Public Property retrieveWallet() As System.Nullable(Of Boolean)
            Get
                Return Me.retrieveWalletField
            End Get
            Set
                Me.retrieveWalletField = value
                Me.RaisePropertyChanged("retrieveWallet")
            End Set
        End Property
        
        ''' <summary>
        ''' Subscriptions are per instance and are not part of the XML, so an instance produced by
        ''' deserialization starts with no handlers attached.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Called from every setter in this class, including the Nullable ones, so assigning
        ''' Nothing to expDate or skipCcOverAtm still notifies listeners.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Partial Public Class PaymentInformation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' PaymentInformation carries a payment identifier, dates, amounts, a fee charge type,
        ''' collector strings and an email address. Two Nullable decimals and one Nullable date are
        ''' optional on the wire as nil elements, while scheduledPaymentDate and feeChargeType are
        ''' plain value types and are always emitted.
        ''' </summary>
        Private paymentIdField As String
        
        ''' <summary>
        ''' actuatedDate uses IsNullable, so an instance with no value sends an explicit nil
        ''' actuatedDate element instead of dropping it.
        ''' </summary>
        Private actuatedDateField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' A plain Date cannot be Nothing, so this element is always emitted; an instance that
        ''' never assigns it sends Date.MinValue, which serializes as 0001-01-01T00:00:00.
        ''' </summary>
        Private scheduledPaymentDateField As Date
        
        ''' <summary>
        ''' Decimals serialize with invariant formatting, so 1234.5 is written as "1234.5" with a
        ''' period and no thousands separator whatever the machine's culture; Nothing sends a nil
        ''' element.
        ''' </summary>
        Private paymentAmountField As System.Nullable(Of Decimal)
        
        Private feeAmountField As System.Nullable(Of Decimal)
        
        Private feeChargeTypeField As SpeedpayFeeChargeType
        
        Private collectorIdField As String
        
        Private collectorGroupField As String
        
        Private emailAddressField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property paymentId() As String
            Get
                Return Me.paymentIdField
            End Get
            Set
                Me.paymentIdField = value
                Me.RaisePropertyChanged("paymentId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=1)>  _
        Public Property actuatedDate() As System.Nullable(Of Date)
            Get
                Return Me.actuatedDateField
            End Get
            Set
                Me.actuatedDateField = value
                Me.RaisePropertyChanged("actuatedDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property scheduledPaymentDate() As Date
            Get
                ' The getter returns a copy of the Date value, so changing the returned value does
                ' not touch the stored field or raise PropertyChanged; only assigning through the
                ' setter does.
                Return Me.scheduledPaymentDateField
            End Get
            Set
                Me.scheduledPaymentDateField = value
                Me.RaisePropertyChanged("scheduledPaymentDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=3)>  _
        Public Property paymentAmount() As System.Nullable(Of Decimal)
            Get
                Return Me.paymentAmountField
            End Get
            Set
                Me.paymentAmountField = value
                Me.RaisePropertyChanged("paymentAmount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=4)>  _
        Public Property feeAmount() As System.Nullable(Of Decimal)
            Get
                ' feeAmount is independent of paymentAmount: nothing here adds, compares or
                ' requires them together, so either may be Nothing while the other holds a value.
                Return Me.feeAmountField
            End Get
            Set
                Me.feeAmountField = value
                Me.RaisePropertyChanged("feeAmount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property feeChargeType() As SpeedpayFeeChargeType
            Get
                ' feeChargeType is an enum value type and is always serialized; an instance that
                ' never sets it sends the enum's zero-valued member.
                Return Me.feeChargeTypeField
            End Get
            Set
                Me.feeChargeTypeField = value
                Me.RaisePropertyChanged("feeChargeType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property collectorId() As String
            Get
                Return Me.collectorIdField
            End Get
            Set
                Me.collectorIdField = value
                Me.RaisePropertyChanged("collectorId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property collectorGroup() As String
            Get
                Return Me.collectorGroupField
            End Get
            Set
                Me.collectorGroupField = value
                Me.RaisePropertyChanged("collectorGroup")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property emailAddress() As String
            Get
                Return Me.emailAddressField
            End Get
            Set
                Me.emailAddressField = value
                Me.RaisePropertyChanged("emailAddress")
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers receive only the property name, not old or new values, so they must read the
        ''' property back to learn what it now holds.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Also runs on every scheduledPaymentDate assignment, including one that stores
        ''' Date.MinValue, so listeners cannot assume a notification means a real date was set.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Partial Public Class PaymentProcessingDirections
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' PaymentProcessingDirections holds only strings, twelve in all, so any property left
        ''' Nothing is omitted from the XML and no element in this class is ever nil. Values that
        ''' look like dates or numbers are sent exactly as the caller formats them.
        ''' </summary>
        Private creditSiteIdField As String
        
        Private creditInstIdField As String
        
        Private payeecodeField As String
        
        Private terminalTypeField As String
        
        Private entryBatchNumberField As String
        
        Private referenceIdField As String
        
        Private uniqueTransactionIdField As String
        
        Private track2DataField As String
        
        Private pinDataField As String
        
        Private termsVersionField As String
        
        ''' <summary>
        ''' termsAcceptedDate is a String, so no date conversion happens: "2/3" is sent as "2/3",
        ''' and choosing a format the receiver accepts is up to the caller.
        ''' </summary>
        Private termsAcceptedDateField As String
        
        ''' <summary>
        ''' The field starts with a lowercase c, but the property, and so the XML element, is
        ''' CHANNEL in capitals; XML names are case-sensitive, so renaming or recasing the property
        ''' changes the element the receiver sees.
        ''' </summary>
        Private cHANNELField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property creditSiteId() As String
            Get
                Return Me.creditSiteIdField
            End Get
            Set
                Me.creditSiteIdField = value
                Me.RaisePropertyChanged("creditSiteId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property creditInstId() As String
            Get
                Return Me.creditInstIdField
            End Get
            Set
                Me.creditInstIdField = value
                Me.RaisePropertyChanged("creditInstId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property payeecode() As String
            Get
                Return Me.payeecodeField
            End Get
            Set
                Me.payeecodeField = value
                Me.RaisePropertyChanged("payeecode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property terminalType() As String
            Get
                Return Me.terminalTypeField
            End Get
            Set
                Me.terminalTypeField = value
                Me.RaisePropertyChanged("terminalType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property entryBatchNumber() As String
            Get
                Return Me.entryBatchNumberField
            End Get
            Set
                Me.entryBatchNumberField = value
                Me.RaisePropertyChanged("entryBatchNumber")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property referenceId() As String
            Get
                Return Me.referenceIdField
            End Get
            Set
                Me.referenceIdField = value
                Me.RaisePropertyChanged("referenceId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property UniqueTransactionId() As String
            Get
                ' UniqueTransactionId starts with a capital letter while its field and most
                ' sibling elements are camelCase; the element name follows the property name, so
                ' this casing is what goes on the wire.
                Return Me.uniqueTransactionIdField
            End Get
            Set
                Me.uniqueTransactionIdField = value
                ' The event string uses the property's casing, "UniqueTransactionId", not the
                ' field's, since listeners match on the property name.
                Me.RaisePropertyChanged("UniqueTransactionId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property track2Data() As String
            Get
                Return Me.track2DataField
            End Get
            Set
                Me.track2DataField = value
                Me.RaisePropertyChanged("track2Data")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property pinData() As String
            Get
                Return Me.pinDataField
            End Get
            Set
                Me.pinDataField = value
                Me.RaisePropertyChanged("pinData")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property termsVersion() As String
            Get
                Return Me.termsVersionField
            End Get
            Set
                Me.termsVersionField = value
                Me.RaisePropertyChanged("termsVersion")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property termsAcceptedDate() As String
            Get
                Return Me.termsAcceptedDateField
            End Get
            Set
                Me.termsAcceptedDateField = value
                Me.RaisePropertyChanged("termsAcceptedDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property CHANNEL() As String
            Get
                ' The getter reads cHANNELField; a maintainer searching for "channel" in lowercase
                ' will find the field but not the property.
                Return Me.cHANNELField
            End Get
            Set
                Me.cHANNELField = value
                Me.RaisePropertyChanged("CHANNEL")
            End Set
        End Property
        
        ''' <summary>
        ''' An instance sent to the serializer while handlers are attached is unaffected by them,
        ''' since serialization only reads through the getters and raises no events.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every one of the twelve setters in this class calls here with its own property name,
        ''' including CHANNEL and UniqueTransactionId with their distinct casing.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Partial Public Class Split
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Split pairs one account string with one amount and two posting strings. splitAmount is a
        ''' plain Decimal, so it is always serialized and reads 0 when never set; the account
        ''' strings are omitted when Nothing.
        ''' </summary>
        Private splitAccountField As String
        
        Private splitAmountField As Decimal
        
        Private postingInfoAccountField As String
        
        Private postingInfoMapAccountField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property splitAccount() As String
            Get
                Return Me.splitAccountField
            End Get
            Set
                Me.splitAccountField = value
                Me.RaisePropertyChanged("splitAccount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property splitAmount() As Decimal
            Get
                ' Nothing here checks the sign or scale of the amount, so a value such as -10.255
                ' is stored and serialized as given.
                Return Me.splitAmountField
            End Get
            Set
                ' The field is assigned before the event, so a handler that totals splitAmount
                ' across several Split instances sees the updated figure.
                Me.splitAmountField = value
                Me.RaisePropertyChanged("splitAmount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property postingInfoAccount() As String
            Get
                Return Me.postingInfoAccountField
            End Get
            Set
                Me.postingInfoAccountField = value
                Me.RaisePropertyChanged("postingInfoAccount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property postingInfoMapAccount() As String
            Get
                Return Me.postingInfoMapAccountField
            End Get
            Set
                Me.postingInfoMapAccountField = value
                Me.RaisePropertyChanged("postingInfoMapAccount")
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers that total amounts over several Split instances must subscribe to each instance
        ''' separately, because the event is per object.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Called after each assignment to any of this class's four properties, including
        ''' assignments that store 0 to splitAmount.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Partial Public Class CustomPaymentInformation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' CustomPaymentInformation holds one name/value pair as two independent strings; nothing
        ''' links or checks them, so a pair whose name is Nothing and whose value is "A1" serializes
        ''' as a lone customFieldValue element with no customFieldName.
        ''' </summary>
        Private customFieldNameField As String
        
        Private customFieldValueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property customFieldName() As String
            Get
                ' The name is returned exactly as stored; no case folding or trimming happens, so
                ' "Ref" and "ref " are different names to any code that compares them.
                Return Me.customFieldNameField
            End Get
            Set
                Me.customFieldNameField = value
                Me.RaisePropertyChanged("customFieldName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property customFieldValue() As String
            Get
                ' An empty string and Nothing differ on the wire: "" produces an empty
                ' customFieldValue element, while Nothing produces no element at all.
                Return Me.customFieldValueField
            End Get
            Set
                Me.customFieldValueField = value
                Me.RaisePropertyChanged("customFieldValue")
            End Set
        End Property
        
        ''' <summary>
        ''' Like every class here, instances carry no handler list in their XML, so listeners must
        ''' be attached again after deserialization.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Only the two setters in this class call here, each passing its own property name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
