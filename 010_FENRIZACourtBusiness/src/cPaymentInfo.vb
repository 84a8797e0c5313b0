' Holds the details of a single card or electronic check payment and turns them into an XML
' fragment. Values come in through the constructors. Most properties pair a getter with a setter
' that stores nothing and is flagged obsolete-as-error, so only the bill-to names, the ZIP code
' and the check fields can change afterward. ToXML runs XmlSerializer, writes the card number only
' in encrypted form, and then strips the namespace declarations and the XML header from the text.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text
<Serializable(), XmlRoot("PaymentInfo")>
Public Class cPaymentInfo
    Private _paymentType As String = String.Empty
    Private _cardNumber As String = String.Empty
    ''' <summary>
    ''' _cardType and _cvv have no initializer, so they are Nothing after the parameterless
    ''' constructor, unlike the other string fields.
    ''' </summary>
    Private _cardType As String
    Private _cardExpMonth As Integer
    Private _cardExpYear As Integer
    Private _amount As Decimal
    Private _billToLastName As String = String.Empty
    Private _billToFirstName As String = String.Empty
    Private _ref As String = String.Empty
    Private _cvv As String
    Private _zipCode As String = String.Empty

    Private _routingNumber As String = String.Empty
    Private _accountNumber As String = String.Empty
    Private _checkNumber As String = String.Empty
    Private _ECheckName As String = String.Empty

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Card-only overload; the check fields keep their empty-string defaults.
    ''' </summary>
    Public Sub New(type As String, ccNumber As String, ccType As String, expMonth As Integer, expYear As Integer, amt As Decimal, lastName As String, firstName As String, reference As String, zipCode As String, cvvCode As String)
        _paymentType = type
        _cardNumber = ccNumber
        _cardType = ccType
        _cardExpMonth = expMonth
        _cardExpYear = expYear
        _amount = amt
        _billToLastName = lastName
        _billToFirstName = firstName
        _ref = reference
        _zipCode = zipCode
        _cvv = cvvCode
    End Sub
    ''' <summary>
    ''' Card and electronic check overload; it fills every field.
    ''' </summary>
    Public Sub New(type As String, ccNumber As String, ccType As String, expMonth As Integer, expYear As Integer, amt As Decimal, lastName As String, firstName As String, reference As String, zipCode As String, cvvCode As String, routingNumber As String, accountNumber As String, checkNumber As String, eCheckName As String)
        _paymentType = type
        _cardNumber = ccNumber
        _cardType = ccType
        _cardExpMonth = expMonth
        _cardExpYear = expYear
        _amount = amt
        _billToLastName = lastName
        _billToFirstName = firstName
        _ref = reference
        _zipCode = zipCode
        _cvv = cvvCode
        _routingNumber = routingNumber
        _accountNumber = accountNumber
        _checkNumber = checkNumber
        _ECheckName = eCheckName
    End Sub

    ''' <summary>
    ''' The Obsolete flag makes calling this setter in code a compile error, and the setter keeps
    ''' nothing, so the value stays as the constructor stored it; the same pattern repeats on the
    ''' other read-only properties.
    ''' </summary>
    Public Property PaymentType() As String
        Get
            Return _paymentType
        End Get
        <Obsolete("Set Method exists for XML Serialization", True)> Set(value As String)
        End Set
    End Property
    Public Property BillToLastName() As String
        Get
            Return _billToLastName
        End Get
        Set(value As String)
            _billToLastName = value
        End Set
    End Property
    Public Property Reference() As String
        Get
            Return _ref
        End Get
        <Obsolete("Set Method exists for XML Serialization", True)> Set(value As String)
        End Set
    End Property
    Public Property BillToFirstName() As String
        Get
            Return _billToFirstName
        End Get
        Set(value As String)
            _billToFirstName = value
        End Set
    End Property
    ''' <summary>
    ''' Excluded from XML, so XmlSerializer never writes the plain card number; CreditCardNumber
    ''' carries it instead.
    ''' </summary>
    <XmlIgnore()>
    Public Property CardNumber() As String
        Get
            Return _cardNumber
        End Get
        <Obsolete("Set Method exists for XML Serialization", True)> Set(value As String)
        End Set
    End Property
    ''' <summary>
    ''' Serialized as the EncryptedCardNumber element; the getter encrypts _cardNumber on every
    ''' read.
    ''' </summary>
    <XmlElement("EncryptedCardNumber", GetType(String))>
    Public Property CreditCardNumber() As String
        Get
            Return ElvaRo.Encryption.Encrypt(_cardNumber)
        End Get
        <Obsolete("Set Method exists for XML Serialization", True)> Set(value As String)
        End Set
    End Property
    Public Property CardType() As String
        Get
            Return _cardType
        End Get
        <Obsolete("Set Method exists for XML Serialization", True)> Set(value As String)
        End Set
    End Property
    ''' <summary>
    ''' Zero-pads to two digits; for example, 3 becomes "03" while 12 stays "12".
    ''' </summary>
    Public Property ExpiriationMonth() As String
        Get
            Return _cardExpMonth.ToString.PadLeft(2, Convert.ToChar("0"))
        End Get
        <Obsolete("Set Method exists for XML Serialization", True)> Set(value As String)
        End Set
    End Property
    ''' <summary>
    ''' Not padded, so the year appears exactly as it was passed to the constructor.
    ''' </summary>
    Public Property ExpiriationYear() As String
        Get
            Return _cardExpYear.ToString
        End Get
        <Obsolete("Set Method exists for XML Serialization", True)> Set(value As String)
        End Set
    End Property
    Public Property Amount() As Decimal
        Get
            Return _amount
        End Get
        <Obsolete("Set Method exists for XML Serialization", True)> Set(value As Decimal)
        End Set
    End Property
    Public Property ZipCode() As String
        Get
            Return _zipCode
        End Get
        Set(value As String)
            _zipCode = value
        End Set
    End Property
    Public Property CVV() As String
        Get
            Return _cvv
        End Get
        <Obsolete("Set Method exists for XML Serialization", True)> Set(value As String)
        End Set
    End Property
    Public Property RoutingNumber() As String
        Get
            Return _routingNumber
        End Get
        Set(value As String)
            _routingNumber = value
        End Set
    End Property
    Public Property AccountNumber() As String
        Get
            Return _accountNumber
        End Get
        Set(value As String)
            _accountNumber = value
        End Set
    End Property
    Public Property CheckNumber() As String
        Get
            Return _checkNumber
        End Get
        Set(value As String)
            _checkNumber = value
        End Set
    End Property
    Public Property ECheckName() As String
        Get
            Return _ECheckName
        End Get
        Set(value As String)
            _ECheckName = value
        End Set
    End Property

    ''' <summary>
    ''' Serializes the object to UTF-16 text in memory. It then removes the xsd and xsi namespace
    ''' declarations, the XML declaration and empty xmlns attributes, leaving a bare PaymentInfo
    ''' element.
    ''' </summary>
    Public Function ToXML() As String
        Dim oStringWriter As New StringWriter(New StringBuilder())
        Dim sXML As String = String.Empty
        Try
            Dim oXmlSerializer As XmlSerializer = New XmlSerializer(Me.GetType())
            oXmlSerializer.Serialize(oStringWriter, Me)
        Catch ex As Exception
            ' A serialization error is swallowed here; whatever text was written so far, possibly
            ' none, still goes through the clean-up below and is returned.
            Exit Try
        End Try
        sXML = oStringWriter.ToString().Replace("xmlns:xsd=""http://www.w3.org/2001/XMLSchema""", "")
        sXML = sXML.Replace("xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""", "")
        ' Trim removes the whitespace left where the declaration was.
        sXML = sXML.Replace("<?xml version=""1.0"" encoding=""utf-16""?>", "").Trim
        sXML = sXML.Replace("xmlns=""""", "")
        Return sXML
    End Function
End Class
