Imports System.ComponentModel
Imports System.Data.SqlClient
Imports FENRIZA.Utilities
Imports System.Runtime.Serialization.Formatters.Binary
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' One tblCaseEventCaseParty row. ID and CaseEventCasePartyID read and write the same field,
''' _CaseEventCasePartyID.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCaseEventCaseParty", "Links CaseParty participants to a CaseEvent record", FENRIZATableInfo.eClassType.eTable, FENRIZATableInfo.eCollectionOrItem.eItem, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseEventCaseParty", CollectionClassName:="cCaseEventCaseParties", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents")> _
<System.ComponentModel.Description("Links CaseParty participants to a CaseEvent record - Individual Row Class for the tblCaseEventCaseParty Table")> _
Public MustInherit Class cBaseCaseEventCaseParty
    Inherits FENRIZABaseClassItem

    ' Some features are disabled when not run as a member of the collection


    ' Class can be used as a Item only - NEVER as a collection (so no Collection code here)

#Region "VB CodeGen - Protected Variables for Properties, GlobalPointer, FK Parent Pointers (if any)"

    ' **** These are Protected variables that should be ok in most usual CodeGens,
    ' but THEY MAY HAVE TO BE EDITED OR RE-ENTERED to match any manual changes

    ' jjjjj GlobalPointer 
    Protected _GlobalClass As cGlobal = Nothing

    ' Underlying Protected Variables for the database columns
    ' kkkkk Column Protected Variables 
    Protected _CaseEventCasePartyID As Int32 = 0
    ''' <summary>
    ''' All key fields start at 0 until they are assigned or loaded.
    ''' </summary>
    Protected _CaseEventID As Int32 = 0
    Protected _CasePartyID As Int32 = 0
    ''' <summary>
    ''' DateTime.MinValue marks a date not yet assigned. It lies below the range of the SQL
    ''' Server datetime type that these columns map to.
    ''' </summary>
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _CreateByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Int32 = 0

    ' kkkkk GlobalShared or CallContext Style (for SharedRemoting)
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A global is stored only when the constructor received a non-shared one.
            ' Otherwise, and after Dispose, CourtDataLayer.GlobalsShared is returned.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "VB CodeGen - Collection Class Creation / Init - Only executed if part of the Collection Class"
    ' Used as the standard constructor for a single item - (pGlobal is allways nothing unless you create a item class directly)
    ' iiiii One Item Constructor for a single item class (normally created only via a collection class)
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Nothing or the shared global leaves _GlobalClass empty, so GlobalClass tracks the
        ' shared value.
        If Not (pGlobal Is Nothing OrElse pGlobal Is CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
        ' _DB_ is set only for a database that is neither the shared one nor Nothing.
        If Not (pDB Is CourtDataLayer.DataBaseShared OrElse pDB Is Nothing) Then _DB_ = pDB
        ' Init runs after both assignments, so an override can already use them.
        Init()
    End Sub

    ' Used as the standard constructor for a single item - (pGlobal is allways nothing unless you create a item class directly)
    ' iiiii One Item Constructor for a single item class (normally created only via a collection class)
    Public Sub New()
        ' No global is stored here, so GlobalClass always returns the shared global.
        MyBase.New()
        Init()
    End Sub

#Region "VB CodeGen - Init() - Includes defaults for Properties Only"

    Public Overrides Sub Init()
        MyBase.Init()
        ' Assigned after MyBase.Init, so whatever the base sets is overwritten with False.
        _HasChildTable = False

    End Sub

#End Region


#End Region

#Region "VB CodeGen - ParentCollection Property - only for Collection Items"

    ' kkkkk Parent Collection 
    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseEventCaseParties() As cCaseEventCaseParties
        Get
            ' Nothing when the item has no parent collection. CType throws
            ' InvalidCastException if ParentCollection holds a collection of another type.
            Return CType(ParentCollection, cCaseEventCaseParties)
        End Get
    End Property

#End Region

#Region "VB CodeGen - Implement the Identity, LookupTableLink and DisplayMember Interface Properties"


    ' You MUST IMPLEMENT the Identity Int32 ID Property if Your Class is a Member of a Collection

#Region "VB CodeGen - Identity Column Implementation for IPTGIdentityInterface.ID - always implement if member of Collection"

    ' jjjjj ID Column for IPTGIdentityInterface - required if a member of a collection 
    Public Overrides Property ID() As Int32
        Get
            Return _CaseEventCasePartyID
        End Get
        Set(ByVal Value As Int32)
            ' Writes the field directly. Unlike the CaseEventCasePartyID setter, it skips
            ' ValueChanged and the change event.
            _CaseEventCasePartyID = Value
        End Set
    End Property

#End Region

#End Region

#Region "VB CodeGen - Events for DB Columns"
    ' Add any events that go with the DB Columns here - if you remove the events, add them back before doing a full binary compile


    ' kkkkk Events for DB Columns 
    ' Primary Key - CaseEventCasePartyIDChanged 
    <Description("Event fired when the value in the ""CaseEventCasePartyID"" property changes."), Category("Field Change Events")> _
    Public Event CaseEventCasePartyIDChanged As EventHandler
    ' CaseEventIDChanged Event 
    <Description("Event fired when the value in the ""CaseEventID"" property changes."), Category("Field Change Events")> _
    Public Event CaseEventIDChanged As EventHandler
    ' CasePartyIDChanged Event 
    <Description("Event fired when the value in the ""CasePartyID"" property changes."), Category("Field Change Events")> _
    Public Event CasePartyIDChanged As EventHandler
    ' CreateDateChanged Event 
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    ' CreateByUserIDChanged Event 
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    ' ModifyDateChanged Event 
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
    ' ModifyByUserIDChanged Event 
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

#End Region

#Region "VB CodeGen - Property for each DB Column - Uses Backing Variables Created above"

    ' Primary Key - CaseEventCasePartyID 
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseEventCaseParty.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseEventCasePartyID"), Category("Database Fields"), Description("Primary key/identity field for tblCaseEventCaseParty.")> _
    Public Overridable Property CaseEventCasePartyID() As Int32
        Get
            Return _CaseEventCasePartyID
        End Get
        Set(ByVal Value As Int32)
            ' Assigning the current value does nothing: there is no ValueChanged call and no
            ' event.
            If Not (_CaseEventCasePartyID = Value) Then
                ' Called before the field is updated, so it receives both the old and the new
                ' value. It runs even while _bSuppressDirty is set.
                ValueChanged("CaseEventCasePartyID", _CaseEventCasePartyID, Value)
                _CaseEventCasePartyID = Value
                ' Raised after the field update, so handlers read the new value.
                ' _bSuppressDirty silences only the event, not ValueChanged.
                If Not _bSuppressDirty Then RaiseEvent CaseEventCasePartyIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' CaseEventID 
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseEventID from tblCaseEvent to link the CaseEvent to the CaseParty participant", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseEventID"), Category("Database Fields"), Description("CaseEventID from tblCaseEvent to link the CaseEvent to the CaseParty participant")> _
    Public Overridable Property CaseEventID() As Int32
        Get
            Return _CaseEventID
        End Get
        Set(ByVal Value As Int32)
            ' Same pattern as CaseEventCasePartyID: no effect for an equal value, ValueChanged
            ' with old and new values, then the event unless _bSuppressDirty is set.
            If Not (_CaseEventID = Value) Then
                ValueChanged("CaseEventID", _CaseEventID, Value)
                _CaseEventID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseEventIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' CasePartyID 
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CasePartyID from tblCaseParty to link the CaseParty paticipant to the CaseEvent", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePartyID"), Category("Database Fields"), Description("CasePartyID from tblCaseParty to link the CaseParty paticipant to the CaseEvent")> _
    Public Overridable Property CasePartyID() As Int32
        Get
            Return _CasePartyID
        End Get
        Set(ByVal Value As Int32)
            ' Same change pattern as CaseEventCasePartyID.
            If Not (_CasePartyID = Value) Then
                ValueChanged("CasePartyID", _CasePartyID, Value)
                _CasePartyID = Value
                If Not _bSuppressDirty Then RaiseEvent CasePartyIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' CreateDate 
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime equality compares ticks only, so values that differ only in Kind count
            ' as equal and fire no event.
            If Not (_CreateDate = Value) Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' CreateByUserID 
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID that created this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), Description("PartyID that created this record")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Same change pattern as CaseEventCasePartyID.
            If Not (_CreateByUserID = Value) Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' ModifyDate 
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was last modified", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), Description("The date/time this record was last modified")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Same change pattern as CaseEventCasePartyID, including the tick-only DateTime
            ' comparison.
            If Not (_ModifyDate = Value) Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' ModifyByUserID 
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID that last modified this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("PartyID that last modified this record")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Same change pattern as CaseEventCasePartyID.
            If Not (_ModifyByUserID = Value) Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property


#End Region

#Region "VB CodeGen - Code for Dispose() - Make sure all 'Parent' type Items and Disposable GlobalPointers and Disposable pointers are set to Nothing in the Dispose code"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base cleanup runs first. The global reference is then dropped, after which
        ' GlobalClass returns the shared global.
        MyBase.Dispose(disposing)

        ' kkkkk Dispose Global Pointer 
        _GlobalClass = Nothing

    End Sub
#End Region


End Class
