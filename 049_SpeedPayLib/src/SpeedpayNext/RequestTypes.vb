' Defines the XML-serializable data classes for recurring payment schedules and one-off payment
' inserts. Each class is a bag of properties whose setters store the value and then raise
' PropertyChanged. RecurringScheduleInsertRecord and PaymentInsertRecord are built from shared
' parts: customer, debit, processing directions, splits and custom payment information.
' RecurringScheduleRecord adds a schedule id and a ProcessedRecurringScheduleInformation block.
' XmlSerializer uses the Order values to fix the element sequence, so those numbers, not
' declaration order, decide the XML layout. No code here validates input or calls between classes;
' an object is filled, then serialized or read back as a whole.
Imports System.Xml.Serialization

Namespace SpeedpayNext

    ''' <summary>
    ''' Holds a schedule's processing results: audit dates, counters and a result code. Unlike
    ''' RecurringScheduleInformation, the counts and amounts here are strings, so text such as "3"
    ''' passes through without numeric parsing. DebuggerStepThrough makes the debugger step over
    ''' these accessors. The XmlType namespace qualifies every element, so XML in any other
    ''' namespace will not bind to these properties.
    ''' </summary>
    <Serializable(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")> _
    Public Class ProcessedRecurringScheduleInformation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' A Date field that is never assigned keeps Date.MinValue (January 1 of year 1). Because
        ''' Date is not nullable, XmlSerializer still writes the element, so an unset date appears
        ''' as that minimum value rather than being left out.
        ''' </summary>
        Private createdDateField As Date

        Private lastModifiedDateField As Date

        Private nextPaymentDateField As Date

        Private lastProcessedDateField As Date

        ''' <summary>
        ''' A String that is left as Nothing is not written at all by XmlSerializer. An empty string
        ''' is written as an empty element, so the two cases look different on the wire.
        ''' </summary>
        Private paymentsDueField As String

        Private paymentsToDateField As String

        Private paymentAmountDueField As String

        Private paymentAmountToDateField As String

        Private cancelDateField As Date

        Private statusChangeDateField As Date

        Private lastPaymentIDField As String

        Private resultCodeField As String

        ''' <summary>
        ''' Once any member has an Order, XmlSerializer requires an Order on every public serialized
        ''' member of the class. It throws InvalidOperationException when building the serializer
        ''' otherwise, so a new property here needs the next number, 12.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property createdDate() As Date
            Get
                Return Me.createdDateField
            End Get
            Set(ByVal value As Date)
                Me.createdDateField = value
                ' The event fires after the store, so a handler that reads createdDate sees the
                ' new value. There is no equality check, so assigning the same date again still
                ' raises the event.
                Me.RaisePropertyChanged("createdDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property lastModifiedDate() As Date
            Get
                Return Me.lastModifiedDateField
            End Get
            Set(ByVal value As Date)
                Me.lastModifiedDateField = value
                ' The string passed must match the property name exactly, including case. Binding
                ' code compares these names as text, and a mismatch leaves listeners stale without
                ' any error.
                Me.RaisePropertyChanged("lastModifiedDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property nextPaymentDate() As Date
            Get
                Return Me.nextPaymentDateField
            End Get
            Set(ByVal value As Date)
                Me.nextPaymentDateField = value
                Me.RaisePropertyChanged("nextPaymentDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property lastProcessedDate() As Date
            Get
                Return Me.lastProcessedDateField
            End Get
            Set(ByVal value As Date)
                Me.lastProcessedDateField = value
                Me.RaisePropertyChanged("lastProcessedDate")
            End Set
        End Property

        ''' <summary>
        ''' paymentsDue is text here, so arithmetic on it needs an explicit parse. A Nothing value
        ''' drops the element from the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property paymentsDue() As String
            Get
                Return Me.paymentsDueField
            End Get
            Set(ByVal value As String)
                Me.paymentsDueField = value
                Me.RaisePropertyChanged("paymentsDue")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
        Public Property paymentsToDate() As String
            Get
                Return Me.paymentsToDateField
            End Get
            Set(ByVal value As String)
                Me.paymentsToDateField = value
                Me.RaisePropertyChanged("paymentsToDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)> _
        Public Property paymentAmountDue() As String
            Get
                Return Me.paymentAmountDueField
            End Get
            Set(ByVal value As String)
                Me.paymentAmountDueField = value
                Me.RaisePropertyChanged("paymentAmountDue")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)> _
        Public Property paymentAmountToDate() As String
            Get
                Return Me.paymentAmountToDateField
            End Get
            Set(ByVal value As String)
                Me.paymentAmountToDateField = value
                Me.RaisePropertyChanged("paymentAmountToDate")
            End Set
        End Property

        ''' <summary>
        ''' An unset cancelDate serializes as the minimum date, like the other Date fields. A reader
        ''' must treat that value as "no date" if it needs to tell the two apart.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)> _
        Public Property cancelDate() As Date
            Get
                Return Me.cancelDateField
            End Get
            Set(ByVal value As Date)
                Me.cancelDateField = value
                Me.RaisePropertyChanged("cancelDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)> _
        Public Property statusChangeDate() As Date
            Get
                Return Me.statusChangeDateField
            End Get
            Set(ByVal value As Date)
                Me.statusChangeDateField = value
                Me.RaisePropertyChanged("statusChangeDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=10)> _
        Public Property lastPaymentID() As String
            Get
                Return Me.lastPaymentIDField
            End Get
            Set(ByVal value As String)
                Me.lastPaymentIDField = value
                Me.RaisePropertyChanged("lastPaymentID")
            End Set
        End Property

        ''' <summary>
        ''' resultCode is last in the sequence (Order 11). XmlSerializer reads elements in this
        ''' order, so an element placed elsewhere in the input is not matched to its property.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)> _
        Public Property resultCode() As String
            Get
                Return Me.resultCodeField
            End Get
            Set(ByVal value As String)
                Me.resultCodeField = value
                Me.RaisePropertyChanged("resultCode")
            End Set
        End Property

        ''' <summary>
        ''' Declaring the event makes Visual Basic create a hidden delegate field,
        ''' PropertyChangedEvent. RaisePropertyChanged reads that field directly instead of using
        ''' RaiseEvent.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' The delegate is copied to a local before the test. If another thread removes the last
        ''' handler between the Nothing check and the call, the local still holds the old list and
        ''' no NullReferenceException occurs. When there are no subscribers, nothing happens.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Describes one stored recurring schedule: its id, the same parts an insert carries, and the
    ''' processed results. The nested objects are held by reference, so a change made inside them
    ''' through another reference raises no event on this record.
    ''' </summary>
    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")> _
    Public Class RecurringScheduleRecord
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' recurringScheduleId comes first (Order 0). A Nothing id omits the element rather than
        ''' writing an empty one.
        ''' </summary>
        Private recurringScheduleIdField As String

        Private customerInformationField As CustomerInformation

        Private debitInformationField As DebitInformation

        Private recurringScheduleInformationField As RecurringScheduleInformation

        Private paymentProcessingDirectionsField As PaymentProcessingDirections

        ''' <summary>
        ''' Only this record type carries the processed block. RecurringScheduleInsertRecord has no
        ''' such property, so an insert cannot send these values.
        ''' </summary>
        Private processedRecurringScheduleInformationField As ProcessedRecurringScheduleInformation

        ''' <summary>
        ''' Array fields start as Nothing. Code that loops over splits or customPaymentInformation
        ''' must check for Nothing first.
        ''' </summary>
        Private splitsField() As Split

        Private customPaymentInformationField() As CustomPaymentInformation

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property recurringScheduleId() As String
            Get
                Return Me.recurringScheduleIdField
            End Get
            Set(ByVal value As String)
                Me.recurringScheduleIdField = value
                ' Replacing a nested object raises the event for the whole property name only.
                ' Changes inside the nested object raise events on that object, not here.
                Me.RaisePropertyChanged("recurringScheduleId")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property customerInformation() As CustomerInformation
            Get
                Return Me.customerInformationField
            End Get
            Set(ByVal value As CustomerInformation)
                Me.customerInformationField = value
                Me.RaisePropertyChanged("customerInformation")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property debitInformation() As DebitInformation
            Get
                Return Me.debitInformationField
            End Get
            Set(ByVal value As DebitInformation)
                Me.debitInformationField = value
                Me.RaisePropertyChanged("debitInformation")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property recurringScheduleInformation() As RecurringScheduleInformation
            Get
                Return Me.recurringScheduleInformationField
            End Get
            Set(ByVal value As RecurringScheduleInformation)
                Me.recurringScheduleInformationField = value
                Me.RaisePropertyChanged("recurringScheduleInformation")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property paymentProcessingDirections() As PaymentProcessingDirections
            Get
                Return Me.paymentProcessingDirectionsField
            End Get
            Set(ByVal value As PaymentProcessingDirections)
                Me.paymentProcessingDirectionsField = value
                Me.RaisePropertyChanged("paymentProcessingDirections")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
        Public Property processedRecurringScheduleInformation() As ProcessedRecurringScheduleInformation
            Get
                Return Me.processedRecurringScheduleInformationField
            End Get
            Set(ByVal value As ProcessedRecurringScheduleInformation)
                Me.processedRecurringScheduleInformationField = value
                Me.RaisePropertyChanged("processedRecurringScheduleInformation")
            End Set
        End Property

        ''' <summary>
        ''' XmlArray wraps the items in a container element named splits, with one child element per
        ''' Split. A Nothing array omits the container, while a zero-length array writes an empty
        ''' container.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=6)> _
        Public Property splits() As Split()
            Get
                Return Me.splitsField
            End Get
            Set(ByVal value As Split())
                Me.splitsField = value
                Me.RaisePropertyChanged("splits")
            End Set
        End Property

        ''' <summary>
        ''' The array itself is the unit of change. Setting one element of the returned array
        ''' changes the field in place but raises no PropertyChanged, because only the setter raises
        ''' it.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=7)> _
        Public Property customPaymentInformation() As CustomPaymentInformation()
            Get
                Return Me.customPaymentInformationField
            End Get
            Set(ByVal value As CustomPaymentInformation())
                Me.customPaymentInformationField = value
                Me.RaisePropertyChanged("customPaymentInformation")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' This mirrors the handler copy in ProcessedRecurringScheduleInformation. Subscribers
        ''' receive this record as the sender, never the nested object whose value changed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Describes how a recurring schedule is set up: start date, frequency, amount and fee rules,
    ''' collector and notification details, and counters. It mixes plain value types, which are
    ''' always written, with Nullable ones, which are written as nil when empty.
    ''' </summary>
    <Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")> _
    Public Class RecurringScheduleInformation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private firstPaymentDateField As Date

        Private amountCalcMethodField As String

        ''' <summary>
        ''' XmlSerializer writes an enum by its member name, or by its XmlEnum name if one is given.
        ''' The members declared on SpeedpayFrequency therefore fix the text that can appear in this
        ''' element.
        ''' </summary>
        Private frequencyField As SpeedpayFrequency

        Private paymentNotificationTypeField As String

        Private cancelMethodField As String

        Private cancelMethodInfoField As String

        ''' <summary>
        ''' Nullable decimals separate "no amount given" from zero. That difference is lost if the
        ''' type is changed to plain Decimal, which always writes 0 when unset.
        ''' </summary>
        Private amountBaseField As System.Nullable(Of Decimal)

        Private feeChargeTypeField As SpeedpayFeeChargeType

        Private feeAmountField As System.Nullable(Of Decimal)

        Private collectorIdField As String

        Private collectorGroupField As String

        Private emailAddressField As String

        Private processRecordField As String

        ''' <summary>
        ''' Unlike the string counters in ProcessedRecurringScheduleInformation, these are numeric.
        ''' An unset value is written as 0, not omitted.
        ''' </summary>
        Private paymentsToDateField As Integer

        Private paymentAmountToDateField As Decimal

        Private firstPaymentDayField As System.Nullable(Of Integer)

        Private secondPaymentDayField As System.Nullable(Of Integer)

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property firstPaymentDate() As Date
            Get
                Return Me.firstPaymentDateField
            End Get
            Set(ByVal value As Date)
                Me.firstPaymentDateField = value
                ' Like the other Date fields, firstPaymentDate is always serialized. An unassigned
                ' value goes out as the minimum date.
                Me.RaisePropertyChanged("firstPaymentDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property amountCalcMethod() As String
            Get
                Return Me.amountCalcMethodField
            End Get
            Set(ByVal value As String)
                Me.amountCalcMethodField = value
                Me.RaisePropertyChanged("amountCalcMethod")
            End Set
        End Property

        ''' <summary>
        ''' frequency takes Order 2, between amountCalcMethod and paymentNotificationType.
        ''' Reordering these numbers changes the element sequence that readers expect.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property frequency() As SpeedpayFrequency
            Get
                Return Me.frequencyField
            End Get
            Set(ByVal value As SpeedpayFrequency)
                Me.frequencyField = value
                Me.RaisePropertyChanged("frequency")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property paymentNotificationType() As String
            Get
                Return Me.paymentNotificationTypeField
            End Get
            Set(ByVal value As String)
                Me.paymentNotificationTypeField = value
                Me.RaisePropertyChanged("paymentNotificationType")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property cancelMethod() As String
            Get
                Return Me.cancelMethodField
            End Get
            Set(ByVal value As String)
                Me.cancelMethodField = value
                Me.RaisePropertyChanged("cancelMethod")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
        Public Property cancelMethodInfo() As String
            Get
                Return Me.cancelMethodInfoField
            End Get
            Set(ByVal value As String)
                Me.cancelMethodInfoField = value
                Me.RaisePropertyChanged("cancelMethodInfo")
            End Set
        End Property

        ''' <summary>
        ''' IsNullable:=True makes XmlSerializer write a Nothing amountBase as an element with
        ''' xsi:nil="true" instead of dropping it. When reading, a nil element sets the property
        ''' back to Nothing; a value such as 12.5 is written as the element's text.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=6)> _
        Public Property amountBase() As System.Nullable(Of Decimal)
            Get
                Return Me.amountBaseField
            End Get
            Set(ByVal value As System.Nullable(Of Decimal))
                Me.amountBaseField = value
                Me.RaisePropertyChanged("amountBase")
            End Set
        End Property

        ''' <summary>
        ''' feeChargeType is a plain enum, so it is always written, even when never set. In that
        ''' case it carries the enum member whose value is zero.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)> _
        Public Property feeChargeType() As SpeedpayFeeChargeType
            Get
                Return Me.feeChargeTypeField
            End Get
            Set(ByVal value As SpeedpayFeeChargeType)
                Me.feeChargeTypeField = value
                Me.RaisePropertyChanged("feeChargeType")
            End Set
        End Property

        ''' <summary>
        ''' feeAmount follows the same nil rule as amountBase. When it is Nothing, the element is
        ''' still present, marked nil, so readers must accept an empty element carrying that flag.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=8)> _
        Public Property feeAmount() As System.Nullable(Of Decimal)
            Get
                Return Me.feeAmountField
            End Get
            Set(ByVal value As System.Nullable(Of Decimal))
                Me.feeAmountField = value
                Me.RaisePropertyChanged("feeAmount")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)> _
        Public Property collectorId() As String
            Get
                Return Me.collectorIdField
            End Get
            Set(ByVal value As String)
                Me.collectorIdField = value
                Me.RaisePropertyChanged("collectorId")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=10)> _
        Public Property collectorGroup() As String
            Get
                Return Me.collectorGroupField
            End Get
            Set(ByVal value As String)
                Me.collectorGroupField = value
                Me.RaisePropertyChanged("collectorGroup")
            End Set
        End Property

        ''' <summary>
        ''' Each string here, emailAddress included, is stored as given. These setters do no format
        ''' checks, trimming or length limits.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)> _
        Public Property emailAddress() As String
            Get
                Return Me.emailAddressField
            End Get
            Set(ByVal value As String)
                Me.emailAddressField = value
                Me.RaisePropertyChanged("emailAddress")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=12)> _
        Public Property processRecord() As String
            Get
                Return Me.processRecordField
            End Get
            Set(ByVal value As String)
                Me.processRecordField = value
                Me.RaisePropertyChanged("processRecord")
            End Set
        End Property

        ''' <summary>
        ''' A counter of 0 and one that was never set give identical XML, because Integer has no
        ''' empty state.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)> _
        Public Property paymentsToDate() As Integer
            Get
                Return Me.paymentsToDateField
            End Get
            Set(ByVal value As Integer)
                Me.paymentsToDateField = value
                Me.RaisePropertyChanged("paymentsToDate")
            End Set
        End Property

        ''' <summary>
        ''' paymentAmountToDate is a plain Decimal. Its default, 0, is emitted when nothing was
        ''' assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)> _
        Public Property paymentAmountToDate() As Decimal
            Get
                Return Me.paymentAmountToDateField
            End Get
            Set(ByVal value As Decimal)
                Me.paymentAmountToDateField = value
                Me.RaisePropertyChanged("paymentAmountToDate")
            End Set
        End Property

        ''' <summary>
        ''' firstPaymentDay and secondPaymentDay are nullable integers written as nil when empty. No
        ''' range is enforced here, so a value such as 40 is stored and serialized unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=15)> _
        Public Property firstPaymentDay() As System.Nullable(Of Integer)
            Get
                Return Me.firstPaymentDayField
            End Get
            Set(ByVal value As System.Nullable(Of Integer))
                Me.firstPaymentDayField = value
                Me.RaisePropertyChanged("firstPaymentDay")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=16)> _
        Public Property secondPaymentDay() As System.Nullable(Of Integer)
            Get
                Return Me.secondPaymentDayField
            End Get
            Set(ByVal value As System.Nullable(Of Integer))
                Me.secondPaymentDayField = value
                Me.RaisePropertyChanged("secondPaymentDay")
            End Set
        End Property

        ''' <summary>
        ''' Every class in this file declares its own event and raise method, so none depends on
        ''' another for notification.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Only this object's listeners are called. The method reports which property changed but
        ''' never passes the old or new value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A single name/value pair of strings, used as the element type of
    ''' PaymentInsertRecord.CustomData. These properties start with a capital letter, so their XML
    ''' element names are capitalized too, since XmlSerializer takes element names from property
    ''' names and matches them case-sensitively.
    ''' </summary>
    <Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")> _
    Public Class AdditionalData
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private additionalDataNameField As String

        Private additionalDataValueField As String

        ''' <summary>
        ''' The name is free text. Nothing in this class prevents two entries in the same array from
        ''' sharing a name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property AdditionalDataName() As String
            Get
                Return Me.additionalDataNameField
            End Get
            Set(ByVal value As String)
                Me.additionalDataNameField = value
                Me.RaisePropertyChanged("AdditionalDataName")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property AdditionalDataValue() As String
            Get
                Return Me.additionalDataValueField
            End Get
            Set(ByVal value As String)
                Me.additionalDataValueField = value
                Me.RaisePropertyChanged("AdditionalDataValue")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' This raise method serves only the two string properties above. Their names,
        ''' AdditionalDataName and AdditionalDataValue, are passed exactly as the properties are
        ''' spelled.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Describes a single payment request. It mirrors RecurringScheduleInsertRecord but carries
    ''' PaymentInformation instead of schedule information, and adds a CustomData array of
    ''' name/value pairs as its last element.
    ''' </summary>
    <Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")> _
    Public Class PaymentInsertRecord
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private customerInformationField As CustomerInformation

        Private debitInformationField As DebitInformation

        ''' <summary>
        ''' paymentInformation sits at Order 2, in the place that recurringScheduleInformation
        ''' occupies in the schedule insert. The two records share the first two and the fourth
        ''' element positions.
        ''' </summary>
        Private paymentInformationField As PaymentInformation

        Private paymentProcessingDirectionsField As PaymentProcessingDirections

        Private splitsField() As Split

        Private customPaymentInformationField() As CustomPaymentInformation

        ''' <summary>
        ''' customDataField has no Me qualifier in the CustomData property below, but it refers to
        ''' this same instance field.
        ''' </summary>
        Private customDataField() As AdditionalData

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property customerInformation() As CustomerInformation
            Get
                Return Me.customerInformationField
            End Get
            Set(ByVal value As CustomerInformation)
                Me.customerInformationField = value
                Me.RaisePropertyChanged("customerInformation")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property debitInformation() As DebitInformation
            Get
                Return Me.debitInformationField
            End Get
            Set(ByVal value As DebitInformation)
                Me.debitInformationField = value
                Me.RaisePropertyChanged("debitInformation")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property paymentInformation() As PaymentInformation
            Get
                Return Me.paymentInformationField
            End Get
            Set(ByVal value As PaymentInformation)
                Me.paymentInformationField = value
                Me.RaisePropertyChanged("paymentInformation")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property paymentProcessingDirections() As PaymentProcessingDirections
            Get
                Return Me.paymentProcessingDirectionsField
            End Get
            Set(ByVal value As PaymentProcessingDirections)
                Me.paymentProcessingDirectionsField = value
                Me.RaisePropertyChanged("paymentProcessingDirections")
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)> _
        Public Property splits() As Split()
            Get
                Return Me.splitsField
            End Get
            Set(ByVal value As Split())
                Me.splitsField = value
                Me.RaisePropertyChanged("splits")
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayAttribute(Order:=5)> _
        Public Property customPaymentInformation() As CustomPaymentInformation()
            Get
                Return Me.customPaymentInformationField
            End Get
            Set(ByVal value As CustomPaymentInformation())
                Me.customPaymentInformationField = value
                Me.RaisePropertyChanged("customPaymentInformation")
            End Set
        End Property

        ''' <summary>
        ''' This element and its notification name are "CustomData", capitalized unlike the other
        ''' properties in this class. Renaming the property changes the XML element name and what
        ''' listeners receive, unless an XmlArray ElementName is added to keep the old name.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=6)> _
        Public Property CustomData As AdditionalData()
            Get
                Return customDataField
            End Get
            Set(ByVal value As AdditionalData())
                customDataField = value
                ' The event is raised after the new array is stored. A Nothing value is accepted
                ' and later omits the whole CustomData container when serialized.
                Me.RaisePropertyChanged("CustomData")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Describes a request to create a recurring schedule. It has the same parts as
    ''' RecurringScheduleRecord except for recurringScheduleId and the processed results, so its
    ''' Order numbers run 0 to 5 and do not match that record's positions.
    ''' </summary>
    <Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")> _
    Public Class RecurringScheduleInsertRecord
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private customerInformationField As CustomerInformation

        Private debitInformationField As DebitInformation

        ''' <summary>
        ''' In this record, recurringScheduleInformation is at Order 2. In RecurringScheduleRecord
        ''' it is at Order 3, because the id there takes Order 0.
        ''' </summary>
        Private recurringScheduleInformationField As RecurringScheduleInformation

        Private paymentProcessingDirectionsField As PaymentProcessingDirections

        Private splitsField() As Split

        Private customPaymentInformationField() As CustomPaymentInformation

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property customerInformation() As CustomerInformation
            Get
                Return Me.customerInformationField
            End Get
            Set(ByVal value As CustomerInformation)
                Me.customerInformationField = value
                Me.RaisePropertyChanged("customerInformation")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property debitInformation() As DebitInformation
            Get
                Return Me.debitInformationField
            End Get
            Set(ByVal value As DebitInformation)
                Me.debitInformationField = value
                Me.RaisePropertyChanged("debitInformation")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property recurringScheduleInformation() As RecurringScheduleInformation
            Get
                Return Me.recurringScheduleInformationField
            End Get
            Set(ByVal value As RecurringScheduleInformation)
                Me.recurringScheduleInformationField = value
                Me.RaisePropertyChanged("recurringScheduleInformation")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property paymentProcessingDirections() As PaymentProcessingDirections
            Get
                Return Me.paymentProcessingDirectionsField
            End Get
            Set(ByVal value As PaymentProcessingDirections)
                Me.paymentProcessingDirectionsField = value
                Me.RaisePropertyChanged("paymentProcessingDirections")
            End Set
        End Property

        ''' <summary>
        ''' splits and customPaymentInformation close the sequence here at Orders 4 and 5. They
        ''' follow the same container rules as in RecurringScheduleRecord: Nothing omits the
        ''' wrapper, and an empty array writes an empty one.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)> _
        Public Property splits() As Split()
            Get
                Return Me.splitsField
            End Get
            Set(ByVal value As Split())
                Me.splitsField = value
                Me.RaisePropertyChanged("splits")
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayAttribute(Order:=5)> _
        Public Property customPaymentInformation() As CustomPaymentInformation()
            Get
                Return Me.customPaymentInformationField
            End Get
            Set(ByVal value As CustomPaymentInformation())
                Me.customPaymentInformationField = value
                Me.RaisePropertyChanged("customPaymentInformation")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' As in the other classes, the handler is copied to a local before the call, so a handler
        ''' removed concurrently cannot cause a null call. With no subscribers, setting a property
        ''' only stores the value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

End Namespace
