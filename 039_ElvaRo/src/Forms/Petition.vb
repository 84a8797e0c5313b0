' Holds one petition's answers as a serializable set of private fields, each exposed through a
' matching read/write property with no checks or side effects. Boolean fields and the numeric
' fields start at False or 0, while every String field starts as Nothing until it is set.
' GetValueByName is the only member that does more than that: it reads a backing field, not a
' property, by its name through reflection and returns its value as a string.
Imports System.Reflection

Namespace Forms
''' <summary>
''' Field-based serializers record the private fields below by name, so renaming or removing one
''' changes the serialized shape of a Petition.
''' </summary>
<Serializable()> _
Public Class Petition

    ''' <summary>
    ''' Zero until the caller assigns a transaction; nothing in this class generates or checks it.
    ''' </summary>
    Private _TransactionId As Integer = 0
    Private _IsDenied As Boolean = False
    Private _IsLateFiling As Boolean = False
    Private _IsNonProfit As Boolean = False
    Private _IsAgriculturalClassification As Boolean = False
    ''' <summary>
    ''' These String fields get no initializer, so they read back as Nothing rather than an empty
    ''' string until set.
    ''' </summary>
    Private _RealEstateNumber As String
    Private _NoticeAddress As String
    Private _NoticeCity As String
    Private _NoticeState As String
    Private _NoticeZip As String
    Private _NoticePhone As String
    Private _NoticeEmail As String
    Private _OwnerName As String
    Private _PropertyAddress As String
    Private _LegalDescription As String
    Private _IsTimelyApplication As Boolean = False
    Private _ExemptionReason As String
    Private _IsGoodFaithBusiness As Boolean = False
    Private _AgriculturalClassificationReason As String
    ''' <summary>
    ''' With no initializer this holds the Date type's default value rather than Nothing, so an
    ''' unset purchase date cannot be told apart by a null check.
    ''' </summary>
    Private _DatePurchased As Date
    ''' <summary>
    ''' Stored as Double, so GetValueByName formats it with the current culture's number format.
    ''' </summary>
    Private _PurchasePrice As Double = 0
    Private _IsPetioner As Boolean = False
    Private _IsAgent As Boolean = False
    Private _DigitalSignature As Boolean = False
    Private _NoticeName As String
    Private _PetitionSubmissionStatus As String

    Public Property TransactionId() As Integer
        Get
            Return _TransactionId
        End Get

        Set(value As Integer)
            _TransactionId = value
        End Set
    End Property


    Public Property IsDenied() As Boolean
        Get
            Return _IsDenied
        End Get

        Set(value As Boolean)
            _IsDenied = value
        End Set
    End Property


    Public Property IsLateFiling() As Boolean
        Get
            Return _IsLateFiling
        End Get

        Set(value As Boolean)
            _IsLateFiling = value
        End Set
    End Property


    Public Property IsNonProfit() As Boolean
        Get
            Return _IsNonProfit
        End Get

        Set(value As Boolean)
            _IsNonProfit = value
        End Set
    End Property


    Public Property IsAgriculturalClassification() As Boolean
        Get
            Return _IsAgriculturalClassification
        End Get

        Set(value As Boolean)
            _IsAgriculturalClassification = value
        End Set
    End Property

    Public Property RealEstateNumber() As String
        Get
            Return _RealEstateNumber
        End Get

        Set(value As String)
            _RealEstateNumber = value
        End Set
    End Property

    Public Property NoticeAddress() As String
        Get
            Return _NoticeAddress
        End Get

        Set(value As String)
            _NoticeAddress = value
        End Set
    End Property

    Public Property NoticeCity() As String
        Get
            Return _NoticeCity
        End Get

        Set(value As String)
            _NoticeCity = value
        End Set
    End Property
    Public Property NoticeState() As String
        Get
            Return _NoticeState
        End Get

        Set(value As String)
            _NoticeState = value
        End Set
    End Property
    Public Property NoticeZip() As String
        Get
            Return _NoticeZip
        End Get

        Set(value As String)
            _NoticeZip = value
        End Set
    End Property
    Public Property NoticePhone() As String
        Get
            Return _NoticePhone
        End Get

        Set(value As String)
            _NoticePhone = value
        End Set
    End Property
    Public Property NoticeEmail() As String
        Get
            Return _NoticeEmail
        End Get

        Set(value As String)
            _NoticeEmail = value
        End Set
    End Property
    Public Property OwnerName() As String
        Get
            Return _OwnerName
        End Get

        Set(value As String)
            _OwnerName = value
        End Set
    End Property
    Public Property PropertyAddress() As String
        Get
            Return _PropertyAddress
        End Get

        Set(value As String)
            _PropertyAddress = value
        End Set
    End Property

    Public Property LegalDescription() As String
        Get
            Return _LegalDescription
        End Get

        Set(value As String)
            _LegalDescription = value
        End Set
    End Property


    Public Property IsTimelyApplication() As Boolean
        Get
            Return _IsTimelyApplication
        End Get

        Set(value As Boolean)
            _IsTimelyApplication = value
        End Set
    End Property

    Public Property ExemptionReason() As String
        Get
            Return _ExemptionReason
        End Get

        Set(value As String)
            _ExemptionReason = value
        End Set
    End Property


    Public Property IsGoodFaithBusiness() As Boolean
        Get
            Return _IsGoodFaithBusiness
        End Get

        Set(value As Boolean)
            _IsGoodFaithBusiness = value
        End Set
    End Property

    Public Property AgriculturalClassificationReason() As String
        Get
            ' Assigning to the property name sets its return value, which has the same effect as
            ' Return here.
            AgriculturalClassificationReason = _AgriculturalClassificationReason
        End Get
        Set(value As String)
            _AgriculturalClassificationReason = value
        End Set
    End Property


    Public Property DatePurchased() As Date
        Get
            Return _DatePurchased
        End Get

        Set(value As Date)
            _DatePurchased = value
        End Set
    End Property


    Public Property PurchasePrice() As Double
        Get
            Return _PurchasePrice
        End Get

        Set(value As Double)
            _PurchasePrice = value
        End Set
    End Property


    Public Property IsPetioner() As Boolean
        Get
            ' Same implicit-return form as AgriculturalClassificationReason; the getter yields the
            ' stored flag unchanged.
            IsPetioner = _IsPetioner
        End Get
        Set(value As Boolean)
            _IsPetioner = value
        End Set
    End Property

    Public Property IsAgent() As Boolean
        Get
            Return _IsAgent
        End Get

        Set(value As Boolean)
            _IsAgent = value
        End Set
    End Property


    Public Property DigitalSignature() As Boolean
        Get
            Return _DigitalSignature
        End Get

        Set(value As Boolean)
            _DigitalSignature = value
        End Set
    End Property

    Public Property NoticeName() As String
        Get
            Return _NoticeName
        End Get

        Set(value As String)
            _NoticeName = value
        End Set
    End Property
    Public Property PetitionSubmissionStatus() As String
        Get
            Return _PetitionSubmissionStatus
        End Get

        Set(value As String)
            _PetitionSubmissionStatus = value
        End Set
    End Property
    ''' <summary>
    ''' Looks up a field, not a property, so the name must match a backing field, underscore
    ''' included; case is ignored, so "_purchaseprice" finds _PurchasePrice and returns "0" on a new
    ''' instance.
    ''' </summary>
    Public Function GetValueByName(ByVal name As String) As String

        ' If no field matches, GetField returns Nothing and the chained GetValue call throws. A
        ' String field that was never set holds Nothing, so ToString throws for it as well.
        ' Callers must pass an existing field that already holds a value.
        Return Me.GetType().GetField(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.FlattenHierarchy Or BindingFlags.IgnoreCase).GetValue(Me).ToString()

    End Function

End Class 'Petition
End Namespace
