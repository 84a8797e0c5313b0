' Defines the exception types this court business layer raises, small read-mostly records for
' payments and per-case receipt lines, a cache of sentencing lookup lists, and an SMTP settings
' holder. CourtException carries a category and a requested response, and hands itself to a shared
' display delegate when asked to show a message. cSentencingCodes loads each lookup group from the
' database only on first access and keeps the list until disposal. SMTPConfig holds mail settings
' as strings and checks them in IsValid.
Imports System.Collections.ObjectModel

''' <summary>
''' Application exception that records what kind of problem occurred and how the caller should react
''' to it. The defaults are Error and ShowError when neither is set.
''' </summary>
Public Class CourtException
    Inherits System.ApplicationException

    Public Enum ExceptionType
        [Error]
        MissingData
        Permissions
    End Enum
    Public Enum ResponseType
        ShowError
        DisplayMessage
        LogOnly
    End Enum
    Public Enum MessageType
        [Error]
        Information
        Restricted
        Warning
    End Enum
    ''' <summary>
    ''' Signature a display routine must have; it receives the exception itself so the handler can
    ''' read its Message, Type and Response.
    ''' </summary>
    Public Delegate Sub delegatetypeDisplayMessage(ByVal title As String, ByVal msgType As MessageType, ByVal ex As CourtException)
    ''' <summary>
    ''' Shared by every CourtException. Whichever code assigns it decides how DisplayMessage
    ''' surfaces errors. While it stays Nothing, DisplayMessage does nothing.
    ''' </summary>
    Public Shared delDisplayMessage As delegatetypeDisplayMessage = Nothing
    Private _exceptionType As ExceptionType = ExceptionType.Error
    Private _responseType As ResponseType = ResponseType.ShowError 'Default to showing the message to the user

    Public Property Type() As ExceptionType
        Get
            Return _exceptionType
        End Get
        Set(ByVal value As ExceptionType)
            _exceptionType = value
        End Set
    End Property
    Public Property Response() As ResponseType
        Get
            Return _responseType
        End Get
        Set(ByVal value As ResponseType)
            _responseType = value
        End Set
    End Property

    ''' <summary>
    ''' The parameterless, message-only and inner-exception constructors are private. Outside code
    ''' can therefore only build a CourtException through the three-argument constructor, which
    ''' always sets the type and response explicitly.
    ''' </summary>
    Private Sub New()
    End Sub
    Private Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
    Private Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException)
    End Sub
    ''' <summary>
    ''' Stores the category and the requested response alongside the base message. Neither value is
    ''' validated, since both are enum-typed.
    ''' </summary>
    Public Sub New(ByVal message As String, ByVal exType As ExceptionType, ByVal resType As ResponseType)
        MyBase.New(message)
        _exceptionType = exType
        _responseType = resType
    End Sub
    ''' <summary>
    ''' Routes this exception to the shared delegate with the caller's title and message type. This
    ''' call does not read the Response property, so a LogOnly exception is still passed on if a
    ''' caller invokes it.
    ''' </summary>
    Public Sub DisplayMessage(ByVal title As String, ByVal msgType As MessageType)
        ' Guards against no handler being registered. Without this check, Invoke on Nothing would
        ' throw a NullReferenceException from inside error handling.
        If CourtException.delDisplayMessage IsNot Nothing Then
            CourtException.delDisplayMessage.Invoke(title, msgType, Me)
        End If
    End Sub
End Class

''' <summary>
''' Raised when a fee is added to a case that already has it. The message names the fee by code and
''' short description.
''' </summary>
Public Class FeeExists
    Inherits System.ApplicationException

    ''' <summary>
    ''' pcFee is only read, never reassigned, despite being ByRef. Passing Nothing throws a
    ''' NullReferenceException while the message is being built.
    ''' </summary>
    Public Sub New(ByRef pcFee As cFee)
        MyBase.New("Fee " & pcFee.FeeCode & " (" & pcFee.FeeShortDescription & ") already exists on this case and cannot be added.")
    End Sub
End Class
''' <summary>
''' Carries the name, numeric ID and SQL text of the query involved, so a handler can report exactly
''' which statement was rejected.
''' </summary>
Public Class InvalidQueryException
    Inherits System.ApplicationException

    Private _QueryName As String
    Private _QueryID As Integer
    Private _QuerySQL As String
    Public Property QueryName() As String
        Get
            Return _QueryName
        End Get
        Set(ByVal value As String)
            _QueryName = value
        End Set
    End Property
    Public Property QueryID() As Integer
        Get
            Return _QueryID
        End Get
        Set(ByVal value As Integer)
            _QueryID = value
        End Set
    End Property
    Public Property QuerySQL() As String
        Get
            Return _QuerySQL
        End Get
        Set(ByVal value As String)
            _QuerySQL = value
        End Set
    End Property

    ''' <summary>
    ''' When pInnerException is omitted it is Nothing, which leaves InnerException empty. All three
    ''' query details are stored through their public setters.
    ''' </summary>
    Public Sub New(ByVal psMessage As String, ByVal pQueryName As String, ByVal pQueryID As Integer, ByVal pQuerySQL As String, Optional ByVal pInnerException As System.Exception = Nothing)
        MyBase.New(psMessage, pInnerException)
        QueryID = pQueryID
        QueryName = pQueryName
        QuerySQL = pQuerySQL
    End Sub
End Class
''' <summary>
''' Adds no members of its own. Because it derives from InvalidQueryException, a Catch for
''' InvalidQueryException also catches this type.
''' </summary>
Public Class QueryFailedException
    Inherits InvalidQueryException
    Public Sub New(ByVal psMessage As String, ByVal pQueryName As String, ByVal pQueryID As Integer, ByVal pQuerySQL As String, Optional ByVal pInnerException As Exception = Nothing)
        MyBase.New(psMessage, pQueryName, pQueryID, pQuerySQL, pInnerException)
    End Sub
End Class

Public Class ImageNotFoundException
    Inherits System.ApplicationException
    ''' <summary>
    ''' Keeps references to the image class and document the lookup was for. Handlers can then
    ''' inspect them through ImageClass and Document.
    ''' </summary>
    Public Sub New(ByVal psMessage As String, ByRef pcImageClass As IImageClass, ByRef pcDocument As cDocument, Optional ByVal pcInnerException As Exception = Nothing)
        MyBase.New(psMessage, pcInnerException)
        mcImageClass = pcImageClass
        mcDocument = pcDocument
    End Sub
    Private mcImageClass As IImageClass
    Private mcDocument As cDocument
    Public Property ImageClass() As IImageClass
        Get
            Return mcImageClass
        End Get
        Set(ByVal value As IImageClass)
            mcImageClass = value
        End Set
    End Property

    Public Property Document() As cDocument
        Get
            Return mcDocument
        End Get
        Set(ByVal value As cDocument)
            mcDocument = value
        End Set
    End Property


End Class


''' <summary>
''' A payment's identity and original amount, plus a balance that starts at the full amount. Only
''' Balance can change after construction.
''' </summary>
Public Class cPaymentRecord
    Private _paymentId As Integer
    Private _paymentAmount As Decimal
    Private _balance As Decimal
    Public ReadOnly Property PaymentId() As Integer
        Get
            Return _paymentId
        End Get
    End Property

    Public ReadOnly Property PaymentAmount() As Decimal
        Get
            Return _paymentAmount
        End Get
    End Property

    Public Property Balance() As Decimal
        Get
            Return _balance
        End Get
        Set(ByVal value As Decimal)
            _balance = value
        End Set
    End Property
    Sub New(ByVal id As Integer, ByVal amount As Decimal)
        _paymentId = id
        _paymentAmount = amount
        ' Balance begins equal to the amount. For example, New(7, 50.00D) gives PaymentAmount
        ' 50.00 and Balance 50.00 until a caller sets Balance.
        _balance = amount
    End Sub


End Class
''' <summary>
''' Groups the item lines shown for one case number on a receipt.
''' </summary>
Public Class cReceiptCaseView
    Private _caseItems As Collection(Of cCaseItemView)
    Private _caseNumber As String = String.Empty
    Public ReadOnly Property CaseNumber() As String
        Get
            Return _caseNumber
        End Get
    End Property
    ''' <summary>
    ''' The property is read-only, but the collection it returns is mutable. Callers fill the case's
    ''' lines by adding to CaseItems directly.
    ''' </summary>
    Public ReadOnly Property CaseItems() As Collection(Of cCaseItemView)
        Get
            Return _caseItems
        End Get
    End Property
    Public Sub New(ByVal caseNum As String)
        _caseNumber = caseNum
        ' The collection is created here, so CaseItems is empty, never Nothing, right after
        ' construction.
        _caseItems = New Collection(Of cCaseItemView)
    End Sub

End Class
''' <summary>
''' Immutable display line for one fee on a receipt: its description, base amount, amount paid and
''' amount still owed.
''' </summary>
Public Class cCaseItemView
    Private _feebase As Decimal
    Private _paid As Decimal
    Private _balance As Decimal
    Private _description As String
    Public ReadOnly Property FeeBase() As Decimal
        Get
            Return _feebase
        End Get
    End Property

    Public ReadOnly Property Paid() As Decimal
        Get
            Return _paid
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return _description
        End Get
    End Property

    Public ReadOnly Property Balance() As Decimal
        Get
            Return _balance
        End Get
    End Property
    ''' <summary>
    ''' All four values are stored exactly as passed. Balance is not derived from base and paid, so
    ''' New("Fine", 100, 40, 60) reports 60 only because 60 was supplied.
    ''' </summary>
    Public Sub New(ByVal desc As String, ByVal base As Decimal, ByVal p As Decimal, ByVal out As Decimal)
        _description = desc
        _feebase = base
        _paid = p
        _balance = out
    End Sub

End Class

''' <summary>
''' Lazily built, cached lists of sentencing lookup codes, one list per lookup group. The database
''' handle and globals given to the constructor are used each time a list is built for the first
''' time.
''' </summary>
Public Class cSentencingCodes
    Implements IDisposable

    Dim _globals As cGlobal = Nothing
    Dim _DB As FENRIZA.SharedRemoting.FENRIZADataBase = Nothing

    Private _confinementLengthCodesMin As List(Of SentencingCodeItem) = Nothing
    Private _confinementLengthCodesMax As List(Of SentencingCodeItem) = Nothing
    Private _creditTimeServedCodes As List(Of SentencingCodeItem) = Nothing
    Private _licenseSuspendedCodes As List(Of SentencingCodeItem) = Nothing
    Private _dLRestrictionCodes As List(Of SentencingCodeItem) = Nothing
    Private _probationLengthCodes As List(Of SentencingCodeItem) = Nothing
    Private _juvenilleConfinementLengthCodes As List(Of SentencingCodeItem) = Nothing
    Private _juvenilleProbationLengthCodes As List(Of SentencingCodeItem) = Nothing
    Private _juvenilleLicenseSuspendedCodes As List(Of SentencingCodeItem) = Nothing

    Public Sub New(ByVal database As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal globalclass As cGlobal)
        _globals = globalclass
        _DB = database
    End Sub

    ''' <summary>
    ''' The first read builds the list and later reads return the same List instance. The Min and
    ''' Max properties load the same lookup group into separate lists, so changing one list does not
    ''' affect the other.
    ''' </summary>
    Public ReadOnly Property ConfinementLengthCodesMin() As List(Of SentencingCodeItem)
        Get
            ' Nothing means the list has not been loaded yet, or that Dispose has cleared it.
            If _confinementLengthCodesMin Is Nothing Then
                Dim clsLookup As New cLookups(_DB, _globals)
                clsLookup.LoadByLookupGroup(cLookup.LookupGroupNames.ConfinementLengthCode.ToString)
                ' Sorting by DisplayOrder before copying fixes the order of the items in the
                ' returned list.
                clsLookup.Sort("DisplayOrder")
                _confinementLengthCodesMin = New List(Of SentencingCodeItem)
                ' Every list starts with a blank entry (empty Name and Value, and OBTSCode left at
                ' its empty default) ahead of the database codes. As a result, a group with no
                ' rows still yields a one-item list, never an empty one.
                _confinementLengthCodesMin.Add(New SentencingCodeItem("", ""))
                For Each Lookup As cLookup In clsLookup
                    _confinementLengthCodesMin.Add(New SentencingCodeItem(Lookup))
                Next
                ' The cLookups helper is only needed to build the list. The SentencingCodeItem
                ' copies keep the values after it is disposed.
                clsLookup.Dispose()
            End If
            Return _confinementLengthCodesMin
        End Get
    End Property

    Public ReadOnly Property ConfinementLengthCodesMax() As List(Of SentencingCodeItem)
        Get
            If _confinementLengthCodesMax Is Nothing Then
                Dim clsLookup As New cLookups(_DB, _globals)
                clsLookup.LoadByLookupGroup(cLookup.LookupGroupNames.ConfinementLengthCode.ToString)
                clsLookup.Sort("DisplayOrder")
                _confinementLengthCodesMax = New List(Of SentencingCodeItem)
                _confinementLengthCodesMax.Add(New SentencingCodeItem("", ""))
                For Each Lookup As cLookup In clsLookup
                    _confinementLengthCodesMax.Add(New SentencingCodeItem(Lookup))
                Next
                clsLookup.Dispose()
            End If
            Return _confinementLengthCodesMax
        End Get
    End Property

    ''' <summary>
    ''' Follows the same load, sort, blank-first and cache steps as ConfinementLengthCodesMin, for
    ''' the credit-time-served group.
    ''' </summary>
    Public ReadOnly Property CreditTimeServedCodes() As List(Of SentencingCodeItem)
        Get
            If _creditTimeServedCodes Is Nothing Then
                Dim clsLookup As New cLookups(_DB, _globals)
                clsLookup.LoadByLookupGroup(cLookup.LookupGroupNames.CreditTimeServedCode.ToString)
                clsLookup.Sort("DisplayOrder")
                _creditTimeServedCodes = New List(Of SentencingCodeItem)
                _creditTimeServedCodes.Add(New SentencingCodeItem("", ""))
                For Each Lookup As cLookup In clsLookup
                    _creditTimeServedCodes.Add(New SentencingCodeItem(Lookup))
                Next
                clsLookup.Dispose()
            End If
            Return _creditTimeServedCodes
        End Get
    End Property

    Public ReadOnly Property LicenseSuspendedCodes() As List(Of SentencingCodeItem)
        Get
            If _licenseSuspendedCodes Is Nothing Then
                Dim clsLookup As New cLookups(_DB, _globals)
                clsLookup.LoadByLookupGroup(cLookup.LookupGroupNames.LicenseSuspendedCode.ToString)
                clsLookup.Sort("DisplayOrder")
                _licenseSuspendedCodes = New List(Of SentencingCodeItem)
                _licenseSuspendedCodes.Add(New SentencingCodeItem("", ""))
                For Each Lookup As cLookup In clsLookup
                    _licenseSuspendedCodes.Add(New SentencingCodeItem(Lookup))
                Next
                clsLookup.Dispose()
            End If
            Return _licenseSuspendedCodes
        End Get
    End Property

    Public ReadOnly Property DLRestrictionCodes() As List(Of SentencingCodeItem)
        Get
            If _dLRestrictionCodes Is Nothing Then
                Dim clsLookup As New cLookups(_DB, _globals)
                clsLookup.LoadByLookupGroup(cLookup.LookupGroupNames.DLRestriction.ToString)
                clsLookup.Sort("DisplayOrder")
                _dLRestrictionCodes = New List(Of SentencingCodeItem)
                _dLRestrictionCodes.Add(New SentencingCodeItem("", ""))
                For Each Lookup As cLookup In clsLookup
                    _dLRestrictionCodes.Add(New SentencingCodeItem(Lookup))
                Next
                clsLookup.Dispose()
            End If
            Return _dLRestrictionCodes
        End Get
    End Property

    Public ReadOnly Property ProbationLengthCodes() As List(Of SentencingCodeItem)
        Get
            If _probationLengthCodes Is Nothing Then
                Dim clsLookup As New cLookups(_DB, _globals)
                clsLookup.LoadByLookupGroup(cLookup.LookupGroupNames.ProbationLengthCode.ToString)
                clsLookup.Sort("DisplayOrder")
                _probationLengthCodes = New List(Of SentencingCodeItem)
                _probationLengthCodes.Add(New SentencingCodeItem("", ""))
                For Each Lookup As cLookup In clsLookup
                    _probationLengthCodes.Add(New SentencingCodeItem(Lookup))
                Next
                clsLookup.Dispose()
            End If
            Return _probationLengthCodes
        End Get
    End Property

    Public ReadOnly Property JuvenilleConfinementLengthCodes() As List(Of SentencingCodeItem)
        Get
            If _juvenilleConfinementLengthCodes Is Nothing Then
                Dim clsLookup As New cLookups(_DB, _globals)
                clsLookup.LoadByLookupGroup(cLookup.LookupGroupNames.JuvenilleConfinementLengthCode.ToString)
                clsLookup.Sort("DisplayOrder")
                _juvenilleConfinementLengthCodes = New List(Of SentencingCodeItem)
                _juvenilleConfinementLengthCodes.Add(New SentencingCodeItem("", ""))
                For Each Lookup As cLookup In clsLookup
                    _juvenilleConfinementLengthCodes.Add(New SentencingCodeItem(Lookup))
                Next
                clsLookup.Dispose()
            End If
            Return _juvenilleConfinementLengthCodes
        End Get
    End Property

    Public ReadOnly Property JuvenilleProbationLengthCodes() As List(Of SentencingCodeItem)
        Get
            If _juvenilleProbationLengthCodes Is Nothing Then
                Dim clsLookup As New cLookups(_DB, _globals)
                clsLookup.LoadByLookupGroup(cLookup.LookupGroupNames.JuvenilleProbationCode.ToString)
                clsLookup.Sort("DisplayOrder")
                _juvenilleProbationLengthCodes = New List(Of SentencingCodeItem)
                _juvenilleProbationLengthCodes.Add(New SentencingCodeItem("", ""))
                For Each Lookup As cLookup In clsLookup
                    _juvenilleProbationLengthCodes.Add(New SentencingCodeItem(Lookup))
                Next
                clsLookup.Dispose()
            End If
            Return _juvenilleProbationLengthCodes
        End Get
    End Property
    ''' <summary>
    ''' Backed by _juvenilleLicenseSuspendedCodes and the JuvenilleLicenseSuspendedCode lookup
    ''' group, even though the property name refers to license length.
    ''' </summary>
    Public ReadOnly Property JuvenilleDriversLicenseLengthCodes() As List(Of SentencingCodeItem)
        Get
            If _juvenilleLicenseSuspendedCodes Is Nothing Then
                Dim clsLookup As New cLookups(_DB, _globals)
                clsLookup.LoadByLookupGroup(cLookup.LookupGroupNames.JuvenilleLicenseSuspendedCode.ToString)
                clsLookup.Sort("DisplayOrder")
                _juvenilleLicenseSuspendedCodes = New List(Of SentencingCodeItem)
                _juvenilleLicenseSuspendedCodes.Add(New SentencingCodeItem("", ""))
                For Each Lookup As cLookup In clsLookup
                    _juvenilleLicenseSuspendedCodes.Add(New SentencingCodeItem(Lookup))
                Next
                clsLookup.Dispose()
            End If
            Return _juvenilleLicenseSuspendedCodes
        End Get
    End Property


    ''' <summary>
    ''' Clears each cached list that was loaded, then drops the references and the database and
    ''' globals handles.
    ''' </summary>
    Private Sub DisposeObjects()
        ' Clear empties the very List instances the properties returned. Any caller still holding
        ' one of those lists sees it become empty after disposal.
        If _confinementLengthCodesMin IsNot Nothing Then _confinementLengthCodesMin.Clear()
        If _creditTimeServedCodes IsNot Nothing Then _creditTimeServedCodes.Clear()
        If _licenseSuspendedCodes IsNot Nothing Then _licenseSuspendedCodes.Clear()
        If _dLRestrictionCodes IsNot Nothing Then _dLRestrictionCodes.Clear()
        If _probationLengthCodes IsNot Nothing Then _probationLengthCodes.Clear()
        If _juvenilleConfinementLengthCodes IsNot Nothing Then _juvenilleConfinementLengthCodes.Clear()
        If _juvenilleProbationLengthCodes IsNot Nothing Then _juvenilleProbationLengthCodes.Clear()
        If _juvenilleLicenseSuspendedCodes IsNot Nothing Then _juvenilleLicenseSuspendedCodes.Clear()

        _confinementLengthCodesMin = Nothing
        _creditTimeServedCodes = Nothing
        _licenseSuspendedCodes = Nothing
        _dLRestrictionCodes = Nothing
        _probationLengthCodes = Nothing
        _juvenilleConfinementLengthCodes = Nothing
        _juvenilleProbationLengthCodes = Nothing
        _juvenilleLicenseSuspendedCodes = Nothing

        ' Releasing _DB and _globals here means any property that is first read after disposal
        ' would create cLookups with Nothing for both.
        _globals = Nothing
        _DB = Nothing
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' disposedValue makes repeated Dispose calls do nothing after the first one.
        If Not Me.disposedValue Then
            If disposing Then
                DisposeObjects()
            End If
        End If
        ' The flag is set even when disposing is False, so a later call with True would skip
        ' DisposeObjects.
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' GC.SuppressFinalize tells the runtime that finalization is unnecessary once cleanup has
        ' run.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

''' <summary>
''' Name/value pair for a sentencing code, plus the lookup's OBTS code.
''' </summary>
Public Class SentencingCodeItem
    Private _name As String = String.Empty
    Private _value As String = String.Empty
    Private _obtsCode As String = String.Empty
    ''' <summary>
    ''' Used for the blank leading entry. OBTSCode keeps its empty-string default.
    ''' </summary>
    Public Sub New(ByVal n As String, ByVal v As String)
        Name = n
        Value = v
    End Sub

    ''' <summary>
    ''' Copies the lookup's Description into Name, Code into Value, and OBTSCode into OBTSCode.
    ''' </summary>
    Public Sub New(ByVal pLookup As cLookup)
        Name = pLookup.Description
        Value = pLookup.Code
        OBTSCode = pLookup.OBTSCode
    End Sub
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return _value
        End Get
        Set(ByVal value As String)
            _value = value
        End Set
    End Property
    Public Property OBTSCode() As String
        Get
            Return _obtsCode
        End Get
        Set(ByVal value As String)
            _obtsCode = value
        End Set
    End Property
End Class

''' <summary>
''' Mail server settings. The port is held as text and converted only when IsValid runs.
''' </summary>
Public Class SMTPConfig
    ''' <summary>
    ''' Every string starts as String.Empty, so IsValid can call Trim on a new instance without a
    ''' null check. Assigning Nothing to one of them later makes IsValid throw.
    ''' </summary>
    Public Sub New()
        SmtpHost = String.Empty
        SmtpPort = String.Empty
        SmtpUser = String.Empty
        SmtpPassword = String.Empty
        SmtpDomain = String.Empty

        SmtpFromAddress = String.Empty

        SmtpEnableSsl = False
    End Sub

    Public Property SmtpHost As String
    Public Property SmtpPort As String
    Public Property SmtpUser As String
    Public Property SmtpPassword As String
    Public Property SmtpDomain As String

    Public Property SmtpFromAddress As String

    Public Property SmtpEnableSsl As Boolean

    ''' <summary>
    ''' Returns True only when host, user, password and domain are each non-blank after trimming and
    ''' the port converts to a number greater than zero. SmtpFromAddress and SmtpEnableSsl do not
    ''' affect the result.
    ''' </summary>
    Public Function IsValid() As Boolean
        Dim valid As Boolean = True

        ' The initial True is always overwritten by this expression. For example, host "mail" with
        ' port "25" and user "  " gives False, because the trimmed user has length 0. AndAlso
        ' stops at the first failing test, so later fields are not evaluated.
        valid = (SmtpHost.Trim.Length > 0 AndAlso
                            ElvaRo.Conversion.CInt16FromObj(SmtpPort) > 0 AndAlso
                            SmtpUser.Trim.Length > 0 AndAlso
                            SmtpPassword.Trim.Length > 0 AndAlso
                            SmtpDomain.Trim.Length > 0)

        Return valid
    End Function

End Class
