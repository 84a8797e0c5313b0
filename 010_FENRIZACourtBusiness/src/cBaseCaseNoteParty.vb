Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblCaseNoteParty: one field per column that cCaseNoteParty and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseNoteParty", _
              "tblCaseNoteParty", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cCaseNoteParty", _
              CollectionClassName:="cCaseNoteParties", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblCaseNoteParty Table")> _
Public MustInherit Class cBaseCaseNoteParty
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Nothing unless the constructor got a cGlobal other than GlobalsShared; GlobalClass then
    ''' falls back to the shared instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' One field backs both ID and CaseNotePartyID, and it starts at 0 until a key is assigned.
    ''' </summary>
    Protected _CaseNotePartyID As Integer = 0
    Protected _CaseNoteID As Integer = 0
    Protected _PartyID As Integer = 0

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    ''' <summary>
    ''' A pGlobal of Nothing or GlobalsShared leaves _GlobalClass at Nothing, and a pDB of Nothing
    ''' or DataBaseShared leaves _DB_ as the base constructor left it; Init runs only after both
    ''' have been settled.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        Me.Init()
    End Sub

    ''' <summary>
    ''' Leaves _GlobalClass at Nothing, so GlobalClass returns GlobalsShared for rows built this
    ''' way.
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
    Public Overridable ReadOnly Property ParentCaseNoteParties() As cCaseNoteParties
        Get
            ' CType yields Nothing when the row belongs to no collection, and it throws
            ' InvalidCastException if ParentCollection is a collection of some other type.
            Return CType(Me.ParentCollection, cCaseNoteParties)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseNotePartyID
        End Get
        Set(ByVal Value As Integer)
            ' Writing ID stores straight into _CaseNotePartyID and skips ValueChanged and
            ' CaseNotePartyIDChanged, unlike assigning through CaseNotePartyID.
            _CaseNotePartyID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseNotePartyID" field changes.</summary>
    Public Event CaseNotePartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="CaseNotePartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseNotePartyID")> _
    Public Overridable Property CaseNotePartyID() As Integer
        Get
            Return _CaseNotePartyID
        End Get
        Set(ByVal Value As Integer)
            ' When the value is unchanged the setter does nothing, so reassigning the current key
            ' neither calls ValueChanged nor raises the event.
            If _CaseNotePartyID <> Value Then
                ' ValueChanged runs before the field is overwritten, so it receives both values,
                ' e.g. ("CaseNotePartyID", 0, 42) the first time a new row gets key 42.
                Me.ValueChanged("CaseNotePartyID", _CaseNotePartyID, Value)
                _CaseNotePartyID = Value
                ' While _bSuppressDirty is True, the field and the ValueChanged call still update;
                ' only the event is withheld.
                If Not Me._bSuppressDirty Then
                    RaiseEvent CaseNotePartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseNoteID" field changes.</summary>
    Public Event CaseNoteIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CaseNoteID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseNoteID")> _
    Public Overridable Property CaseNoteID() As Integer
        Get
            Return _CaseNoteID
        End Get
        Set(ByVal Value As Integer)
            ' CaseNoteID starts at 0, so assigning 0 to a fresh row counts as no change and
            ' records nothing.
            If _CaseNoteID <> Value Then
                Me.ValueChanged("CaseNoteID", _CaseNoteID, Value)
                _CaseNoteID = Value
                ' The event is raised after _CaseNoteID already holds the new value, so handlers
                ' that read CaseNoteID see the new value.
                If Not Me._bSuppressDirty Then
                    RaiseEvent CaseNoteIDChanged(Me, System.EventArgs.Empty)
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
            If _PartyID <> Value Then
                ' The literal "PartyID" is the same text as the property name and the DBColumn
                ' ColumnName.
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' After base disposal only the global reference is cleared; the ID fields keep their values.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
