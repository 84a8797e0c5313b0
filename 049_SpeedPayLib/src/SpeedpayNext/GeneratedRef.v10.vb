' Defines three XML-serializable data classes for a payment web service: a reply carrying two
' version strings, the processing history of one payment, and a payment record that nests that
' history with other payment parts. Each class keeps one private field per property. Every setter
' stores the value and then calls the class's own RaisePropertyChanged with the property's name,
' so subscribed listeners hear of each assignment. XmlSerializer reads and writes the public
' properties in the sequence fixed by their Order values, in the service's XML namespace. The
' classes share no state: PaymentRecord only holds references to its parts, so a change inside a
' nested object raises that object's event, not the record's.
Namespace SpeedpayNext
    
    ''' <summary>
    ''' Holds the two version strings the service reports. SerializableAttribute permits runtime
    ''' serialization, DebuggerStepThrough makes the debugger step over these accessors, and
    ''' XmlTypeAttribute places the type in the service namespace so the serialized elements match
    ''' what the service exchanges.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace] := "http://www.speedpay.com/")>  _
    Public Class GetVersionResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Starts as Nothing until set, and XmlSerializer writes no element for a Nothing string on
        ''' an XmlElement member.
        ''' </summary>
        Private webServiceVersionField As String
        
        Private sdkVersionField As String
        
        ''' <summary>
        ''' Order 0 and Order 1 fix the element sequence. XmlSerializer rejects a type where some
        ''' serialized members carry Order and others do not, so any property added here needs its
        ''' own Order value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property WebServiceVersion() As String
            Get
                Return Me.webServiceVersionField
            End Get
            Set
                Me.webServiceVersionField = value
                ' Raised after the field is written, so a handler reading WebServiceVersion sees
                ' the new value. There is no equality check, so assigning the same value again
                ' still raises the event.
                Me.RaisePropertyChanged("WebServiceVersion")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property SdkVersion() As String
            Get
                Return Me.sdkVersionField
            End Get
            Set
                Me.sdkVersionField = value
                ' The literal must match the property name exactly; renaming the property without
                ' this string would make listeners refresh the wrong property or none.
                Me.RaisePropertyChanged("SdkVersion")
            End Set
        End Property
        
        ''' <summary>
        ''' Visual Basic backs this event with a hidden PropertyChangedEvent field, which
        ''' RaisePropertyChanged reads directly rather than using RaiseEvent.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so derived classes can report their own properties. The name is passed through
        ''' unchecked, and by the INotifyPropertyChanged convention an empty string or Nothing tells
        ''' listeners that all properties may have changed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local first means a handler removed on another thread
            ' between the test and the call cannot turn the call into an invocation on Nothing.
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing, and the change simply goes unreported.
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds the after-entry trail of a payment: batch, serial and trace numbers for the payment
    ''' and its fee, who entered or actuated each, letter, import and export details, and card
    ''' authorisation and settlement codes. Every value is stored as given; nothing here validates
    ''' or relates the fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace] := "http://www.speedpay.com/")>  _
    Public Class ProcessedPaymentInformation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Every backing field changes only through its property setter, the one path that raises
        ''' PropertyChanged. Writing a field directly from inside the class would skip the
        ''' notification.
        ''' </summary>
        Private feeBatchNumField As String
        
        Private feeSerialNumField As String
        
        Private feeActuatedByField As String
        
        ''' <summary>
        ''' This date is kept as a String while the other dates in this class are Date, so its text
        ''' passes through unparsed and no date format is enforced on it.
        ''' </summary>
        Private feeActuatedDateField As String
        
        Private paymentEnteredByField As String
        
        Private paymentActuatedByField As String
        
        ''' <summary>
        ''' Date fields are value types. When unset they hold the default Date (January 1 of year 1,
        ''' midnight), and XmlSerializer still writes that value because no companion Specified flag
        ''' exists to leave it out.
        ''' </summary>
        Private paymentEnteredDateField As Date
        
        Private paymentActuatedDateField As Date
        
        Private paymentBatchNumField As String
        
        Private paymentSerialNumField As String
        
        Private letterPrintedByField As String
        
        Private letterPrintedDateField As Date
        
        Private letterSerialNumField As String
        
        Private importDateField As Date
        
        Private importFileNameField As String
        
        Private importSerialNumField As String
        
        Private resultCodeField As String
        
        Private exportDateField As Date
        
        Private exportFileNameField As String
        
        Private exportSerialNumField As String
        
        Private exportResultField As String
        
        Private creditcardAuthNumberField As String
        
        Private creditcardBatchRowNumField As String
        
        Private creditcardSettleErrCodeField As String
        
        Private entryBatchStatusField As String
        
        Private paymentTraceIdField As String
        
        Private feeTraceIdField As String
        
        Private creditcardFeeAuthNumberField As String
        
        ''' <summary>
        ''' Orders run 0 through 27 in field declaration order, and XML written from this class
        ''' lists the elements in that same sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property feeBatchNum() As String
            Get
                Return Me.feeBatchNumField
            End Get
            Set
                Me.feeBatchNumField = value
                ' Every setter here follows the same store-then-notify order, so a handler always
                ' finds the new value already in place.
                Me.RaisePropertyChanged("feeBatchNum")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property feeSerialNum() As String
            Get
                Return Me.feeSerialNumField
            End Get
            Set
                Me.feeSerialNumField = value
                Me.RaisePropertyChanged("feeSerialNum")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property feeActuatedBy() As String
            Get
                Return Me.feeActuatedByField
            End Get
            Set
                Me.feeActuatedByField = value
                Me.RaisePropertyChanged("feeActuatedBy")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property feeActuatedDate() As String
            Get
                Return Me.feeActuatedDateField
            End Get
            Set
                ' Accepts any text, including Nothing or an empty string; no format check happens
                ' before the event is raised.
                Me.feeActuatedDateField = value
                Me.RaisePropertyChanged("feeActuatedDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property paymentEnteredBy() As String
            Get
                Return Me.paymentEnteredByField
            End Get
            Set
                Me.paymentEnteredByField = value
                Me.RaisePropertyChanged("paymentEnteredBy")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property paymentActuatedBy() As String
            Get
                Return Me.paymentActuatedByField
            End Get
            Set
                Me.paymentActuatedByField = value
                Me.RaisePropertyChanged("paymentActuatedBy")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property paymentEnteredDate() As Date
            Get
                Return Me.paymentEnteredDateField
            End Get
            Set
                ' No comparison with the old value happens first, so assigning the default Date to
                ' clear the field still notifies listeners.
                Me.paymentEnteredDateField = value
                Me.RaisePropertyChanged("paymentEnteredDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property paymentActuatedDate() As Date
            Get
                Return Me.paymentActuatedDateField
            End Get
            Set
                Me.paymentActuatedDateField = value
                Me.RaisePropertyChanged("paymentActuatedDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property paymentBatchNum() As String
            Get
                Return Me.paymentBatchNumField
            End Get
            Set
                Me.paymentBatchNumField = value
                Me.RaisePropertyChanged("paymentBatchNum")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property paymentSerialNum() As String
            Get
                Return Me.paymentSerialNumField
            End Get
            Set
                Me.paymentSerialNumField = value
                Me.RaisePropertyChanged("paymentSerialNum")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property letterPrintedBy() As String
            Get
                Return Me.letterPrintedByField
            End Get
            Set
                Me.letterPrintedByField = value
                Me.RaisePropertyChanged("letterPrintedBy")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property letterPrintedDate() As Date
            Get
                Return Me.letterPrintedDateField
            End Get
            Set
                Me.letterPrintedDateField = value
                Me.RaisePropertyChanged("letterPrintedDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property letterSerialNum() As String
            Get
                Return Me.letterSerialNumField
            End Get
            Set
                Me.letterSerialNumField = value
                Me.RaisePropertyChanged("letterSerialNum")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property importDate() As Date
            Get
                Return Me.importDateField
            End Get
            Set
                Me.importDateField = value
                Me.RaisePropertyChanged("importDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property importFileName() As String
            Get
                Return Me.importFileNameField
            End Get
            Set
                Me.importFileNameField = value
                Me.RaisePropertyChanged("importFileName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property importSerialNum() As String
            Get
                Return Me.importSerialNumField
            End Get
            Set
                Me.importSerialNumField = value
                Me.RaisePropertyChanged("importSerialNum")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property resultCode() As String
            Get
                Return Me.resultCodeField
            End Get
            Set
                ' Kept as text exactly as received; this class gives no meaning to particular
                ' codes.
                Me.resultCodeField = value
                Me.RaisePropertyChanged("resultCode")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property exportDate() As Date
            Get
                Return Me.exportDateField
            End Get
            Set
                Me.exportDateField = value
                Me.RaisePropertyChanged("exportDate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property exportFileName() As String
            Get
                Return Me.exportFileNameField
            End Get
            Set
                Me.exportFileNameField = value
                Me.RaisePropertyChanged("exportFileName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property exportSerialNum() As String
            Get
                Return Me.exportSerialNumField
            End Get
            Set
                Me.exportSerialNumField = value
                Me.RaisePropertyChanged("exportSerialNum")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
        Public Property exportResult() As String
            Get
                Return Me.exportResultField
            End Get
            Set
                Me.exportResultField = value
                Me.RaisePropertyChanged("exportResult")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=21)>  _
        Public Property creditcardAuthNumber() As String
            Get
                Return Me.creditcardAuthNumberField
            End Get
            Set
                Me.creditcardAuthNumberField = value
                Me.RaisePropertyChanged("creditcardAuthNumber")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=22)>  _
        Public Property creditcardBatchRowNum() As String
            Get
                Return Me.creditcardBatchRowNumField
            End Get
            Set
                Me.creditcardBatchRowNumField = value
                Me.RaisePropertyChanged("creditcardBatchRowNum")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=23)>  _
        Public Property creditcardSettleErrCode() As String
            Get
                Return Me.creditcardSettleErrCodeField
            End Get
            Set
                ' Like the other code fields, an empty string and Nothing are both accepted and
                ' stay distinct: Nothing omits the element on serialization, while an empty string
                ' writes an empty one.
                Me.creditcardSettleErrCodeField = value
                Me.RaisePropertyChanged("creditcardSettleErrCode")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=24)>  _
        Public Property entryBatchStatus() As String
            Get
                Return Me.entryBatchStatusField
            End Get
            Set
                Me.entryBatchStatusField = value
                Me.RaisePropertyChanged("entryBatchStatus")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=25)>  _
        Public Property paymentTraceId() As String
            Get
                Return Me.paymentTraceIdField
            End Get
            Set
                Me.paymentTraceIdField = value
                Me.RaisePropertyChanged("paymentTraceId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=26)>  _
        Public Property feeTraceId() As String
            Get
                Return Me.feeTraceIdField
            End Get
            Set
                Me.feeTraceIdField = value
                Me.RaisePropertyChanged("feeTraceId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=27)>  _
        Public Property creditcardFeeAuthNumber() As String
            Get
                Return Me.creditcardFeeAuthNumberField
            End Get
            Set
                Me.creditcardFeeAuthNumberField = value
                Me.RaisePropertyChanged("creditcardFeeAuthNumber")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event and raiser; there is no shared base, so a change to
        ''' the notification pattern must be made in all three classes.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local-copy pattern as in GetVersionResult: the handler captured here is the one
            ' invoked, even if subscriptions change meanwhile.
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Top-level payment object joining an identifier with nested customer, debit, payment,
    ''' processing-direction and processed-result parts, plus lists of splits and custom fields and
    ''' an optional link to another payment.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace] := "http://www.speedpay.com/")>  _
    Public Class PaymentRecord
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' paymentId is element 0 and so the first child written for a record.
        ''' </summary>
        Private paymentIdField As String
        
        ''' <summary>
        ''' Nested parts are held by reference. Assigning one raises PropertyChanged on this record,
        ''' but later edits inside the nested object raise only that object's own event.
        ''' </summary>
        Private customerInformationField As CustomerInformation
        
        Private debitInformationField As DebitInformation
        
        Private paymentInformationField As PaymentInformation
        
        Private paymentProcessingDirectionsField As PaymentProcessingDirections
        
        ''' <summary>
        ''' Refers to the ProcessedPaymentInformation class above; it stays Nothing until assigned,
        ''' and a Nothing value produces no element on serialization.
        ''' </summary>
        Private processedPaymentInformationField As ProcessedPaymentInformation
        
        ''' <summary>
        ''' Arrays are stored as handed in, so changing an element of the array returned by splits
        ''' alters this record without raising PropertyChanged; only replacing the whole array
        ''' notifies.
        ''' </summary>
        Private splitsField() As Split
        
        Private customPaymentInformationField() As CustomPaymentInformation
        
        Private linkedPaymentIdField As String
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property customerInformation() As CustomerInformation
            Get
                Return Me.customerInformationField
            End Get
            Set
                Me.customerInformationField = value
                Me.RaisePropertyChanged("customerInformation")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property debitInformation() As DebitInformation
            Get
                Return Me.debitInformationField
            End Get
            Set
                Me.debitInformationField = value
                Me.RaisePropertyChanged("debitInformation")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property paymentInformation() As PaymentInformation
            Get
                Return Me.paymentInformationField
            End Get
            Set
                Me.paymentInformationField = value
                Me.RaisePropertyChanged("paymentInformation")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property paymentProcessingDirections() As PaymentProcessingDirections
            Get
                Return Me.paymentProcessingDirectionsField
            End Get
            Set
                Me.paymentProcessingDirectionsField = value
                Me.RaisePropertyChanged("paymentProcessingDirections")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property processedPaymentInformation() As ProcessedPaymentInformation
            Get
                Return Me.processedPaymentInformationField
            End Get
            Set
                Me.processedPaymentInformationField = value
                Me.RaisePropertyChanged("processedPaymentInformation")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlArrayAttribute writes a wrapper element with one child per array item. An empty array
        ''' gives an empty wrapper, while Nothing leaves the wrapper out entirely.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=6)>  _
        Public Property splits() As Split()
            Get
                Return Me.splitsField
            End Get
            Set
                Me.splitsField = value
                Me.RaisePropertyChanged("splits")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 7 places the custom-information wrapper after the splits and before the linked ID.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=7)>  _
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
        ''' Plain text reference to another payment's ID. Nothing here checks that the referenced
        ''' payment exists or that it differs from paymentId.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property linkedPaymentId() As String
            Get
                Return Me.linkedPaymentIdField
            End Get
            Set
                Me.linkedPaymentIdField = value
                Me.RaisePropertyChanged("linkedPaymentId")
            End Set
        End Property
        
        ''' <summary>
        ''' Subscribers attached here hear only about this record's own properties, never about
        ''' changes inside its nested parts.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reads the hidden event field once, so the null test and the invocation use the same
            ' delegate.
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
