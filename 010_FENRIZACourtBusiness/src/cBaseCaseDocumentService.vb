Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblCaseDocumentService: one field per column that cCaseDocumentService and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseDocumentService", _
              "tblCaseDocumentService", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cCaseDocumentService", _
              CollectionClassName:="cCaseDocumentServices", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblCaseDocumentService Table")> _
Public MustInherit Class cBaseCaseDocumentService
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Filled only by the two-argument constructor, and only when it is given a cGlobal that is not
    ''' GlobalsShared; Dispose resets it to Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Key field read and written by both ID and CaseDocumentServiceID, so the two properties
    ''' always report the same number.
    ''' </summary>
    Protected _CaseDocumentServiceID As Integer = 0
    Protected _CaseEmailDocumentID As Integer = 0
    Protected _PartyID As Integer = 0
    ''' <summary>
    ''' Starts at Date.MinValue, and it keeps that value until a date is assigned or loaded.
    ''' </summary>
    Protected _ServiceEmailSentDate As Date = Date.MinValue
    ''' <summary>
    ''' Starts as String.Empty rather than Nothing, so reading it before any assignment gives an
    ''' empty string.
    ''' </summary>
    Protected _ToEmailAddress As String = String.Empty

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Prefers the instance's own cGlobal and otherwise falls back to GlobalsShared, so
            ' callers never have to check for Nothing themselves.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Nothing or the shared cGlobal leaves the field empty; only a distinct cGlobal is kept
        ' per instance.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' A database is stored in _DB_ only when it is non-null and not DataBaseShared; otherwise
        ' the base class keeps whatever MyBase.New set up.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init is called after both overrides are stored, so it runs with the per-instance
        ' database and cGlobal already in place.
        Me.Init()
    End Sub

    ''' <summary>
    ''' Relies on the base defaults, so this instance resolves GlobalClass to GlobalsShared.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseDocumentServices() As cCaseDocumentServices
        Get
            ' Gives Nothing when the row belongs to no collection; a parent of any other
            ' collection type makes CType throw InvalidCastException.
            Return CType(Me.ParentCollection, cCaseDocumentServices)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseDocumentServiceID
        End Get
        Set(ByVal Value As Integer)
            ' Sets the key without ValueChanged or the change event; code that needs either of
            ' those should assign CaseDocumentServiceID instead.
            _CaseDocumentServiceID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseDocumentServiceID" field changes.</summary>
    Public Event CaseDocumentServiceIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="CaseDocumentServiceID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseDocumentServiceID")> _
    Public Overridable Property CaseDocumentServiceID() As Integer
        Get
            Return _CaseDocumentServiceID
        End Get
        Set(ByVal Value As Integer)
            ' A write of an equal value is skipped entirely, so re-saving an unchanged key never
            ' raises CaseDocumentServiceIDChanged.
            If _CaseDocumentServiceID <> Value Then
                ' The old value is passed before the field is overwritten, so ValueChanged sees
                ' the pair (old, new), for example (0, 37) the first time a new row gets key 37.
                Me.ValueChanged("CaseDocumentServiceID", _CaseDocumentServiceID, Value)
                _CaseDocumentServiceID = Value
                ' The suppress flag silences only the event; the field and the ValueChanged call
                ' go through regardless.
                If Not Me._bSuppressDirty Then
                    RaiseEvent CaseDocumentServiceIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseEmailDocumentID" field changes.</summary>
    Public Event CaseEmailDocumentIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CaseEmailDocumentID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseEmailDocumentID")> _
    Public Overridable Property CaseEmailDocumentID() As Integer
        Get
            Return _CaseEmailDocumentID
        End Get
        Set(ByVal Value As Integer)
            ' Example: a document ID moving from 5 to 9 calls ValueChanged with (5, 9), stores 9
            ' and then raises CaseEmailDocumentIDChanged unless events are suppressed.
            If _CaseEmailDocumentID <> Value Then
                Me.ValueChanged("CaseEmailDocumentID", _CaseEmailDocumentID, Value)
                _CaseEmailDocumentID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CaseEmailDocumentIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyID" field changes.</summary>
    Public Event PartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="PartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyID")> _
    Public Overridable Property PartyID() As Integer
        Get
            Return _PartyID
        End Get
        Set(ByVal Value As Integer)
            ' Equal party IDs short-circuit here, so handlers of PartyIDChanged fire only on a
            ' real change.
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ServiceEmailSentDate" field changes.</summary>
    Public Event ServiceEmailSentDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="ServiceEmailSentDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ServiceEmailSentDate")> _
    Public Overridable Property ServiceEmailSentDate() As Date
        Get
            Return _ServiceEmailSentDate
        End Get
        Set(ByVal Value As Date)
            ' Date comparison is exact to the tick, so two values on the same day but at different
            ' times count as a change.
            If _ServiceEmailSentDate <> Value Then
                ' On the first assignment, ValueChanged receives Date.MinValue as the old value.
                Me.ValueChanged("ServiceEmailSentDate", _ServiceEmailSentDate, Value)
                _ServiceEmailSentDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ServiceEmailSentDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ToEmailAddress" field changes.</summary>
    Public Event ToEmailAddressChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="ToEmailAddress", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ToEmailAddress")> _
    Public Overridable Property ToEmailAddress() As String
        Get
            Return _ToEmailAddress
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as equal to String.Empty, so assigning Nothing
            ' to an empty address is ignored and the field stays String.Empty.
            If _ToEmailAddress <> Value Then
                Me.ValueChanged("ToEmailAddress", _ToEmailAddress, Value)
                _ToEmailAddress = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ToEmailAddressChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Base disposal runs first, and clearing _GlobalClass afterwards turns GlobalClass back to
    ''' GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
