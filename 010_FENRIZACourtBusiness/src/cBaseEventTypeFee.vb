' Defines the abstract row class for the tblEventTypeFee link table, holding one event-type-to-fee
' pairing with its audit columns. Each column has a protected backing field, an overridable
' property tagged with DBColumn metadata, and a matching change event. Every setter follows the
' same order: skip if the value is equal, record the change through ValueChanged, store it, then
' raise the event unless _bSuppressDirty is set. The constructors keep a database or global object
' in instance fields only when it differs from the shared one in CourtDataLayer, so GlobalClass
' can fall back to the shared instance.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


#Region "cBaseEventTypeFee Class"
<Serializable, _
 FENRIZATableInfo("tblEventTypeFee", "(tblEventTypeFee table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.LinkTable, FENRIZATableInfo.eCollectionOrItem.Item, _
     SingleClassName:="cEventTypeFee", CollectionClassName:="cEventTypeFees", HasGlobalPointer:=True), _
 Category("Foreign Parents"), Description("(tblEventTypeFee table has no MS_Description Extended Property) - Individual Row Class for the tblEventTypeFee Table")> _
Public MustInherit Class cBaseEventTypeFee
   Inherits FENRIZABaseClassItem

   ''' <summary>
   ''' Stays Nothing while the shared global object is in use, which lets GlobalClass return
   ''' CourtDataLayer.GlobalsShared instead.
   ''' </summary>
   Protected _GlobalClass As cGlobal = Nothing
''' <summary>
''' Backing fields for the table columns: the integers start at 0, AutoAssess at False and both
''' dates at Date.MinValue until a value is assigned.
''' </summary>
Protected _EventTypeFeeID As Integer = 0
Protected _EventTypeID As Integer = 0
Protected _FeeID As Integer = 0
Protected _AutoAssess As Boolean = false
Protected _CreateByUserID As Integer = 0
Protected _CreateDate As Date = Date.MinValue
Protected _ModifyByUserID As Integer = 0
Protected _ModifyDate As Date = Date.MinValue

''' <summary>
''' Returns the global object the constructor stored, or the shared one when none was stored, so
''' callers need not check which was passed in.
''' </summary>
Public ReadOnly Property GlobalClass() As cGlobal
	Get
		If _GlobalClass IsNot Nothing Then Return _GlobalClass
		Return CourtDataLayer.GlobalsShared
	End Get
End Property

   Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
       MyBase.New(pDB)
       ' A global object is kept only when it is distinct from the shared one. Passing Nothing or
       ' GlobalsShared leaves _GlobalClass as Nothing, and GlobalClass then resolves to the shared
       ' instance.
       If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
       ' The database follows the same rule: _DB_ is assigned here only when pDB is neither
       ' Nothing nor the shared database.
       If Not pDB Is CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
       ' Both constructors end with Init, so the _HasChildTable setting applies whichever one is
       ' used.
       Init()
   End Sub

   Public Sub New()
       MyBase.New()
       Init()
   End Sub

   Public Overrides Sub Init()
       MyBase.Init()
       ' Set after MyBase.Init so that this value takes precedence over anything the base Init
       ' assigns.
       _HasChildTable = false
   End Sub

   <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
   Public Overridable Readonly Property ParentEventTypeFees() As cEventTypeFees
       Get
           ' CType returns Nothing when there is no parent collection, and throws
           ' InvalidCastException if the parent is a collection of another type.
           Return CType(ParentCollection, cEventTypeFees)
       End Get
   End Property

#Region "Simple Properties"
   ''' <summary>
   ''' Property for Primary Key - Linkback to Collection
   ''' </summary>
   ''' <remarks>Readability Helper</remarks>    
   Public Overrides Property ID() As Integer
       Get
           Return _EventTypeFeeID
       End Get
       Set(ByVal value As Integer)
           ' Writes the key field directly. Unlike the EventTypeFeeID setter, it skips the
           ' equality check, ValueChanged and the EventTypeFeeIDChanged event, so assignments made
           ' through ID are not recorded as changes.
           _EventTypeFeeID = value
       End Set
   End Property

   <Description("Event fired when the value in the ""EventTypeFeeID"" property changes."), Category("Field Change Events")> _
   Public Event EventTypeFeeIDChanged As EventHandler
   <Description("Event fired when the value in the ""EventTypeID"" property changes."), Category("Field Change Events")> _
   Public Event EventTypeIDChanged As EventHandler
   <Description("Event fired when the value in the ""FeeID"" property changes."), Category("Field Change Events")> _
   Public Event FeeIDChanged As EventHandler
   <Description("Event fired when the value in the ""AutoAssess"" property changes."), Category("Field Change Events")> _
   Public Event AutoAssessChanged As EventHandler
   <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
   Public Event CreateByUserIDChanged As EventHandler
   <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
   Public Event CreateDateChanged As EventHandler
   <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
   Public Event ModifyByUserIDChanged As EventHandler
   <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
   Public Event ModifyDateChanged As EventHandler

<DBColumn(False, DbType.Int32, PrimaryKey:=True, _
 Description:="Primary Key of table", MaxLength:=4, DefaultValue:="", ColumnName:="EventTypeFeeID", NativeType:="int", OBTS:=False), _
 Category("Database Fields"), Description("Primary Key of table")> _
   Public Overridable Property EventTypeFeeID() As Integer
	Get
		Return _EventTypeFeeID
	End Get
	Set(ByVal Value As Integer)
		' An equal value exits before anything is recorded. Otherwise ValueChanged receives the
		' old and new values before the field is overwritten, because the old value is gone once
		' the assignment runs.
		If _EventTypeFeeID = Value Then Exit Property
		ValueChanged("EventTypeFeeID", _EventTypeFeeID, Value)
		_EventTypeFeeID = Value
           ' _bSuppressDirty only silences the event, since the change has already been passed to
           ' ValueChanged and stored. For example, going from 0 to 7 with suppression on leaves 7
           ' in the field and a recorded change, but raises nothing.
           If _bSuppressDirty Then Exit Property
           RaiseEvent EventTypeFeeIDChanged(Me, EventArgs.Empty)
       End Set
End Property

<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
 Description:="Links to EventType table", MaxLength:=4, DefaultValue:="", ColumnName:="EventTypeID", NativeType:="int", OBTS:=False), _
 Category("Database Fields"), Description("Links to EventType table")> _
   Public Overridable Property EventTypeID() As Integer
	Get
		Return _EventTypeID
	End Get
	Set(ByVal Value As Integer)
		If _EventTypeID = Value Then Exit Property
		ValueChanged("EventTypeID", _EventTypeID, Value)
		_EventTypeID = Value
           If _bSuppressDirty Then Exit Property
           RaiseEvent EventTypeIDChanged(Me, EventArgs.Empty)
       End Set
End Property

<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
 Description:="Links to tblFee Table", MaxLength:=4, DefaultValue:="", ColumnName:="FeeID", NativeType:="int", OBTS:=False), _
 Category("Database Fields"), Description("Links to tblFee Table")> _
   Public Overridable Property FeeID() As Integer
	Get
		Return _FeeID
	End Get
	Set(ByVal Value As Integer)
		' Example: with _FeeID at 5, assigning 5 again returns here with no ValueChanged call and
		' no FeeIDChanged event. Assigning 9 records (5, 9), stores 9 and raises FeeIDChanged.
		If _FeeID = Value Then Exit Property
		ValueChanged("FeeID", _FeeID, Value)
		_FeeID = Value
           If _bSuppressDirty Then Exit Property
           RaiseEvent FeeIDChanged(Me, EventArgs.Empty)
       End Set
End Property

<DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
 Description:="Determines whether to auto assess the fee when its added", MaxLength:=1, DefaultValue:="", ColumnName:="AutoAssess", NativeType:="bit", OBTS:=False), _
 Category("Database Fields"), Description("Determines whether to auto assess the fee when its added")> _
   Public Overridable Property AutoAssess() As Boolean
	Get
		Return _AutoAssess
	End Get
	Set(ByVal Value As Boolean)
		' Because the default is False, assigning False to a fresh row records nothing; only True
		' counts as a change.
		If _AutoAssess = Value Then Exit Property
		ValueChanged("AutoAssess", _AutoAssess, Value)
		_AutoAssess = Value
           If _bSuppressDirty Then Exit Property
           RaiseEvent AutoAssessChanged(Me, EventArgs.Empty)
       End Set
End Property

<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
 Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", ColumnName:="CreateByUserID", NativeType:="int", OBTS:=False), _
 Category("Database Fields"), Description("Party ID that created this record.")> _
   Public Overridable Property CreateByUserID() As Integer
	Get
		Return _CreateByUserID
	End Get
	Set(ByVal Value As Integer)
		If _CreateByUserID = Value Then Exit Property
		ValueChanged("CreateByUserID", _CreateByUserID, Value)
		_CreateByUserID = Value
           If _bSuppressDirty Then Exit Property
           RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
       End Set
End Property

<DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
 Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", ColumnName:="CreateDate", NativeType:="datetime", OBTS:=False), _
 Category("Database Fields"), Description("The date/time this record was created.")> _
   Public Overridable Property CreateDate() As Date
	Get
		Return _CreateDate
	End Get
	Set(ByVal Value As Date)
		' Dates are compared by exact value, so a fresh row holding Date.MinValue records a change
		' on the first real date assigned.
		If _CreateDate = Value Then Exit Property
		ValueChanged("CreateDate", _CreateDate, Value)
		_CreateDate = Value
           If _bSuppressDirty Then Exit Property
           RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
       End Set
End Property

<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
 Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", ColumnName:="ModifyByUserID", NativeType:="int", OBTS:=False), _
 Category("Database Fields"), Description("Party ID that last modified this record.")> _
   Public Overridable Property ModifyByUserID() As Integer
	Get
		Return _ModifyByUserID
	End Get
	Set(ByVal Value As Integer)
		If _ModifyByUserID = Value Then Exit Property
		ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
		_ModifyByUserID = Value
           If _bSuppressDirty Then Exit Property
           RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
       End Set
End Property

<DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
 Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", ColumnName:="ModifyDate", NativeType:="datetime", OBTS:=False), _
 Category("Database Fields"), Description("The last date/time this record was modified.")> _
   Public Overridable Property ModifyDate() As Date
	Get
		Return _ModifyDate
	End Get
	Set(ByVal Value As Date)
		If _ModifyDate = Value Then Exit Property
		ValueChanged("ModifyDate", _ModifyDate, Value)
		_ModifyDate = Value
           If _bSuppressDirty Then Exit Property
           RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
       End Set
End Property
#End Region

   Protected Overrides Sub Dispose(disposing As Boolean)
       MyBase.Dispose(disposing)
       ' Cleared after the base disposal, so a later read of GlobalClass falls back to the shared
       ' global object.
       _GlobalClass = Nothing
   End Sub

End Class
#End Region
