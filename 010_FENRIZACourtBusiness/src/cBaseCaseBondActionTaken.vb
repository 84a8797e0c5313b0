Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

'''<summary>
'''Stores info concerning actions taken on a bond. - Individual Row Class for the tblCaseBondActionTaken Table
'''</summary>
<Serializable()> _
<Category("Foreign Parents")> _
<Description("Stores info concerning actions taken on a bond. - Individual Row Class for the tblCaseBondActionTaken Table")> _
<FENRIZATableInfo("tblCaseBondActionTaken", "Stores info concerning actions taken on a bond.", FENRIZATableInfo.eClassType.SingleRowClass, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, _
 SingleClassName:="cCaseBondActionTaken", CollectionClassName:="cCaseBondActionTakens", IsAdminClass:=False, _
  HasGlobalPointer:=True, IsSettingsClass:=False)> _
Public MustInherit Class cBaseCaseBondActionTaken
	Inherits FENRIZABaseClassItem

#Region " Class Level Variables "
	''' <summary>
	''' This stays Nothing unless the constructor was given a global other than GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Protected _CaseBondActionTakenID As Int32 = 0
	Protected _CaseBondID As Int32 = 0
	Protected _BondActionID As Int32 = 0
	''' <summary>
	''' Dates start at DateTime.MinValue and IDs start at 0 until they are set or loaded.
	''' </summary>
	Protected _ActionDate As DateTime = System.DateTime.MinValue
	Protected _UndoDate As DateTime = System.DateTime.MinValue
	Protected _UndoByUserID As Int32 = 0
	Protected _CaseDocketID As Int32 = 0
	Protected _UndoCaseDocketID As Int32 = 0
	Protected _CreateByUserID As Int32 = 0
	Protected _CreateDate As DateTime = System.DateTime.MinValue
	Protected _ModifyByUserID As Int32 = 0
	Protected _ModifyDate As DateTime = System.DateTime.MinValue
	
	'Create the Child Class
	Protected _FKT_CaseBondActionTakenTransactions As cCaseBondActionTakenTransactions = Nothing
#End Region
	
	''' <summary>
	''' Standard member to returns access to the global class, this is a simpler call to the 
	''' standard Global.GlobalClass call!  
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			'Need to maintain backwards compatbility, some times a subclass will not send a pointer to the Global class
			'If this happens, use this pointer!
			If _GlobalClass IsNot Nothing Then
				' A global passed to the constructor takes priority over the shared one.
				Return _GlobalClass
			Else
				' This is reached when the constructor got Nothing or GlobalsShared itself, and
				' when the parameterless constructor was used.
				Return GlobalsShared
			End If
		End Get
	End Property
	
	''' <summary>
	''' Create a new instance of this Single row Table Class
	''' </summary>
	''' <param name="pDB">DataBase Class for this Application</param>
	''' <param name="pGlobal">Global Class</param>
	''' <remarks>It is best to pass pGlobal, otherwise certain properites may not be available.</remarks>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The global is stored only when it differs from the shared one. A Nothing here therefore
		' means "use GlobalsShared", and the GlobalClass property resolves it.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' The database object is stored in _DB_ only when it is neither Nothing nor the shared
		' one. Otherwise _DB_ keeps whatever value MyBase.New left in it.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If
		' Init runs last, after the global and database references are in place.
		Init()
	End Sub
	
	Public Sub New()
		MyBase.New()
		' This constructor never sets _GlobalClass, so GlobalClass always returns GlobalsShared
		' for items built this way.
		Init()
	End Sub
	
	Public Overrides Sub Init()
		MyBase.Init()
		' This is set after MyBase.Init, so a reset of _HasChildTable inside the base Init cannot
		' override it.
		_HasChildTable = True
	End Sub


#Region " Parent Collection "
	'''<summary>
	'''Returns a cCaseBondActionTakens collection of cCaseBondActionTaken objects based 
	'''on the <see CrossReference="System.DataClasses|cCaseBondActionTakens"/> objects that contains this item.  
	'''</summary>
	<System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCaseBondActionTakens() As cCaseBondActionTakens
		Get
			' This returns the collection that holds this item, as kept by the base class.
			Return ParentCollection
		End Get
	End Property
#End Region

	''' <summary>
	''' Return the Defined Primary Key or Identity Column Value for this table.
	''' This field works with the persistant interface allowing you to Update, Fetch, or Delete this record!
	''' If you are not using a record id then just return 0.
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Overrides Property ID() As Integer
		Get
			' This reads the same field as CaseBondActionTakenID, so ID and CaseBondActionTakenID
			' always return the same value.
			Return _CaseBondActionTakenID
		End Get
		Set(ByVal value As Integer)
			' This writes the field directly and skips the CaseBondActionTakenID setter. No
			' ValueChanged call is made, no event is raised, and the cached transaction collection
			' is kept even though it may still hold rows for the old ID. Use CaseBondActionTakenID
			' when those side effects are needed.
			_CaseBondActionTakenID = value
		End Set
	End Property

#Region " Field Change Events "
	''' <summary>
	''' Event fired when the value in the "CaseBondActionTakenID" property changes.
	''' </summary>
	''' <value>None</value>
	''' <returns>None</returns>
	''' <remarks>Registering for this event allows you to be notified when this field changes.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""CaseBondActionTakenID"" property changes."),System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseBondActionTakenIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CaseBondID" property changes.
	''' </summary>
	''' <value>None</value>
	''' <returns>None</returns>
	''' <remarks>Registering for this event allows you to be notified when this field changes.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""CaseBondID"" property changes."),System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseBondIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "BondActionID" property changes.
	''' </summary>
	''' <value>None</value>
	''' <returns>None</returns>
	''' <remarks>Registering for this event allows you to be notified when this field changes.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""BondActionID"" property changes."),System.ComponentModel.Category("Field Change Events")> _
	Public Event BondActionIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "ActionDate" property changes.
	''' </summary>
	''' <value>None</value>
	''' <returns>None</returns>
	''' <remarks>Registering for this event allows you to be notified when this field changes.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""ActionDate"" property changes."),System.ComponentModel.Category("Field Change Events")> _
	Public Event ActionDateChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "UndoDate" property changes.
	''' </summary>
	''' <value>None</value>
	''' <returns>None</returns>
	''' <remarks>Registering for this event allows you to be notified when this field changes.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""UndoDate"" property changes."),System.ComponentModel.Category("Field Change Events")> _
	Public Event UndoDateChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "UndoByUserID" property changes.
	''' </summary>
	''' <value>None</value>
	''' <returns>None</returns>
	''' <remarks>Registering for this event allows you to be notified when this field changes.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""UndoByUserID"" property changes."),System.ComponentModel.Category("Field Change Events")> _
	Public Event UndoByUserIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CaseDocketID" property changes.
	''' </summary>
	''' <value>None</value>
	''' <returns>None</returns>
	''' <remarks>Registering for this event allows you to be notified when this field changes.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""CaseDocketID"" property changes."),System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseDocketIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "UndoCaseDocketID" property changes.
	''' </summary>
	''' <value>None</value>
	''' <returns>None</returns>
	''' <remarks>Registering for this event allows you to be notified when this field changes.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""UndoCaseDocketID"" property changes."),System.ComponentModel.Category("Field Change Events")> _
	Public Event UndoCaseDocketIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CreateByUserID" property changes.
	''' </summary>
	''' <value>None</value>
	''' <returns>None</returns>
	''' <remarks>Registering for this event allows you to be notified when this field changes.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."),System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CreateDate" property changes.
	''' </summary>
	''' <value>None</value>
	''' <returns>None</returns>
	''' <remarks>Registering for this event allows you to be notified when this field changes.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."),System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "ModifyByUserID" property changes.
	''' </summary>
	''' <value>None</value>
	''' <returns>None</returns>
	''' <remarks>Registering for this event allows you to be notified when this field changes.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."),System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "ModifyDate" property changes.
	''' </summary>
	''' <value>None</value>
	''' <returns>None</returns>
	''' <remarks>Registering for this event allows you to be notified when this field changes.</remarks>
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."),System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

#End Region

#Region " Database Field Properties "
	''' <summary>
	''' Primary key/identity field for tblCaseBondActionTaken.
	''' </summary>
	''' <value>Int32</value>
	''' <returns>Int32</returns>
	''' <remarks></remarks>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseBondActionTaken.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseBondActionTakenID")> _
	<System.ComponentModel.Description("Primary key/identity field for tblCaseBondActionTaken."),System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property CaseBondActionTakenID() As Int32
		Get
			Return _CaseBondActionTakenID
		End Get
		Set(ByVal Value As Int32)
			' Assigning the value the field already holds does nothing: ValueChanged is not called
			' and no event is raised.
			If Not _CaseBondActionTakenID = Value Then
				' A new primary key makes the cached transactions belong to the wrong record.
				' Dropping the cache here makes the next read of CaseBondActionTakenTransactions
				' run its query again with the new ID.
				_FKT_CaseBondActionTakenTransactions = Nothing
				' ValueChanged is called while the field still holds the old value, so it receives
				' both the old and the new value. Keep this call before the assignment.
				ValueChanged("CaseBondActionTakenID", _CaseBondActionTakenID, Value)
				_CaseBondActionTakenID = Value
				' When _bSuppressDirty is set, only the event is skipped. The field is still
				' updated and ValueChanged is still called.
				If Not _bSuppressDirty Then RaiseEvent CaseBondActionTakenIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' ID from tblCasebond to which this record is related.
	''' </summary>
	''' <value>Int32</value>
	''' <returns>Int32</returns>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCasebond to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseBondID")> _
	<System.ComponentModel.Description("ID from tblCasebond to which this record is related."),System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property CaseBondID() As Int32
		Get
			Return _CaseBondID
		End Get
		Set(ByVal Value As Int32)
			If Not _CaseBondID = Value Then
				' ValueChanged gets the old value first, as with the primary key. Only the primary
				' key setter also clears the transaction cache.
				ValueChanged("CaseBondID", _CaseBondID, Value)
				_CaseBondID = Value
				If Not _bSuppressDirty Then RaiseEvent CaseBondIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' ID from tblBondAction to which this record is related.
	''' </summary>
	''' <value>Int32</value>
	''' <returns>Int32</returns>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblBondAction to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="BondActionID")> _
	<System.ComponentModel.Description("ID from tblBondAction to which this record is related."),System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property BondActionID() As Int32
		Get
			Return _BondActionID
		End Get
		Set(ByVal Value As Int32)
			If Not _BondActionID = Value Then
				ValueChanged("BondActionID", _BondActionID, Value)
				_BondActionID = Value
				If Not _bSuppressDirty Then RaiseEvent BondActionIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The date the user chose as the date the action was performed. (Post date for surety bonds can be chosen)
	''' </summary>
	''' <value>Date</value>
	''' <returns>Date</returns>
	''' <remarks></remarks>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date the user chose as the date the action was performed. (Post date for surety bonds can be chosen)", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ActionDate")> _
	<System.ComponentModel.Description("The date the user chose as the date the action was performed. (Post date for surety bonds can be chosen)"),System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property ActionDate() As DateTime
		Get
			Return _ActionDate
		End Get
		Set(ByVal Value As DateTime)
			' DateTime.Compare compares ticks only and ignores Kind. A value with the same ticks
			' but a different Kind is therefore treated as no change and is not recorded.
			If DateTime.Compare(_ActionDate, Value) <> 0 Then
				ValueChanged("ActionDate", _ActionDate, Value)
				_ActionDate = Value
				If Not _bSuppressDirty Then RaiseEvent ActionDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Date of the undo action.
	''' </summary>
	''' <value>Date</value>
	''' <returns>Date</returns>
	''' <remarks></remarks>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of the undo action.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="UndoDate")> _
	<System.ComponentModel.Description("Date of the undo action."),System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property UndoDate() As DateTime
		Get
			Return _UndoDate
		End Get
		Set(ByVal Value As DateTime)
			' Same tick-only comparison as ActionDate. Setting MinValue on a record that still has
			' the default MinValue counts as no change.
			If DateTime.Compare(_UndoDate, Value) <> 0 Then
				ValueChanged("UndoDate", _UndoDate, Value)
				_UndoDate = Value
				If Not _bSuppressDirty Then RaiseEvent UndoDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' PartyID of the user that performed the undo action.
	''' </summary>
	''' <value>Int32</value>
	''' <returns>Int32</returns>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the user that performed the undo action.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="UndoByUserID")> _
	<System.ComponentModel.Description("PartyID of the user that performed the undo action."),System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property UndoByUserID() As Int32
		Get
			Return _UndoByUserID
		End Get
		Set(ByVal Value As Int32)
			If Not _UndoByUserID = Value Then
				ValueChanged("UndoByUserID", _UndoByUserID, Value)
				_UndoByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent UndoByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' ID from tblCasedocket indicating that this casedocket was created by performing this action.
	''' </summary>
	''' <value>Int32</value>
	''' <returns>Int32</returns>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCasedocket indicating that this casedocket was created by performing this action.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseDocketID")> _
	<System.ComponentModel.Description("ID from tblCasedocket indicating that this casedocket was created by performing this action."),System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property CaseDocketID() As Int32
		Get
			Return _CaseDocketID
		End Get
		Set(ByVal Value As Int32)
			If Not _CaseDocketID = Value Then
				ValueChanged("CaseDocketID", _CaseDocketID, Value)
				_CaseDocketID = Value
				If Not _bSuppressDirty Then RaiseEvent CaseDocketIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' ID from tblCaseDocket of the caseedocket created by the undo action.
	''' </summary>
	''' <value>Int32</value>
	''' <returns>Int32</returns>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseDocket of the caseedocket created by the undo action.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="UndoCaseDocketID")> _
	<System.ComponentModel.Description("ID from tblCaseDocket of the caseedocket created by the undo action."),System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property UndoCaseDocketID() As Int32
		Get
			Return _UndoCaseDocketID
		End Get
		Set(ByVal Value As Int32)
			If Not _UndoCaseDocketID = Value Then
				ValueChanged("UndoCaseDocketID", _UndoCaseDocketID, Value)
				_UndoCaseDocketID = Value
				If Not _bSuppressDirty Then RaiseEvent UndoCaseDocketIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Party ID that created this record.
	''' </summary>
	''' <value>Int32</value>
	''' <returns>Int32</returns>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<System.ComponentModel.Description("Party ID that created this record."),System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property CreateByUserID() As Int32
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Int32)
			' The database default for this column is 0. An item that keeps the initial 0 never
			' calls ValueChanged for it.
			If Not _CreateByUserID = Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The date/time this record was created.
	''' </summary>
	''' <value>Date</value>
	''' <returns>Date</returns>
	''' <remarks></remarks>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<System.ComponentModel.Description("The date/time this record was created."),System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			' Same tick-only comparison as ActionDate, so a value that differs only in Kind does
			' not fire CreateDateChanged.
			If DateTime.Compare(_CreateDate, Value) <> 0 Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Party ID that last modified this record.
	''' </summary>
	''' <value>Int32</value>
	''' <returns>Int32</returns>
	''' <remarks></remarks>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<System.ComponentModel.Description("Party ID that last modified this record."),System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property ModifyByUserID() As Int32
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Int32)
			' The database default for this column is 0, which matches the initial field value, so
			' keeping it makes no change.
			If Not _ModifyByUserID = Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The last date/time this record was modified.
	''' </summary>
	''' <value>Date</value>
	''' <returns>Date</returns>
	''' <remarks></remarks>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<System.ComponentModel.Description("The last date/time this record was modified."),System.ComponentModel.Category("Database Fields")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			' Same tick-only comparison as ActionDate, so a value that differs only in Kind does
			' not fire ModifyDateChanged.
			If DateTime.Compare(_ModifyDate, Value) <> 0 Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

#End Region

#Region " Foreign Key Child Properites "
	'''<summary>
	'''Collection of cCaseBondActionTakenTransactions objects with the same CaseBondActionTakenID  
	'''This object will only be filled once per Item Load
	'''	Returns a Collection of rows from dbo.tblCaseBondActionTaken (Stores info concerning actions taken on a bond.) based on values of CaseBondActionTakenID 
	'''</summary>
	<System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCaseBondActionTaken (Stores info concerning actions taken on a bond.) based on values of CaseBondActionTakenID "), _
	  System.ComponentModel.Category("ForeignKeyChildProperty"), _
	  ForeignKeyTable("tblCaseBondActionTakenTransaction", "CaseBondActionTakenID", "tblCaseBondActionTaken", "CaseBondActionTakenID", CascadeSave:=True)> _
	Public Overridable ReadOnly Property CaseBondActionTakenTransactions() As cCaseBondActionTakenTransactions
		Get
			' The collection is built once and cached. It is only rebuilt after
			' CaseBondActionTakenID changes or after Dispose clears it.
			If _FKT_CaseBondActionTakenTransactions Is Nothing Then
				' This passes the _GlobalClass field, not the GlobalClass property. When this
				' record fell back to the shared global, the child collection receives Nothing.
				_FKT_CaseBondActionTakenTransactions = New cCaseBondActionTakenTransactions(_DB_, _GlobalClass)
				' A record that has not been saved has ID 0, so no query is run and an empty
				' collection is returned. That collection is still linked to this parent below, so
				' items added to it stay attached to this record.
				If Me.ID > 0 Then
					' Only the column list and table name come from the child collection. The key
					' value goes in as the @CaseBondActionTakenID parameter. The SQL Server NOLOCK
					' hint lets the read go ahead without waiting on locks, so it can return rows
					' that other sessions have not yet committed.
					Dim strSQL As String = "SELECT " & _FKT_CaseBondActionTakenTransactions.GetCSVListofDBFields & " FROM " & _FKT_CaseBondActionTakenTransactions.GetTableName & " WITH (NOLOCK) WHERE CaseBondActionTakenID = @CaseBondActionTakenID"
					Dim cmdSelect As Common.DbCommand = MyBase._DB.GetCommand(strSQL)
					' The value is read through the CaseBondActionTakenID property, which returns
					' the same field that the ID check above tested.
					cmdSelect.Parameters.Add(MyBase._DB.Param("@CaseBondActionTakenID", CaseBondActionTakenID))
					' The command is disposed whether or not Load throws.
					Try
						_FKT_CaseBondActionTakenTransactions.Load(cmdSelect)
					Catch
						_FKT_CaseBondActionTakenTransactions = Nothing
						Throw
					Finally
						cmdSelect.Dispose()
					End Try
				End If
				' The parent links are set on every newly built collection, whether it was loaded
				' or left empty. This happens before InitChildClass so the child setup can see its
				' parent.
				_FKT_CaseBondActionTakenTransactions.ParentItem = Me
				_FKT_CaseBondActionTakenTransactions.ParentCaseBondActionTaken = Me
				' This runs only when the collection is first built, not on every read.
				Me.InitChildClass(_FKT_CaseBondActionTakenTransactions)
			End If
			' Repeated reads return the same instance until the cache is cleared.
			Return _FKT_CaseBondActionTakenTransactions
		End Get
	End Property

#End Region


#Region " Object Cleanup "
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The base dispose runs first, while the child collection and global references are still
		' set.
		MyBase.Dispose(disposing)
		' This only drops the reference to the cached collection and does not dispose it. A later
		' read would build and load a new one.
		_FKT_CaseBondActionTakenTransactions = Nothing
		' After this, GlobalClass falls back to GlobalsShared.
		_GlobalClass = Nothing
	End Sub
#End Region

End Class
