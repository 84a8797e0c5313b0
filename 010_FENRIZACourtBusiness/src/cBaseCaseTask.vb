' Holds one row of the tblCaseTask table as a bindable object. Each column has a backing field and
' a property. On a real change, the setter passes the old and new value to the base class's
' ValueChanged, stores the new value, and raises a matching Changed event unless _bSuppressDirty
' is set. The database handle and the global settings object default to CourtDataLayer's shared
' instances; a constructor can supply others, and only those others are kept on the object. Both
' constructors finish by calling Init. Dispose releases the per-object global reference, so
' GlobalClass then falls back to the shared one.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' Abstract row class for tblCaseTask. The table attribute names cCaseTask as the single-item class
''' and cCaseTasks as the collection class. Its DBColumn attributes on each property carry the
''' column name, database type, maximum length and default text that describe the mapping, while the
''' property bodies below do the change tracking.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCaseTask","Contains generic tasks associated with a case that may or may not be assined to a party",FENRIZATableInfo.eClassType.SingleClass,FENRIZATableInfo.eCollectionOrItem.ItemClass,ExcludeAudit:=FALSE,ExcludeModify:=FALSE,SingleClassName:="cCaseTask",CollectionClassName:="cCaseTasks",IsAdminClass:=FALSE,HasGlobalPointer:=TRUE,IsSettingsClass:=FALSE)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Contains generic tasks associated with a case that may or may not be assined to a party - Individual Row Class for the tblCaseTask Table")> _
Public MustInherit Class cBaseCaseTask
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

	''' <summary>
	''' Per-object global settings. It is Nothing unless the constructor received a non-shared
	''' instance, and GlobalClass treats Nothing as "use CourtDataLayer.GlobalsShared".
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Backing store for the primary key, shared by both the ID and CaseTaskID properties, so
	''' either one reads and writes the same value; 0 until assigned.
	''' </summary>
	Protected _CaseTaskID As Integer = 0
	Protected _CaseID As Integer = 0
	''' <summary>
	''' String columns start as empty text rather than Nothing. Their setters store the trimmed
	''' value, so these fields never hold leading or trailing spaces once a setter has assigned
	''' them.
	''' </summary>
	Protected _SourceTableName As String = String.Empty
	Protected _SourceTableID As Integer = 0
	Protected _TaskTypeID As Integer = 0
	Protected _TaskType As String = String.Empty
	Protected _TaskDescription As String = String.Empty
	''' <summary>
	''' Date columns use DateTime.MinValue as their unset value, here and for DueDate, CompleteDate,
	''' CreateDate and ModifyDate. Code that reads them has to test for MinValue rather than for
	''' Nothing.
	''' </summary>
	Protected _StartDate As DateTime = DateTime.MinValue
	Protected _DueDate As DateTime = DateTime.MinValue
	''' <summary>
	''' Reference IDs such as the assigned party, docket and user IDs default to 0 when no related
	''' row is set.
	''' </summary>
	Protected _AssignedToPartyID As Integer = 0
	Protected _CaseDocketID As Integer = 0
	''' <summary>
	''' Complete and Waived are independent flags that both start False; no code here ties one to
	''' the other.
	''' </summary>
	Protected _Complete As Boolean = False
	Protected _Waived As Boolean = False
	Protected _CompleteDate As DateTime = DateTime.MinValue
	''' <summary>
	''' Money amount, starting at zero; the column attribute maps it to a currency type.
	''' </summary>
	Protected _Amount As Decimal = 0D
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As DateTime = DateTime.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As DateTime = DateTime.MinValue
	Protected _CompleteByUserID As Integer = 0

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Fallback path. When no per-object instance was kept, every read goes to the shared
			' global, so a change to the shared instance is seen by all objects that rely on it.
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property
	''' <summary>
	''' Binds the row to a given database and global object. The base constructor gets pDB first,
	''' then the per-object overrides are recorded, and Init runs last.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The shared global is deliberately not stored. Passing Nothing or GlobalsShared leaves
		' _GlobalClass as Nothing, which gives the same result through the GlobalClass fallback.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' _DB_ is only overwritten for a database other than the shared one. Passing Nothing or
		' DataBaseShared keeps whatever the base constructor set up.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If
		' Init runs after the overrides are recorded, so any initialisation it does already sees
		' this object's database and globals.
		Init
	End Sub

	''' <summary>
	''' Default constructor, relying on the base class's own defaults for the database; GlobalClass
	''' will resolve to the shared global.
	''' </summary>
	Public Sub New()
		MyBase.New
		Init
	End Sub

	Public Overrides Sub Init()
		' The base Init runs first, so the _HasChildTable value set next is what remains
		' afterwards, whatever the base assigned to it.
		MyBase.Init
		' Marks this row type as having no child table.
		_HasChildTable = FALSE
	End Sub

	<System.ComponentModel.Bindable(FALSE), _
	System.ComponentModel.ListBindable(FALSE), _
	System.ComponentModel.Browsable(FALSE), _
	System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCaseTasks() As cCaseTasks
		Get
			' Exposes the base class's ParentCollection under the collection type for this table.
			' The attributes above hide it from designers and data binding.
			Return ParentCollection
		End Get
	End Property
	''' <summary>
	''' Generic key accessor required by the base class, mapped onto _CaseTaskID.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CaseTaskID
		End Get
		Set
			' Writes the key field directly. Unlike the CaseTaskID setter, it neither calls
			' ValueChanged nor raises CaseTaskIDChanged, so assigning through ID is not tracked as
			' a field change.
			_CaseTaskID = Value
		End Set
	End Property
	''' <summary>
	''' One Changed event per column follows. Each is raised only from its own property setter,
	''' after the new value is stored and only when dirty tracking is not suppressed.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CaseTaskID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseTaskIDChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseIDChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""SourceTableName"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event SourceTableNameChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""SourceTableID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event SourceTableIDChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""TaskTypeID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event TaskTypeIDChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""TaskType"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event TaskTypeChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""TaskDescription"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event TaskDescriptionChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""StartDate"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event StartDateChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""DueDate"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event DueDateChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""AssignedToPartyID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event AssignedToPartyIDChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""CaseDocketID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseDocketIDChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""Complete"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CompleteChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""Waived"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event WaivedChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""CompleteDate"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CompleteDateChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""Amount"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event AmountChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As System.EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""CompleteByUserID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CompleteByUserIDChanged As System.EventHandler


	''' <summary>
	''' Primary Key
	''' </summary>
	''' <value>Type: Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(FALSE,System.Data.DbType.Int32,PrimaryKey:=TRUE,Description:="Primary Key",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=FALSE,ColumnName:="CaseTaskID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Primary Key")> _
	Public Overridable Property CaseTaskID() As Integer
		Get
			Return _CaseTaskID
		End Get
		Set
			' Assigning the current value again does nothing: no ValueChanged call and no event.
			' For example, setting CaseTaskID to 12 when it is already 12 leaves the object
			' untouched.
			If _CaseTaskID <> Value Then
				' ValueChanged is called before the field is overwritten, so it still receives the
				' previous value as the old value. Moving it below the assignment would report old
				' and new as equal.
				ValueChanged("CaseTaskID", _CaseTaskID, Value)
				_CaseTaskID = Value
				' With _bSuppressDirty set, the value is still stored and ValueChanged still runs;
				' only the public event is skipped.
				If Not _bSuppressDirty Then RaiseEvent CaseTaskIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' CaseID of the case that the task is tied to.
	''' </summary>
	''' <value>Type: Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(TRUE,System.Data.DbType.Int32,PrimaryKey:=FALSE,Description:="CaseID of the case that the task is tied to.",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=FALSE,ColumnName:="CaseID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("CaseID of the case that the task is tied to.")> _
	Public Overridable Property CaseID() As Integer
		Get
			Return _CaseID
		End Get
		Set
			' Same change-tracking pattern as CaseTaskID: compare, report, store, then raise the
			' event unless suppressed.
			If _CaseID <> Value Then
				ValueChanged("CaseID", _CaseID, Value)
				_CaseID = Value
				If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The table name of the object that caused the creation of this task
	''' </summary>
	''' <value>Type: String</value>
	''' <returns>String</returns>
	<DBColumn(TRUE,System.Data.DbType.AnsiString,PrimaryKey:=FALSE,Description:="The table name of the object that caused the creation of this task",MaxLength:=50,DefaultValue:="",NativeType:="varchar",OBTS:=FALSE,ColumnName:="SourceTableName")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The table name of the object that caused the creation of this task")> _
	Public Overridable Property SourceTableName() As String
		Get
			Return _SourceTableName
		End Get
		Set
			' VB string comparison treats Nothing as empty text, so assigning Nothing while the
			' field is empty is no change. Assigning Nothing over non-empty text reaches
			' Value.Length on the next line and throws a NullReferenceException.
			if _SourceTableName<> value then  
				' The 50-character limit matches the column's MaxLength and is checked on the
				' untrimmed value. For example, 48 letters followed by 3 spaces (51 characters) is
				' rejected even though the trimmed text would fit.
				If Value.Length > 50 Then
					Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				ValueChanged("SourceTableName", _SourceTableName, Value)
				' ValueChanged above receives the raw value, but the field keeps the trimmed text.
				' The getter therefore returns " X " as "X".
				_SourceTableName = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent SourceTableNameChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The table ID of the object that caused the creation of this task
	''' </summary>
	''' <value>Type: Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(TRUE,System.Data.DbType.Int32,PrimaryKey:=FALSE,Description:="The table ID of the object that caused the creation of this task",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=FALSE,ColumnName:="SourceTableID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The table ID of the object that caused the creation of this task")> _
	Public Overridable Property SourceTableID() As Integer
		Get
			Return _SourceTableID
		End Get
		Set
			If _SourceTableID <> Value Then
				ValueChanged("SourceTableID", _SourceTableID, Value)
				_SourceTableID = Value
				If Not _bSuppressDirty Then RaiseEvent SourceTableIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' ID from tblTaskType to which this record is related.
	''' </summary>
	''' <value>Type: Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(TRUE,System.Data.DbType.Int32,PrimaryKey:=FALSE,Description:="ID from tblTaskType to which this record is related.",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=FALSE,ColumnName:="TaskTypeID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("ID from tblTaskType to which this record is related.")> _
	Public Overridable Property TaskTypeID() As Integer
		Get
			Return _TaskTypeID
		End Get
		Set
			If _TaskTypeID <> Value Then
				ValueChanged("TaskTypeID", _TaskTypeID, Value)
				_TaskTypeID = Value
				If Not _bSuppressDirty Then RaiseEvent TaskTypeIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Task Type from tblLookup, LookupGroup = "CaseTaskType"
	''' </summary>
	''' <value>Type: String</value>
	''' <returns>String</returns>
	<DBColumn(TRUE,System.Data.DbType.AnsiString,PrimaryKey:=FALSE,Description:="Task Type from tblLookup, LookupGroup = ""CaseTaskType""",MaxLength:=100,DefaultValue:="",NativeType:="varchar",OBTS:=FALSE,ColumnName:="TaskType")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Task Type from tblLookup, LookupGroup = ""CaseTaskType""")> _
	Public Overridable Property TaskType() As String
		Get
			Return _TaskType
		End Get
		Set
			if _TaskType<> value then  
				' Same check as SourceTableName, with the limit raised to 100 to match this
				' column's MaxLength.
				If Value.Length > 100 Then
					Throw New MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				ValueChanged("TaskType", _TaskType, Value)
				_TaskType = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent TaskTypeChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Description of the task
	''' </summary>
	''' <value>Type: String</value>
	''' <returns>String</returns>
	<DBColumn(TRUE,System.Data.DbType.AnsiString,PrimaryKey:=FALSE,Description:="Description of the task",MaxLength:=-1,DefaultValue:="",NativeType:="varchar",OBTS:=FALSE,ColumnName:="TaskDescription")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Description of the task")> _
	Public Overridable Property TaskDescription() As String
		Get
			Return _TaskDescription
		End Get
		Set
			' No length check here: the column attribute gives MaxLength -1, so only trimming is
			' applied before storing.
			if _TaskDescription<> value then  
				ValueChanged("TaskDescription", _TaskDescription, Value)
				_TaskDescription = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent TaskDescriptionChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Allows for a method to track the duration between user task start and completion for items on a case task list.
	''' </summary>
	''' <value>Type: DateTime</value>
	''' <returns>DateTime</returns>
	<DBColumn(TRUE,System.Data.DbType.DateTime,PrimaryKey:=FALSE,Description:="Allows for a method to track the duration between user task start and completion for items on a case task list.",MaxLength:=8,DefaultValue:="",NativeType:="datetime",OBTS:=FALSE,ColumnName:="StartDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Allows for a method to track the duration between user task start and completion for items on a case task list.")> _
	Public Overridable Property StartDate() As DateTime
		Get
			Return _StartDate
		End Get
		Set
			' DateTime comparison includes the time of day, so moving only the time on the same
			' date still counts as a change and raises StartDateChanged.
			If _StartDate <> Value Then
				ValueChanged("StartDate", _StartDate, Value)
				_StartDate = Value
				If Not _bSuppressDirty Then RaiseEvent StartDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Due Date of the task
	''' </summary>
	''' <value>Type: DateTime</value>
	''' <returns>DateTime</returns>
	<DBColumn(TRUE,System.Data.DbType.DateTime,PrimaryKey:=FALSE,Description:="Due Date of the task",MaxLength:=8,DefaultValue:="",NativeType:="datetime",OBTS:=FALSE,ColumnName:="DueDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Due Date of the task")> _
	Public Overridable Property DueDate() As DateTime
		Get
			Return _DueDate
		End Get
		Set
			' Same exact date-and-time comparison as StartDate. Nothing in this class checks
			' DueDate against StartDate, so their order is left to callers.
			If _DueDate <> Value Then
				ValueChanged("DueDate", _DueDate, Value)
				_DueDate = Value
				If Not _bSuppressDirty Then RaiseEvent DueDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' PartyID that the task is assigned to.
	''' </summary>
	''' <value>Type: Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(TRUE,System.Data.DbType.Int32,PrimaryKey:=FALSE,Description:="PartyID that the task is assigned to.",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=FALSE,ColumnName:="AssignedToPartyID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("PartyID that the task is assigned to.")> _
	Public Overridable Property AssignedToPartyID() As Integer
		Get
			Return _AssignedToPartyID
		End Get
		Set
			' Same pattern as the other integer IDs. 0 is both the initial value and a valid
			' assignment, and it is not validated against any party.
			If _AssignedToPartyID <> Value Then
				ValueChanged("AssignedToPartyID", _AssignedToPartyID, Value)
				_AssignedToPartyID = Value
				If Not _bSuppressDirty Then RaiseEvent AssignedToPartyIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' CaseDocketID - identifier of the case docket should an image exist
	''' </summary>
	''' <value>Type: Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(TRUE,System.Data.DbType.Int32,PrimaryKey:=FALSE,Description:="CaseDocketID - identifier of the case docket should an image exist",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=FALSE,ColumnName:="CaseDocketID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("CaseDocketID - identifier of the case docket should an image exist")> _
	Public Overridable Property CaseDocketID() As Integer
		Get
			Return _CaseDocketID
		End Get
		Set
			' Same pattern as the other integer IDs, with no check that the docket exists.
			If _CaseDocketID <> Value Then
				ValueChanged("CaseDocketID", _CaseDocketID, Value)
				_CaseDocketID = Value
				If Not _bSuppressDirty Then RaiseEvent CaseDocketIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' True/False if the Task is complete or not.
	''' </summary>
	''' <value>Type: Boolean</value>
	''' <returns>Boolean</returns>
	<DBColumn(TRUE,System.Data.DbType.Boolean,PrimaryKey:=FALSE,Description:="True/False if the Task is complete or not.",MaxLength:=1,DefaultValue:="",NativeType:="bit",OBTS:=FALSE,ColumnName:="Complete")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("True/False if the Task is complete or not.")> _
	Public Overridable Property Complete() As Boolean
		Get
			Return _Complete
		End Get
		Set
			' Setting Complete does not touch CompleteDate or CompleteByUserID. Callers that mark
			' a task done must set those separately if they want them filled.
			If _Complete <> Value Then
				ValueChanged("Complete", _Complete, Value)
				_Complete = Value
				If Not _bSuppressDirty Then RaiseEvent CompleteChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Flag to indicate whether or not this casetask has been waived.
	''' </summary>
	''' <value>Type: Boolean</value>
	''' <returns>Boolean</returns>
	<DBColumn(TRUE,System.Data.DbType.Boolean,PrimaryKey:=FALSE,Description:="Flag to indicate whether or not this casetask has been waived.",MaxLength:=1,DefaultValue:="((0))",NativeType:="bit",OBTS:=FALSE,ColumnName:="Waived")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Flag to indicate whether or not this casetask has been waived.")> _
	Public Overridable Property Waived() As Boolean
		Get
			Return _Waived
		End Get
		Set
			' Waived is tracked independently of Complete, so a task can have both, either or
			' neither flag set.
			If _Waived <> Value Then
				ValueChanged("Waived", _Waived, Value)
				_Waived = Value
				If Not _bSuppressDirty Then RaiseEvent WaivedChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Date Stamp the Task was complete.
	''' </summary>
	''' <value>Type: DateTime</value>
	''' <returns>DateTime</returns>
	<DBColumn(TRUE,System.Data.DbType.DateTime,PrimaryKey:=FALSE,Description:="Date Stamp the Task was complete.",MaxLength:=8,DefaultValue:="",NativeType:="datetime",OBTS:=FALSE,ColumnName:="CompleteDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Date Stamp the Task was complete.")> _
	Public Overridable Property CompleteDate() As DateTime
		Get
			Return _CompleteDate
		End Get
		Set
			' Same exact DateTime comparison; resetting to DateTime.MinValue counts as a change
			' when a date was stored.
			If _CompleteDate <> Value Then
				ValueChanged("CompleteDate", _CompleteDate, Value)
				_CompleteDate = Value
				If Not _bSuppressDirty Then RaiseEvent CompleteDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Field in which to capture an amount associated with this case task.
	''' </summary>
	''' <value>Type: Decimal</value>
	''' <returns>Decimal</returns>
	<DBColumn(TRUE,System.Data.DbType.Currency,PrimaryKey:=FALSE,Description:="Field in which to capture an amount associated with this case task.",MaxLength:=8,DefaultValue:="",NativeType:="money",OBTS:=FALSE,ColumnName:="Amount")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Field in which to capture an amount associated with this case task.")> _
	Public Overridable Property Amount() As Decimal
		Get
			Return _Amount
		End Get
		Set
			' Decimal equality ignores trailing zeros, so changing 5.0 to 5.00 is not a change and
			' raises no AmountChanged, while 5.00 to 5.01 is.
			If _Amount <> Value Then
				ValueChanged("Amount", _Amount, Value)
				_Amount = Value
				If Not _bSuppressDirty Then RaiseEvent AmountChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Party ID that created this record
	''' </summary>
	''' <value>Type: Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(TRUE,System.Data.DbType.Int32,PrimaryKey:=FALSE,Description:="Party ID that created this record",MaxLength:=4,DefaultValue:="((0))",NativeType:="int",OBTS:=FALSE,ColumnName:="CreateByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that created this record")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set
			' Plain integer assignment; this class never sets the creating user itself.
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The date/time this record was created.
	''' </summary>
	''' <value>Type: DateTime</value>
	''' <returns>DateTime</returns>
	<DBColumn(TRUE,System.Data.DbType.DateTime,PrimaryKey:=FALSE,Description:="The date/time this record was created.",MaxLength:=8,DefaultValue:="(getdate())",NativeType:="datetime",OBTS:=FALSE,ColumnName:="CreateDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set
			' CreateDate is only changed by explicit assignment. The getdate() default named in
			' the column attribute is metadata and is not applied by this setter.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Party ID that last modified this record.
	''' </summary>
	''' <value>Type: Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(TRUE,System.Data.DbType.Int32,PrimaryKey:=FALSE,Description:="Party ID that last modified this record.",MaxLength:=4,DefaultValue:="((0))",NativeType:="int",OBTS:=FALSE,ColumnName:="ModifyByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set
			' Like CreateByUserID, this value is only changed by explicit assignment; the class
			' does not stamp it automatically.
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The last date/time this record was modified.
	''' </summary>
	''' <value>Type: DateTime</value>
	''' <returns>DateTime</returns>
	<DBColumn(TRUE,System.Data.DbType.DateTime,PrimaryKey:=FALSE,Description:="The last date/time this record was modified.",MaxLength:=8,DefaultValue:="(getdate())",NativeType:="datetime",OBTS:=FALSE,ColumnName:="ModifyDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set
			' Only explicit assignment changes ModifyDate; property setters elsewhere in this
			' class do not update it.
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' the ID from tblParty of the user that completed this task.
	''' </summary>
	''' <value>Type: Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(TRUE,System.Data.DbType.Int32,PrimaryKey:=FALSE,Description:="the ID from tblParty of the user that completed this task.",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=FALSE,ColumnName:="CompleteByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("the ID from tblParty of the user that completed this task.")> _
	Public Overridable Property CompleteByUserID() As Integer
		Get
			Return _CompleteByUserID
		End Get
		Set
			' Independent of Complete and CompleteDate; setting it does not mark the task
			' complete.
			If _CompleteByUserID <> Value Then
				ValueChanged("CompleteByUserID", _CompleteByUserID, Value)
				_CompleteByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent CompleteByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Runs the base disposal first, then drops the per-object global reference. After disposal,
	''' GlobalClass resolves to CourtDataLayer.GlobalsShared again.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' Clearing the reference only affects this object; the global instance itself is not
		' disposed here.
		_GlobalClass = Nothing
	End Sub

End Class
