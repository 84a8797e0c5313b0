' Defines the XML data types exchanged with a remote payment service, as classes that
' XmlSerializer reads and writes and that notify listeners when they are edited. Address is nested
' in CustomerDetails, which CustomerInfo wraps together with a list of key/value items and a
' profile object. SpeedpayCustomerResult carries that CustomerInfo on top of the status fields it
' inherits from SpeedpayResult. Every property follows one pattern: the getter returns a private
' backing field, and the setter stores the value and then raises PropertyChanged with the
' property's own name. Each property's Order value fixes its element order on the wire, and all
' the types share one XML namespace.
Imports System
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace SpeedpayNext
    
    ''' <summary>
    ''' Mailing address that holds both split name parts and a single Name. Each is stored
    ''' separately, and nothing keeps Name in step with FirstName, MiddleName and LastName, so a
    ''' caller that fills one form gets Nothing back from the other. The XmlType namespace places
    ''' the type and its child elements in the service's XML namespace. The other attributes only
    ''' affect runtime serialization, stepping in the debugger and how designers open the class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Public Class Address
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Every backing field starts as Nothing. A String left at Nothing is omitted from the XML,
        ''' while an empty string is written as an empty element and reads back as an empty string,
        ''' not as Nothing.
        ''' </summary>
        Private firstNameField As String
        
        Private middleNameField As String
        
        Private lastNameField As String
        
        Private nameField As String
        
        Private line1Field As String
        
        Private line2Field As String
        
        Private cityField As String
        
        Private stateField As String
        
        Private zipCodeField As String
        
        ''' <summary>
        ''' Order values 0 through 8 set the sequence in which XmlSerializer writes these elements.
        ''' Once any member of a type uses Order, XmlSerializer requires it on every serialized
        ''' member of that type, so a new property without an Order value makes constructing the
        ''' serializer throw.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property FirstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                ' The field is assigned before the event is raised, so a handler that reads
                ' FirstName during PropertyChanged already sees the new value. The event fires
                ' even when the new value equals the old one.
                Me.firstNameField = value
                ' The string must match the property name exactly, because data-binding listeners
                ' look the property up by this name. A mismatch leaves bound views showing the old
                ' value without any error.
                Me.RaisePropertyChanged("FirstName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property MiddleName() As String
            Get
                Return Me.middleNameField
            End Get
            Set
                Me.middleNameField = value
                Me.RaisePropertyChanged("MiddleName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property LastName() As String
            Get
                Return Me.lastNameField
            End Get
            Set
                Me.lastNameField = value
                Me.RaisePropertyChanged("LastName")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 3 places Name after LastName and before Line1, so a serialized Address lists the
        ''' split name, then the single name, then the street lines.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
                Me.RaisePropertyChanged("Name")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Line1() As String
            Get
                Return Me.line1Field
            End Get
            Set
                Me.line1Field = value
                Me.RaisePropertyChanged("Line1")
            End Set
        End Property
        
        ''' <summary>
        ''' Line2 sits at Order 5, right after Line1. A Nothing Line2 drops out of the XML, so the
        ''' written sequence simply skips from Line1 to City.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Line2() As String
            Get
                Return Me.line2Field
            End Get
            Set
                Me.line2Field = value
                Me.RaisePropertyChanged("Line2")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
                Me.RaisePropertyChanged("City")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property State() As String
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
                Me.RaisePropertyChanged("State")
            End Set
        End Property
        
        ''' <summary>
        ''' ZipCode is a String, so leading zeros and any formatting the caller supplies are kept
        ''' exactly as given and written unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property ZipCode() As String
            Get
                Return Me.zipCodeField
            End Get
            Set
                Me.zipCodeField = value
                Me.RaisePropertyChanged("ZipCode")
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring this event satisfies INotifyPropertyChanged. The VB RaiseEvent statement does
        ''' nothing when no handler is attached, so the setters behave the same with or without
        ''' subscribers.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each setter calls this after storing its value. Every call builds a fresh
        ''' PropertyChangedEventArgs with this instance as sender. It is Protected so that
        ''' subclasses can raise the same event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Customer record nested inside CustomerInfo. It holds account identifiers, a service Address,
    ''' phone numbers, an amount owed, a block of debit name and address fields, identity strings
    ''' and twenty Mis strings, serialized in the Order sequence 0 to 37 given on the properties.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Public Class CustomerDetails
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private creditAccountField As String
        
        Private siteIdField As String
        
        ''' <summary>
        ''' Holds a reference to a separate Address object. Edits made inside that Address raise
        ''' PropertyChanged on the Address, not on this CustomerDetails, so a listener on the
        ''' customer hears only when the whole ServiceAddress is replaced.
        ''' </summary>
        Private serviceAddressField As Address
        
        Private phone1Field As String
        
        Private phone2Field As String
        
        ''' <summary>
        ''' AmountOwed is a Double value type, so it is always written, even when never set. A
        ''' missing AmountOwed element on reading leaves it at 0, which cannot be told apart from an
        ''' amount that really was 0.
        ''' </summary>
        Private amountOwedField As Double
        
        ''' <summary>
        ''' The debit fields form their own set of name and address strings, kept apart from
        ''' ServiceAddress; nothing here copies values between the two.
        ''' </summary>
        Private debitAddress1Field As String
        
        Private debitAddress2Field As String
        
        Private debitCityField As String
        
        Private debitFullname1Field As String
        
        Private debitFullname2Field As String
        
        Private debitJointnameField As String
        
        Private debitNameField As String
        
        Private debitStateField As String
        
        Private debitZipField As String
        
        Private modifiedByField As String
        
        Private socialLastFourField As String
        
        Private ssNumField As String
        
        ''' <summary>
        ''' Mis1 through Mis20 are plain strings with consecutive Order values 18 to 37. No type or
        ''' format rule applies to them here, and any value given is written unchanged.
        ''' </summary>
        Private mis1Field As String
        
        Private mis2Field As String
        
        Private mis3Field As String
        
        Private mis4Field As String
        
        Private mis5Field As String
        
        Private mis6Field As String
        
        Private mis7Field As String
        
        Private mis8Field As String
        
        Private mis9Field As String
        
        Private mis10Field As String
        
        Private mis11Field As String
        
        Private mis12Field As String
        
        Private mis13Field As String
        
        Private mis14Field As String
        
        Private mis15Field As String
        
        Private mis16Field As String
        
        Private mis17Field As String
        
        Private mis18Field As String
        
        Private mis19Field As String
        
        Private mis20Field As String
        
        ''' <summary>
        ''' CreditAccount has Order 0, so it is the first child element written inside a
        ''' CustomerDetails element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CreditAccount() As String
            Get
                Return Me.creditAccountField
            End Get
            Set
                Me.creditAccountField = value
                Me.RaisePropertyChanged("CreditAccount")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property SiteId() As String
            Get
                Return Me.siteIdField
            End Get
            Set
                Me.siteIdField = value
                Me.RaisePropertyChanged("SiteId")
            End Set
        End Property
        
        ''' <summary>
        ''' ServiceAddress is written as a nested element whose children follow Address's own Order
        ''' values 0 to 8. Leaving it Nothing omits the element entirely, and reading a record
        ''' without it leaves the property Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property ServiceAddress() As Address
            Get
                Return Me.serviceAddressField
            End Get
            Set
                Me.serviceAddressField = value
                Me.RaisePropertyChanged("ServiceAddress")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Phone1() As String
            Get
                Return Me.phone1Field
            End Get
            Set
                Me.phone1Field = value
                Me.RaisePropertyChanged("Phone1")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Phone2() As String
            Get
                Return Me.phone2Field
            End Get
            Set
                Me.phone2Field = value
                Me.RaisePropertyChanged("Phone2")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property AmountOwed() As Double
            Get
                Return Me.amountOwedField
            End Get
            Set
                Me.amountOwedField = value
                Me.RaisePropertyChanged("AmountOwed")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property DebitAddress1() As String
            Get
                Return Me.debitAddress1Field
            End Get
            Set
                Me.debitAddress1Field = value
                Me.RaisePropertyChanged("DebitAddress1")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property DebitAddress2() As String
            Get
                Return Me.debitAddress2Field
            End Get
            Set
                Me.debitAddress2Field = value
                Me.RaisePropertyChanged("DebitAddress2")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property DebitCity() As String
            Get
                Return Me.debitCityField
            End Get
            Set
                Me.debitCityField = value
                Me.RaisePropertyChanged("DebitCity")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property DebitFullname1() As String
            Get
                Return Me.debitFullname1Field
            End Get
            Set
                Me.debitFullname1Field = value
                Me.RaisePropertyChanged("DebitFullname1")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property DebitFullname2() As String
            Get
                Return Me.debitFullname2Field
            End Get
            Set
                Me.debitFullname2Field = value
                Me.RaisePropertyChanged("DebitFullname2")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property DebitJointname() As String
            Get
                Return Me.debitJointnameField
            End Get
            Set
                Me.debitJointnameField = value
                Me.RaisePropertyChanged("DebitJointname")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property DebitName() As String
            Get
                Return Me.debitNameField
            End Get
            Set
                Me.debitNameField = value
                Me.RaisePropertyChanged("DebitName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property DebitState() As String
            Get
                Return Me.debitStateField
            End Get
            Set
                Me.debitStateField = value
                Me.RaisePropertyChanged("DebitState")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property DebitZip() As String
            Get
                Return Me.debitZipField
            End Get
            Set
                Me.debitZipField = value
                Me.RaisePropertyChanged("DebitZip")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property ModifiedBy() As String
            Get
                Return Me.modifiedByField
            End Get
            Set
                Me.modifiedByField = value
                Me.RaisePropertyChanged("ModifiedBy")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property SocialLastFour() As String
            Get
                Return Me.socialLastFourField
            End Get
            Set
                Me.socialLastFourField = value
                Me.RaisePropertyChanged("SocialLastFour")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property SsNum() As String
            Get
                Return Me.ssNumField
            End Get
            Set
                Me.ssNumField = value
                Me.RaisePropertyChanged("SsNum")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property Mis1() As String
            Get
                Return Me.mis1Field
            End Get
            Set
                Me.mis1Field = value
                Me.RaisePropertyChanged("Mis1")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property Mis2() As String
            Get
                Return Me.mis2Field
            End Get
            Set
                Me.mis2Field = value
                Me.RaisePropertyChanged("Mis2")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
        Public Property Mis3() As String
            Get
                Return Me.mis3Field
            End Get
            Set
                Me.mis3Field = value
                Me.RaisePropertyChanged("Mis3")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=21)>  _
        Public Property Mis4() As String
            Get
                Return Me.mis4Field
            End Get
            Set
                Me.mis4Field = value
                Me.RaisePropertyChanged("Mis4")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=22)>  _
        Public Property Mis5() As String
            Get
                Return Me.mis5Field
            End Get
            Set
                Me.mis5Field = value
                Me.RaisePropertyChanged("Mis5")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=23)>  _
        Public Property Mis6() As String
            Get
                Return Me.mis6Field
            End Get
            Set
                Me.mis6Field = value
                Me.RaisePropertyChanged("Mis6")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=24)>  _
        Public Property Mis7() As String
            Get
                Return Me.mis7Field
            End Get
            Set
                Me.mis7Field = value
                Me.RaisePropertyChanged("Mis7")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=25)>  _
        Public Property Mis8() As String
            Get
                Return Me.mis8Field
            End Get
            Set
                Me.mis8Field = value
                Me.RaisePropertyChanged("Mis8")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=26)>  _
        Public Property Mis9() As String
            Get
                Return Me.mis9Field
            End Get
            Set
                Me.mis9Field = value
                Me.RaisePropertyChanged("Mis9")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=27)>  _
        Public Property Mis10() As String
            Get
                Return Me.mis10Field
            End Get
            Set
                Me.mis10Field = value
                Me.RaisePropertyChanged("Mis10")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=28)>  _
        Public Property Mis11() As String
            Get
                Return Me.mis11Field
            End Get
            Set
                Me.mis11Field = value
                Me.RaisePropertyChanged("Mis11")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=29)>  _
        Public Property Mis12() As String
            Get
                Return Me.mis12Field
            End Get
            Set
                Me.mis12Field = value
                Me.RaisePropertyChanged("Mis12")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=30)>  _
        Public Property Mis13() As String
            Get
                Return Me.mis13Field
            End Get
            Set
                Me.mis13Field = value
                Me.RaisePropertyChanged("Mis13")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=31)>  _
        Public Property Mis14() As String
            Get
                Return Me.mis14Field
            End Get
            Set
                Me.mis14Field = value
                Me.RaisePropertyChanged("Mis14")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=32)>  _
        Public Property Mis15() As String
            Get
                Return Me.mis15Field
            End Get
            Set
                Me.mis15Field = value
                Me.RaisePropertyChanged("Mis15")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=33)>  _
        Public Property Mis16() As String
            Get
                Return Me.mis16Field
            End Get
            Set
                Me.mis16Field = value
                Me.RaisePropertyChanged("Mis16")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=34)>  _
        Public Property Mis17() As String
            Get
                Return Me.mis17Field
            End Get
            Set
                Me.mis17Field = value
                Me.RaisePropertyChanged("Mis17")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=35)>  _
        Public Property Mis18() As String
            Get
                Return Me.mis18Field
            End Get
            Set
                Me.mis18Field = value
                Me.RaisePropertyChanged("Mis18")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=36)>  _
        Public Property Mis19() As String
            Get
                Return Me.mis19Field
            End Get
            Set
                Me.mis19Field = value
                Me.RaisePropertyChanged("Mis19")
            End Set
        End Property
        
        ''' <summary>
        ''' Mis20 takes Order 37, the last position in this class, so a property added after it
        ''' would need the next value, 38.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=37)>  _
        Public Property Mis20() As String
            Get
                Return Me.mis20Field
            End Get
            Set
                Me.mis20Field = value
                Me.RaisePropertyChanged("Mis20")
            End Set
        End Property
        
        ''' <summary>
        ''' Same event pattern as Address. RaisePropertyChanged below is the only place this event
        ''' is raised, and it fires once per property set.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Item type of CustomerInfo.CustomData. Inside the CustomData wrapper, each item is written as
    ''' its own element named after this type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Public Class KeyValuePairOfStringString
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Bundles a CustomerDetails, a CustomerProfileSDK and the CustomData list into one object.
    ''' That object is the payload held in SpeedpayCustomerResult.CustomerInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Public Class CustomerInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The array is stored and returned as the same reference. Replacing or changing its slots
        ''' in place raises no PropertyChanged; only assigning a new array through CustomData does.
        ''' </summary>
        Private customDataField() As KeyValuePairOfStringString
        
        Private customerField As CustomerDetails
        
        Private customerProfileField As CustomerProfileSDK
        
        ''' <summary>
        ''' XmlArray wraps all items in one CustomData element. IsNullable False on the items means
        ''' a Nothing entry is left out rather than written as a nil element, so an array of three
        ''' entries with a Nothing in the middle reads back as two. A Nothing array writes no
        ''' wrapper at all, while an empty array writes an empty wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property CustomData() As KeyValuePairOfStringString()
            Get
                Return Me.customDataField
            End Get
            Set
                Me.customDataField = value
                Me.RaisePropertyChanged("CustomData")
            End Set
        End Property
        
        ''' <summary>
        ''' Customer has Order 1, so it is written between the CustomData wrapper and
        ''' CustomerProfile.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Customer() As CustomerDetails
            Get
                Return Me.customerField
            End Get
            Set
                Me.customerField = value
                Me.RaisePropertyChanged("Customer")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property CustomerProfile() As CustomerProfileSDK
            Get
                Return Me.customerProfileField
            End Get
            Set
                Me.customerProfileField = value
                Me.RaisePropertyChanged("CustomerProfile")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Base for the result types, holding the reference id, numeric response code, result value and
    ''' error text that every result shares. The three XmlInclude attributes let XmlSerializer
    ''' accept a derived result wherever a SpeedpayResult is declared, writing it with an xsi:type
    ''' marker. A further derived result type needs its own XmlInclude here, or serializing it
    ''' through the base type throws.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SpeedpayCustomerResult)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SpeedpayPaymentPostResult)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SpeedpayCustomerAndSettingsResult))>  _
    Public Class SpeedpayResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private referenceIdField As String
        
        Private responseCodeField As Integer
        
        Private resultValueField As String
        
        Private errorTextField As String
        
        ''' <summary>
        ''' These properties keep lowercase names, and both the element names and the
        ''' PropertyChanged names use that same spelling. Renaming the property without the string,
        ''' or the reverse, breaks either the XML mapping or change notifications.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property referenceId() As String
            Get
                Return Me.referenceIdField
            End Get
            Set
                Me.referenceIdField = value
                Me.RaisePropertyChanged("referenceId")
            End Set
        End Property
        
        ''' <summary>
        ''' responseCode is an Integer and, like AmountOwed, is always written. A reply that lacks
        ''' the element reads as 0, so a value of 0 does not show whether a code was actually sent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property responseCode() As Integer
            Get
                Return Me.responseCodeField
            End Get
            Set
                Me.responseCodeField = value
                Me.RaisePropertyChanged("responseCode")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property resultValue() As String
            Get
                Return Me.resultValueField
            End Get
            Set
                Me.resultValueField = value
                Me.RaisePropertyChanged("resultValue")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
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
        ''' The derived result classes declare no event of their own; their setters raise this base
        ''' event through the inherited RaisePropertyChanged. One subscription on a SpeedpayResult
        ''' reference therefore catches changes to both base and derived properties.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected access is what lets SpeedpayCustomerResult and SpeedpayPaymentPostResult call
        ''' this from their own setters.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Result that carries one CustomerInfo in addition to the four shared status fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Public Class SpeedpayCustomerResult
        Inherits SpeedPayLib.SpeedpayNext.SpeedpayResult
        
        Private customerInfoField As CustomerInfo
        
        ''' <summary>
        ''' XmlSerializer writes the inherited referenceId, responseCode, resultValue and errorText
        ''' first, and then CustomerInfo. The Order 0 here counts only among this class's own
        ''' members.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CustomerInfo() As CustomerInfo
            Get
                Return Me.customerInfoField
            End Get
            Set
                Me.customerInfoField = value
                ' Uses the inherited RaisePropertyChanged, so the notification arrives through the
                ' base class's PropertyChanged event.
                Me.RaisePropertyChanged("CustomerInfo")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Payment result that adds string identifiers and codes for a posted payment, a recurring
    ''' schedule id and a CustomResultInformation array. These follow the shared base fields in the
    ''' XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Public Class SpeedpayPaymentPostResult
        Inherits SpeedPayLib.SpeedpayNext.SpeedpayResult
        
        Private paymentIdField As String
        
        Private bankNameField As String
        
        Private authCodeField As String
        
        Private achGuaranteeCodeField As String
        
        Private checkNumberField As String
        
        Private feeCheckNumberField As String
        
        Private recurringScheduleIdField As String
        
        Private customResultInformationField() As CustomResultInformation
        
        ''' <summary>
        ''' Order here runs 0 to 7 within this class, separately from the base class's own 0 to 3.
        ''' </summary>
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
        Public Property bankName() As String
            Get
                Return Me.bankNameField
            End Get
            Set
                Me.bankNameField = value
                Me.RaisePropertyChanged("bankName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property authCode() As String
            Get
                Return Me.authCodeField
            End Get
            Set
                Me.authCodeField = value
                Me.RaisePropertyChanged("authCode")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property achGuaranteeCode() As String
            Get
                Return Me.achGuaranteeCodeField
            End Get
            Set
                Me.achGuaranteeCodeField = value
                Me.RaisePropertyChanged("achGuaranteeCode")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property checkNumber() As String
            Get
                Return Me.checkNumberField
            End Get
            Set
                Me.checkNumberField = value
                Me.RaisePropertyChanged("checkNumber")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property feeCheckNumber() As String
            Get
                Return Me.feeCheckNumberField
            End Get
            Set
                Me.feeCheckNumberField = value
                Me.RaisePropertyChanged("feeCheckNumber")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property recurringScheduleId() As String
            Get
                Return Me.recurringScheduleIdField
            End Get
            Set
                Me.recurringScheduleIdField = value
                Me.RaisePropertyChanged("recurringScheduleId")
            End Set
        End Property
        
        ''' <summary>
        ''' No XmlArrayItem attribute is given, so the items use the default element name taken from
        ''' their type, inside a wrapper named customResultInformation. As with CustomData, the
        ''' getter hands out the stored array itself.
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
    End Class
    
    ''' <summary>
    ''' Adds no members of its own. An instance carries only the four inherited fields and differs
    ''' from a plain SpeedpayResult only in the xsi:type it is written with when serialized through
    ''' the base type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Public Class SpeedpayCustomerAndSettingsResult
        Inherits SpeedPayLib.SpeedpayNext.SpeedpayResult
    End Class
End Namespace
