Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data.Common
Imports System.ComponentModel

''' <summary>
''' Base collection for tblCaseReopenCaseParty rows. It is MustInherit, so callers use the
''' cCaseReopenCasePartys subclass.
''' </summary>
<FENRIZATableInfo("tblCaseReopenCaseParty", _
		"Information linking Case Parties to specific reopen instances", _
		FENRIZATableInfo.eClassType.OneToMany, _
		FENRIZATableInfo.eCollectionOrItem.Collection, _
		SingleClassName:="cCaseReopenCaseParty", _
		CollectionClassName:="cCaseReopenCasePartys", _
		HasGlobalPointer:=True, _
		IsAdminClass:=False, _
		ExcludeAudit:=False, _
		ExcludeModify:=False, _
		IsSettingsClass:=False _
		)> _
<System.Serializable(), _
Description("Collection of cCaseReopenCaseParty objects for tblCaseReopenCaseParty Table - Information linking Case Charges to specific reopen instances")> _
Public MustInherit Class cBaseCaseReopenCasePartys
	Inherits FENRIZABaseClassCollection(Of cCaseReopenCaseParty)

	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Returns the instance given to the constructor if there is one, otherwise the shared
	''' GlobalsShared instance.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' The global is stored only when it differs from the shared one. Passing Nothing or
		' GlobalsShared leaves the field empty, so GlobalClass falls back to the shared
		' instance.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
			_GlobalClass = pGlobal
		End If

		' An instance database is kept only when it is neither Nothing nor the shared
		' DataBaseShared. In those two cases nothing is assigned here.
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If

		' Init runs last so that it sees the global and database assigned above.
		Init()

	End Sub

	Public Sub New()
		MyBase.New()

		Init()

	End Sub

	'Maintain a reference to the Parent Table
	Protected _FKP_CaseReopen As cCaseReopen = Nothing

	''' <summary>
	''' Loads the rows whose primary key matches, so the result is at most one row.
	''' </summary>
	<IndexInfoItem("PK_tblCaseReopenCaseParty", "", _
			   True, True, True, "tblCaseReopenCaseParty", _
			   "CaseReopenCasePartyID")> _
	<Description("Load a collection based on the PK_tblCaseReopenCaseParty index on the CaseReopenCasePartyID column (PRIMARY KEY)"), _
	Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseReopenCasePartyID( _
				ByVal pCaseReopenCasePartyID As Int32 _
				) As Integer

		' The key value goes in as a parameter and is never concatenated into the SQL. WITH
		' (NOLOCK) reads without shared locks, so rows from uncommitted transactions can be
		' returned.
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CaseReopenCasePartyID = @CaseReopenCasePartyID"
		Dim lCmd As DbCommand = _DB.GetCommand(lSQL)

		'Add the parameters
		lCmd.Parameters.Add(_DB.Param("@CaseReopenCasePartyID", pCaseReopenCasePartyID))

		' The value from Load is returned unchanged.
		Dim lCount As Integer = Load(lCmd)

		'Clean up the command object
		lCmd.Dispose()

		Return lCount

	End Function

	<Description("Get an object in this collection based on the PK_tblCaseReopenCaseParty index on the CaseReopenCasePartyID column (PRIMARY KEY)"), _
	Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseReopenCasePartyID( _
				ByVal pCaseReopenCasePartyID As Int32 _
				) As cCaseReopenCaseParty

		' Searches only items already in memory and does not query the database. Returns
		' Nothing when no item matches, and the first match in enumeration order if the key
		' appears more than once.
		Return (From X As cCaseReopenCaseParty In Me _
				Where X.CaseReopenCasePartyID = pCaseReopenCasePartyID).FirstOrDefault

	End Function

	<ForeignKeyTable("tblCaseReopenCaseParty", "CaseReopenID", "tblCaseReopenCaseParty", "CaseReopenID", _
	ParentLink:=True, CascadeSave:=True), _
	Description("Returns a Single cCaseReopen Item from tblCaseReopen (Stores information related to Case Re Opens.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	Category("ForeignKeyParent"), Browsable(False), _
	ListBindable(False), Bindable(False)> _
	Public Overridable Property ParentCaseReopen() As cCaseReopen
		Get
			' Holds only what was last assigned. It stays Nothing unless this collection was
			' loaded as a child of a cCaseReopen.
			Return _FKP_CaseReopen
		End Get
		Set(ByVal value As cCaseReopen)
			_FKP_CaseReopen = value
		End Set
	End Property

	'DISPOSE
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The base class is disposed first, and then the parent and global references are
		' released.
		MyBase.Dispose(disposing)
		_FKP_CaseReopen = Nothing
		_GlobalClass = Nothing
	End Sub

End Class


<FENRIZATableInfo("tblCaseReopenCaseParty", _
		"Information linking Case Parties to specific reopen instances", _
		FENRIZATableInfo.eClassType.OneToMany, _
		FENRIZATableInfo.eCollectionOrItem.Item, _
		SingleClassName:="cCaseReopenCaseParty", _
		CollectionClassName:="cCaseReopenCasePartys", _
		IsAdminClass:=False, _
		HasGlobalPointer:=True, _
		IsSettingsClass:=False, _
		ExcludeAudit:=False, _
		ExcludeModify:=False _
	)> _
<Category("Foreign Parents"), _
Description("Information linking Case Charges to specific reopen instances - Individual Row Class for the tblCaseReopenCaseParty Table"), _
System.Serializable()> _
Public MustInherit Class cBaseCaseReopenCaseParty
	Inherits FENRIZABaseClassItem

	''' <summary>
	''' Same fallback as the collection: Nothing here means GlobalClass returns GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property


	''' <summary>
	''' Same rules as the collection constructor: only a non-shared, non-Nothing global or
	''' database is stored, and Init runs last.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
			_GlobalClass = pGlobal
		End If

		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If

		Init()

	End Sub

	Public Sub New()
		MyBase.New()

		Init()

	End Sub

	Public Overrides Sub Init()
		MyBase.Init()

		' Marks this row class as having no child table.
		_HasChildTable = False

	End Sub

	<Browsable(False), _
	ListBindable(False), Bindable(False), _
	Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCaseReopenCasePartys() As cCaseReopenCasePartys
		Get
			Return ParentCollection
		End Get
	End Property

#Region " Properties "

	''' <summary>
	''' ID reads and writes the primary key field directly. Setting it calls no ValueChanged and
	''' raises no CaseReopenCasePartyIDChanged, unlike setting CaseReopenCasePartyID.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CaseReopenCasePartyID
		End Get
		Set(ByVal Value As Integer)
			_CaseReopenCasePartyID = Value
		End Set
	End Property

	Protected _CaseReopenCasePartyID As Int32 = 0
	''' <summary>
	''' Primary Key ID For the tblCaseReopenCaseParty.
	''' </summary>
	<DBColumn(False, Global.System.Data.DbType.Int32, _
		 MaxLength:=4, _
		 PrimaryKey:=True, _
		 ColumnName:="CaseReopenCasePartyID", _
		 DefaultValue:="", _
		 NativeType:="int", _
		 OBTS:=False, _
		 Description:="Primary Key ID For the tblCaseReopenCaseParty."), _
		Category("Database Fields"), _
		Description("Primary Key ID For the tblCaseReopenCaseParty.")> _
	Public Overridable Property CaseReopenCasePartyID() As Int32
		Get
			Return _CaseReopenCasePartyID
		End Get
		Set(ByVal Value As Int32)
			'If changing the value, mark this class as dirty
			'and fire an event (if assigned) that the value was changed
			If _CaseReopenCasePartyID <> Value Then
				' ValueChanged must run before the assignment so that it receives the old
				' value. An equal value skips both the call and the event. The event is
				' suppressed while _bSuppressDirty is set, but ValueChanged is still called.
				ValueChanged("CaseReopenCasePartyID", _CaseReopenCasePartyID, Value)
				_CaseReopenCasePartyID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CaseReopenCasePartyIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <event cref="CaseReopenCasePartyIDChanged">Raised when the CaseReopenCasePartyID property is changed</event>
	<Description("Event fired when the value in the ""CaseReopenCasePartyID"" property changes."), _
	Category("Field Change Events")> _
	Public Event CaseReopenCasePartyIDChanged As EventHandler


	Protected _CaseReopenID As Int32 = 0
	''' <summary>
	''' ID from tblCaseReopen to which this record is attached.
	''' </summary>
	<DBColumn(True, Global.System.Data.DbType.Int32, _
		 MaxLength:=4, _
		 PrimaryKey:=False, _
		 ColumnName:="CaseReopenID", _
		 DefaultValue:="", _
		 NativeType:="int", _
		 OBTS:=False, _
		 Description:="ID from tblCaseReopen to which this record is attached."), _
		Category("Database Fields"), _
		Description("ID from tblCaseReopen to which this record is attached.")> _
	Public Overridable Property CaseReopenID() As Int32
		Get
			Return _CaseReopenID
		End Get
		Set(ByVal Value As Int32)
			'If changing the value, mark this class as dirty
			'and fire an event (if assigned) that the value was changed
			If _CaseReopenID <> Value Then
				' Same order as the primary key setter: ValueChanged with the old value first,
				' then the assignment, then the event unless dirty tracking is suppressed.
				ValueChanged("CaseReopenID", _CaseReopenID, Value)
				_CaseReopenID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CaseReopenIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <event cref="CaseReopenIDChanged">Raised when the CaseReopenID property is changed</event>
	<Description("Event fired when the value in the ""CaseReopenID"" property changes."), _
	Category("Field Change Events")> _
	Public Event CaseReopenIDChanged As EventHandler


	Protected _CasePartyID As Int32 = 0
	''' <summary>
	''' ID from tblCaseParty to which this record is attached.
	''' </summary>
	<DBColumn(True, Global.System.Data.DbType.Int32, _
		 MaxLength:=4, _
		 PrimaryKey:=False, _
		 ColumnName:="CasePartyID", _
		 DefaultValue:="", _
		 NativeType:="int", _
		 OBTS:=False, _
		 Description:="ID from tblCaseParty to which this record is attached."), _
		Category("Database Fields"), _
		Description("ID from tblCaseParty to which this record is attached.")> _
	Public Overridable Property CasePartyID() As Int32
		Get
			Return _CasePartyID
		End Get
		Set(ByVal Value As Int32)
			'If changing the value, mark this class as dirty
			'and fire an event (if assigned) that the value was changed
			If _CasePartyID <> Value Then
				' Same change order as the other setters. Setting the value it already holds
				' does nothing.
				ValueChanged("CasePartyID", _CasePartyID, Value)
				_CasePartyID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CasePartyIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <event cref="CasePartyIDChanged">Raised when the CasePartyID property is changed</event>
	<Description("Event fired when the value in the ""CasePartyID"" property changes."), _
	Category("Field Change Events")> _
	Public Event CasePartyIDChanged As EventHandler


	''' <summary>
	''' Starts at 0, matching the column default ((0)).
	''' </summary>
	Protected _CreateByUserID As Int32 = 0
	''' <summary>
	''' Party ID that created this record.
	''' </summary>
	<DBColumn(True, Global.System.Data.DbType.Int32, _
		 MaxLength:=4, _
		 PrimaryKey:=False, _
		 ColumnName:="CreateByUserID", _
		 DefaultValue:="((0))", _
		 NativeType:="int", _
		 OBTS:=False, _
		 Description:="Party ID that created this record."), _
		Category("Database Fields"), _
		Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Int32
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Int32)
			'If changing the value, mark this class as dirty
			'and fire an event (if assigned) that the value was changed
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <event cref="CreateByUserIDChanged">Raised when the CreateByUserID property is changed</event>
	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler


	''' <summary>
	''' Nothing for a DateTime is DateTime.MinValue, so assigning MinValue to a new item raises
	''' no change.
	''' </summary>
	Protected _CreateDate As DateTime = Nothing
	''' <summary>
	''' The date/time this record was created.
	''' </summary>
	<DBColumn(True, Global.System.Data.DbType.DateTime, _
		 MaxLength:=8, _
		 PrimaryKey:=False, _
		 ColumnName:="CreateDate", _
		 DefaultValue:="(getdate())", _
		 NativeType:="datetime", _
		 OBTS:=False, _
		 Description:="The date/time this record was created."), _
		Category("Database Fields"), _
		Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			'If changing the value, mark this class as dirty
			'and fire an event (if assigned) that the value was changed
			If _CreateDate <> Value Then
				' DateTime values are compared with <>, so a change only in ticks still counts
				' as a change.
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <event cref="CreateDateChanged">Raised when the CreateDate property is changed</event>
	<Description("Event fired when the value in the ""CreateDate"" property changes."), _
	Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler


	Protected _ModifyByUserID As Int32 = 0
	''' <summary>
	''' Party ID that last modified this record.
	''' </summary>
	<DBColumn(True, Global.System.Data.DbType.Int32, _
		 MaxLength:=4, _
		 PrimaryKey:=False, _
		 ColumnName:="ModifyByUserID", _
		 DefaultValue:="((0))", _
		 NativeType:="int", _
		 OBTS:=False, _
		 Description:="Party ID that last modified this record."), _
		Category("Database Fields"), _
		Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Int32
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Int32)
			'If changing the value, mark this class as dirty
			'and fire an event (if assigned) that the value was changed
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <event cref="ModifyByUserIDChanged">Raised when the ModifyByUserID property is changed</event>
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler


	''' <summary>
	''' Starts as DateTime.MinValue, the same as CreateDate.
	''' </summary>
	Protected _ModifyDate As DateTime = Nothing
	''' <summary>
	''' The last date/time this record was modified.
	''' </summary>
	<DBColumn(True, Global.System.Data.DbType.DateTime, _
		 MaxLength:=8, _
		 PrimaryKey:=False, _
		 ColumnName:="ModifyDate", _
		 DefaultValue:="(getdate())", _
		 NativeType:="datetime", _
		 OBTS:=False, _
		 Description:="The last date/time this record was modified."), _
		Category("Database Fields"), _
		Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			'If changing the value, mark this class as dirty
			'and fire an event (if assigned) that the value was changed
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <event cref="ModifyDateChanged">Raised when the ModifyDate property is changed</event>
	<Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

#End Region

	'DISPOSE
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' Only the global reference is released here. The parent collection is reached through
		' ParentCollection and not held by this class.
		_GlobalClass = Nothing
	End Sub

End Class
