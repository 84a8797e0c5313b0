Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblAppealParty: one field per column that cAppealParty and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblAppealParty", _
              "tblAppealParty", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cAppealParty", _
              CollectionClassName:="cAppealPartys", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblAppealParty Table")> _
Public MustInherit Class cBaseAppealParty
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' This holds a cGlobal only when a non-shared one was passed to the constructor. Otherwise
    ''' GlobalClass falls back to GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' The backing fields start at 0 or an empty string until a load or a setter fills them in.
    ''' </summary>
    Protected _AppealPartyID As Integer = 0
    Protected _AppealID As Integer = 0
    Protected _PartyID As Integer = 0
    Protected _PartyType As String = String.Empty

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

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' A Nothing or shared database is not stored here, so _DB_ keeps what the base constructor
        ' gave it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init is called after the global and database references are stored.
        Me.Init()
    End Sub

    Public Sub New()
        ' This constructor leaves both references unset, so this instance uses the shared globals
        ' and database.
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentAppealPartys() As cAppealPartys
        Get
            ' The result is Nothing when the item has no parent collection. CType throws
            ' InvalidCastException if the parent is some other collection type.
            Return CType(Me.ParentCollection, cAppealPartys)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' ID reads and writes the same field as AppealPartyID. Setting it through ID skips
            ' ValueChanged and the AppealPartyIDChanged event.
            Return _AppealPartyID
        End Get
        Set(ByVal Value As Integer)
            _AppealPartyID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "AppealPartyID" field changes.</summary>
    Public Event AppealPartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="AppealPartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AppealPartyID")> _
    Public Overridable Property AppealPartyID() As Integer
        Get
            Return _AppealPartyID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value does nothing, so no change is recorded and no event is
            ' raised.
            If _AppealPartyID <> Value Then
                ' ValueChanged is called with the old and the new value before the field is
                ' overwritten.
                Me.ValueChanged("AppealPartyID", _AppealPartyID, Value)
                _AppealPartyID = Value
                ' When _bSuppressDirty is set the change is still passed to ValueChanged, but the
                ' event is not raised.
                If Not Me._bSuppressDirty Then
                    RaiseEvent AppealPartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "AppealID" field changes.</summary>
    Public Event AppealIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="AppealID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AppealID")> _
    Public Overridable Property AppealID() As Integer
        Get
            Return _AppealID
        End Get
        Set(ByVal Value As Integer)
            ' The same pattern applies here: an equal value is ignored, and ValueChanged runs
            ' before the assignment.
            If _AppealID <> Value Then
                Me.ValueChanged("AppealID", _AppealID, Value)
                _AppealID = Value
                If Not Me._bSuppressDirty Then
                    ' The event is raised only after the new AppealID is stored, so handlers read
                    ' the updated value.
                    RaiseEvent AppealIDChanged(Me, System.EventArgs.Empty)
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
            ' Setting the same PartyID again records nothing and raises no event.
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyType" field changes.</summary>
    Public Event PartyTypeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="PartyType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PartyType")> _
    Public Overridable Property PartyType() As String
        Get
            Return _PartyType
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as equal to an empty string. Assigning Nothing
            ' over an empty PartyType, or the reverse, is therefore not counted as a change.
            If _PartyType <> Value Then
                Me.ValueChanged("PartyType", _PartyType, Value)
                _PartyType = Value
                If Not Me._bSuppressDirty Then
                    ' Handlers run after the field is updated, and only when dirty tracking is not
                    ' suppressed.
                    RaiseEvent PartyTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The base dispose runs first, and then the reference to this instance's globals is
        ' released.
        _GlobalClass = Nothing
    End Sub

End Class
