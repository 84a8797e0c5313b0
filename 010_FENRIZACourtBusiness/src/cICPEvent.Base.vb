' Maps one row of tblICPEvent onto an abstract item object whose fields are exposed as properties
' carrying column metadata for the FENRIZA base classes. Every column setter follows the same
' path: it exits on an unchanged value, reports the old and new value to the base class through
' ValueChanged, stores the new value, and then raises the matching Changed event unless
' _bSuppressDirty is set. The two-argument constructor keeps a database or cGlobal only when it
' differs from the shared CourtDataLayer instance, so GlobalClass and the base database fall back
' to the shared ones by default. Dispose clears the stored cGlobal after the base cleanup.
Imports FENRIZA.Shared
Imports FENRIZA.SharedRemoting

#Region "Class cBaseICPEvent: FENRIZABaseClassItem"
''' <summary>
''' The table-info attribute names cICPEvent as the row class and cICPEvents as the collection
''' class, which the derived class and partial collection class declared alongside it use; audit and
''' modify tracking are left enabled here.
''' </summary>
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo( _
	"tblICPEvent", "Holds relevant data pertaining to an event that has processed " _
	& "in In Court Processing.", _
	FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Item, _
	FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, _
	ExcludeAudit:=False, ExcludeModify:=False, _
	SingleClassName:="cICPEvent", CollectionClassName:="cICPEvents", _
	IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Holds relevant data pertaining to an event that has processed in In Court Processing. - Individual Row Class for the tblICPEvent Table")> _
Public MustInherit Class cBaseICPEvent
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Private member variables"
	''' <summary>
	''' Stays Nothing unless the constructor receives a cGlobal other than the shared one, so most
	''' objects hold no reference of their own and resolve through GlobalClass.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Backing fields start at 0 and Date.MinValue; because each setter exits on an unchanged
	''' value, assigning these same defaults to a fresh object records no change and raises no
	''' event.
	''' </summary>
	Protected _ICPEventID As Integer = 0
	Protected _EventID As Integer = 0
	''' <summary>
	''' Dates are not nullable, so Date.MinValue is the unset value for the load, unload and
	''' synchronize dates; in VB, comparing a Date with Nothing also compares against Date.MinValue.
	''' </summary>
	Protected _LoadDate As Date = Date.MinValue
	Protected _LoadByUserID As Integer = 0
	Protected _UnloadDate As Date = Date.MinValue
	Protected _UnloadByUserID As Integer = 0
	Protected _SynchronizeDate As Date = Date.MinValue
	Protected _SynchronizeByUserID As Integer = 0
	''' <summary>
	''' Held as Short to match the smallint column; the setter accepts any Short, not only the
	''' values listed in the column description.
	''' </summary>
	Protected _SynchronizeType As Short = 0
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As Date = Date.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Date.MinValue

#End Region

#Region "Public Property Definitions"

	''' <summary>
	''' Gives the per-object cGlobal when one was stored, otherwise the shared CourtDataLayer
	''' instance.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' The two-argument If evaluates the shared fallback only when _GlobalClass is Nothing,
			' so after Dispose clears the field this property returns the shared instance again
			' instead of Nothing.
			Return If(_GlobalClass, CourtDataLayer.GlobalsShared)
		End Get
	End Property

#End Region

#Region "New/ Init/ Dispose"
	''' <summary>
	''' Builds an item bound to a specific database and cGlobal, keeping either only when it is not
	''' the shared instance.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		' VB requires the base constructor to run first, so the base receives pDB before any field
		' here is set.
		MyBase.New(pDB)
		' Passing Nothing or CourtDataLayer.GlobalsShared itself leaves _GlobalClass at Nothing,
		' and GlobalClass still returns the shared instance through its fallback.
		If (Not pGlobal Is Nothing) AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' The explicit assignment to _DB_ is skipped for Nothing and for the shared database.
		If (Not pDB Is CourtDataLayer.DataBaseShared) AndAlso (Not pDB Is Nothing) Then _DB_ = pDB
		' Init runs after the database and cGlobal are chosen; because Init is overridable, a
		' derived override runs here, before the derived class's own constructor body.
		Init()
	End Sub

	''' <summary>
	''' The base is built through its parameterless constructor, and _GlobalClass stays Nothing, so
	''' GlobalClass resolves to the shared instance.
	''' </summary>
	Public Sub New()
		Init()
	End Sub

	''' <summary>
	''' MyBase.Init runs first, so the value assigned to _HasChildTable here wins over any the base
	''' sets.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False
	End Sub


#End Region

#Region "ParentCollection Property"
	''' <summary>
	''' Hidden from data binding and property browsers so that grids and designers do not walk back
	''' up to the owning collection.
	''' </summary>
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentICPEvents() As cICPEvents
		Get
			' DirectCast returns Nothing when ParentCollection is Nothing and throws
			' InvalidCastException when it holds a collection of another type.
			Return DirectCast(ParentCollection, cICPEvents)
		End Get
	End Property
#End Region

#Region "ID Field Property"
	''' <summary>
	''' Overriding "ID" property
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			' ID and ICPEventID share the same backing field, so both always return the same
			' value.
			Return _ICPEventID
		End Get
		Set(ByVal value As Integer)
			' Unlike the ICPEventID setter, this writes the field directly: no ValueChanged call
			' and no ICPEventIDChanged event, so a change made through ID is not reported to the
			' base class.
			_ICPEventID = value
		End Set
	End Property
#End Region

#Region "Object Change Events"
	''' <summary>
	''' Each Changed event is raised only by its own property setter, after the new value is stored
	''' and with EventArgs.Empty, so handlers read the new value from the sender.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the """ & "ICPEventID" & """ property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ICPEventIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "EventID" & """ property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event EventIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "LoadDate" & """ property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event LoadDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "LoadByUserID" & """ property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event LoadByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "UnloadDate" & """ property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event UnloadDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "UnloadByUserID" & """ property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event UnloadByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "SynchronizeDate" & """ property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SynchronizeDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "SynchronizeByUserID" & """ property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SynchronizeByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "SynchronizeType" & """ property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SynchronizeTypeChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "CreateByUserID" & """ property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "CreateDate" & """ property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "ModifyByUserID" & """ property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the """ & "ModifyDate" & """ property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

#End Region

#Region "Database column properties"

#Region "ICPEventID Property - (tblICPEvent.ICPEventID)"

	''' <summary>
	''' This is the only column here marked PrimaryKey:=True, and the only one whose first DBColumn
	''' argument is False.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblICPEvent", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ICPEventID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Primary key for tblICPEvent")> _
	Public Overridable Property ICPEventID() As Integer
		Get
			Return _ICPEventID
		End Get
		Set(ByVal Value As Integer)
			' An unchanged value exits before ValueChanged, so reassigning the current key records
			' nothing and raises nothing.
			If _ICPEventID = Value Then Exit Property
			' Called before the field is overwritten so the base receives the old value; changing
			' the key from 5 to 9 passes ("ICPEventID", 5, 9).
			MyBase.ValueChanged("ICPEventID", _ICPEventID, Value)
			_ICPEventID = Value
			' With _bSuppressDirty set, the value is still stored and ValueChanged still runs;
			' only the Changed event is skipped.
			If _bSuppressDirty Then Exit Property
			RaiseEvent ICPEventIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
#End Region

#Region "EventID Property - (tblICPEvent.EventID)"

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblEvent of the event that was loaded.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EventID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("ID from tblEvent of the event that was loaded.")> _
	Public Overridable Property EventID() As Integer
		Get
			Return _EventID
		End Get
		Set(ByVal Value As Integer)
			' Same compare, report, store, notify order as ICPEventID; moving the assignment above
			' ValueChanged would pass the new value as the old one.
			If _EventID = Value Then Exit Property
			MyBase.ValueChanged("EventID", _EventID, Value)
			_EventID = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent EventIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
#End Region

#Region "LoadDate Property - (tblICPEvent.LoadDate)"

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the event was loaded.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="LoadDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Date the event was loaded.")> _
	Public Overridable Property LoadDate() As Date
		Get
			Return _LoadDate
		End Get
		Set(ByVal Value As Date)
			' Date equality compares ticks, so a value differing only by milliseconds counts as a
			' change and is reported.
			If _LoadDate = Value Then Exit Property
			MyBase.ValueChanged("LoadDate", _LoadDate, Value)
			_LoadDate = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent LoadDateChanged(Me, EventArgs.Empty)
		End Set
	End Property
#End Region

#Region "LoadByUserID Property - (tblICPEvent.LoadByUserID)"

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblParty of the user that loaded the event.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="LoadByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("ID from tblParty of the user that loaded the event.")> _
	Public Overridable Property LoadByUserID() As Integer
		Get
			Return _LoadByUserID
		End Get
		Set(ByVal Value As Integer)
			' Assigning 0 to a freshly created object exits here, since 0 is already the default.
			If _LoadByUserID = Value Then Exit Property
			MyBase.ValueChanged("LoadByUserID", _LoadByUserID, Value)
			_LoadByUserID = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent LoadByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
#End Region

#Region "UnloadDate Property - (tblICPEvent.UnloadDate)"

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the event was unloaded.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="UnloadDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Date the event was unloaded.")> _
	Public Overridable Property UnloadDate() As Date
		Get
			Return _UnloadDate
		End Get
		Set(ByVal Value As Date)
			' Setting UnloadDate back to Date.MinValue is reported like any other change, because
			' only equality with the stored value stops the setter.
			If _UnloadDate = Value Then Exit Property
			MyBase.ValueChanged("UnloadDate", _UnloadDate, Value)
			_UnloadDate = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent UnloadDateChanged(Me, EventArgs.Empty)
		End Set
	End Property
#End Region

#Region "UnloadByUserID Property - (tblICPEvent.UnloadByUserID)"

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblParty of the user that unloaded the event.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="UnloadByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("ID from tblParty of the user that unloaded the event.")> _
	Public Overridable Property UnloadByUserID() As Integer
		Get
			Return _UnloadByUserID
		End Get
		Set(ByVal Value As Integer)
			If _UnloadByUserID = Value Then Exit Property
			MyBase.ValueChanged("UnloadByUserID", _UnloadByUserID, Value)
			_UnloadByUserID = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent UnloadByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
#End Region

#Region "SynchronizeDate Property - (tblICPEvent.SynchronizeDate)"

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the event was synchronized with the live database.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SynchronizeDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Date the event was synchronized with the live database.")> _
	Public Overridable Property SynchronizeDate() As Date
		Get
			Return _SynchronizeDate
		End Get
		Set(ByVal Value As Date)
			If _SynchronizeDate = Value Then Exit Property
			MyBase.ValueChanged("SynchronizeDate", _SynchronizeDate, Value)
			_SynchronizeDate = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent SynchronizeDateChanged(Me, EventArgs.Empty)
		End Set
	End Property
#End Region

#Region "SynchronizeByUserID Property - (tblICPEvent.SynchronizeByUserID)"

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblParty of the user that synchronized the event.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SynchronizeByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("ID from tblParty of the user that synchronized the event.")> _
	Public Overridable Property SynchronizeByUserID() As Integer
		Get
			Return _SynchronizeByUserID
		End Get
		Set(ByVal Value As Integer)
			If _SynchronizeByUserID = Value Then Exit Property
			MyBase.ValueChanged("SynchronizeByUserID", _SynchronizeByUserID, Value)
			_SynchronizeByUserID = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent SynchronizeByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
#End Region


#Region "SynchronizeType Property - (tblICPEvent.SynchronizeType)"

	''' <summary>
	''' The column description lists 0, 1 and 2, and a new object starts at 0 through the field
	''' default, not through any database default.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="How the event was synchronized.  0 = Immediate (ONLINE); 1 = Continuous (Service); 2 = Bulk (one time usually after the event has concluded)", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="SynchronizeType")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("How the event was synchronized.  0 = Immediate (ONLINE); 1 = Continuous (Service); 2 = Bulk (one time usually after the event has concluded)")> _
	Public Overridable Property SynchronizeType() As Short
		Get
			Return _SynchronizeType
		End Get
		Set(ByVal Value As Short)
			' Short comparison; changing from 0 to 2 calls ValueChanged with ("SynchronizeType",
			' 0, 2) before storing 2.
			If _SynchronizeType = Value Then Exit Property
			MyBase.ValueChanged("SynchronizeType", _SynchronizeType, Value)
			_SynchronizeType = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent SynchronizeTypeChanged(Me, EventArgs.Empty)
		End Set
	End Property
#End Region


#Region "CreateByUserID Property - (tblICPEvent.CreateByUserID)"

	''' <summary>
	''' The DefaultValue text is column metadata only; the in-memory field starts at 0 regardless of
	''' it.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID = Value Then Exit Property
			MyBase.ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
#End Region

#Region "CreateDate Property - (tblICPEvent.CreateDate)"

	''' <summary>
	''' The "(getdate())" DefaultValue is the database's default expression held as metadata; until
	''' a value is assigned, CreateDate reads as Date.MinValue in memory.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			If _CreateDate = Value Then Exit Property
			MyBase.ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
		End Set
	End Property
#End Region

#Region "ModifyByUserID Property - (tblICPEvent.ModifyByUserID)"

	''' <summary>
	''' ModifyByUserID uses the same "((0))" metadata default as CreateByUserID, and its setter
	''' follows the same sequence.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID = Value Then Exit Property
			MyBase.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
#End Region

#Region "ModifyDate Property - (tblICPEvent.ModifyDate)"

	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			' As with the other columns, identical ticks exit early, so writing back the same
			' timestamp after a reload raises no ModifyDateChanged.
			If _ModifyDate = Value Then Exit Property
			MyBase.ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value
			If _bSuppressDirty Then Exit Property
			RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
		End Set
	End Property
#End Region

#End Region

#Region "Destructor"
	''' <summary>
	''' Calls the base class dispose function, then sets the global
	''' pointer to nothing, in order to avoid an accidental recursive
	''' situation in garbage collection.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		' The base cleanup runs while _GlobalClass is still set, so anything it does through
		' GlobalClass still sees the per-object instance.
		MyBase.Dispose(disposing)
		' Clearing the field only drops this object's reference; later reads of GlobalClass return
		' the shared instance.
		_GlobalClass = Nothing
	End Sub
#End Region

End Class

#End Region
