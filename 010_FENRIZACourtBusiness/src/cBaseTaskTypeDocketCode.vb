' Holds one row of tblTaskTypeDocketCode as a serializable object that links a task type to a
' docket code, with five flags about creating or deleting dockets and completing tasks, plus
' creator and modifier columns. Every column setter follows the same order: it exits if the value
' is unchanged, passes the field name, old value and new value to ValueChanged, stores the new
' value, then raises that field's Changed event unless _bSuppressDirty is True. Both constructors
' end by calling Init, which marks the row as having no child table. The global context and
' database are kept locally only when the caller supplies ones that differ from the shared
' instances; otherwise GlobalClass falls back to GlobalsShared.
Option Explicit On

Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

<System.Serializable()> _
<FENRIZATableInfo("tblTaskTypeDocketCode", "(tblTaskTypeDocketCode table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.eIsBaseClass, FENRIZATableInfo.eCollectionOrItem.eIsItem, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTaskTypeDocketCode", CollectionClassName:="cTaskTypeDocketCodes", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("(tblTaskTypeDocketCode table has no MS_Description Extended Property) - Individual Row Class for the tblTaskTypeDocketCode Table")> _
Public MustInherit Class cBaseTaskTypeDocketCode
	Inherits FENRIZABaseClassItem

#Region "Private Module Level Variables"
	''' <summary>
	''' Stays Nothing unless the constructor received a non-null context that is not GlobalsShared,
	''' so Nothing here means "use the shared context" rather than "no context".
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Backing field shared by both the ID and TaskTypeDocketCodeID properties, so writing either
	''' one changes the same primary key value.
	''' </summary>
	Protected _TaskTypeDocketCodeID As Integer = 0						' PK Key ' ColumnSize=4
	Protected _TaskTypeID As Integer = 0						' ColumnSize=4
	Protected _DocketCodeID As Integer = 0						' ColumnSize=4
	''' <summary>
	''' The five flags all start False, so a new row creates, deletes and completes nothing until a
	''' flag is set.
	''' </summary>
	Protected _CreateDocketOnTaskCompleted As Boolean = False						' ColumnSize=1
	Protected _CreateDocketOnTaskWaived As Boolean = False						' ColumnSize=1
	Protected _DeleteDocketOnTaskUncompleted As Boolean = False						' ColumnSize=1
	Protected _DeleteDocketOnTaskUnwaived As Boolean = False						' ColumnSize=1
	Protected _CompleteTaskOnDocketCreated As Boolean = False						' ColumnSize=1
	Protected _CreateByUserID As Integer = 0						' ColumnSize=4
	''' <summary>
	''' Date.MinValue stands for "not set". Assigning Date.MinValue to a new row hits the equality
	''' guard in the setter, so no change is recorded and no event is raised.
	''' </summary>
	Protected _CreateDate As Date = Date.MinValue						' ColumnSize=8
	Protected _ModifyByUserID As Integer = 0						' ColumnSize=4
	Protected _ModifyDate As Date = Date.MinValue						' ColumnSize=8

#End Region

#Region "Public Properties"
	''' <summary>
	''' Resolves the context at read time, so a row built without its own context keeps following
	''' whatever GlobalsShared holds when it is read.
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

#End Region

	''' <summary>
	''' Calls the base constructor with pDB first, then stores local overrides, then runs Init last
	''' so that Init sees the final _GlobalClass and _DB_ values.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' A context identical to GlobalsShared is not stored, because GlobalClass already returns
		' the shared one when _GlobalClass is Nothing. This avoids holding a redundant reference.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' _DB_ is assigned only for a non-null database that differs from DataBaseShared. Passing
		' Nothing or the shared database leaves _DB_ as the base constructor set it.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If
		Init()
	End Sub

	''' <summary>
	''' Leaves _GlobalClass as Nothing, so GlobalClass returns GlobalsShared, and stores no database
	''' of its own.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	''' <summary>
	''' Runs from both constructors. It calls the base Init before setting _HasChildTable, so the
	''' False set here overrides anything the base sets for that flag.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		' The row has no child collections, which matches the empty child-collection region
		' further down.
		_HasChildTable = False
	End Sub

	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
		<System.ComponentModel.Description("Parent Type Collection, if Available")> _
		Public Overridable ReadOnly Property ParentTaskTypeDocketCodes() As cTaskTypeDocketCodes
		Get
			' Returns Nothing when the row is not in a collection. If ParentCollection holds a
			' collection of another type, CType throws InvalidCastException.
			Return CType(ParentCollection, cTaskTypeDocketCodes)
		End Get
	End Property

	''' <summary>
	''' The setter writes the key directly: unlike the TaskTypeDocketCodeID setter, it skips the
	''' equality check, ValueChanged and the TaskTypeDocketCodeIDChanged event.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _TaskTypeDocketCodeID
		End Get
		Set(ByVal Value As Integer)
			_TaskTypeDocketCodeID = Value
		End Set
	End Property

#Region " Field Changed Events"

	''' <summary>
	''' Each Changed event in this region fires only from its property setter, after the new value
	''' is stored, so handlers read the updated value. It does not fire when the value is unchanged
	''' or when _bSuppressDirty is True.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""TaskTypeDocketCodeID"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event TaskTypeDocketCodeIDChanged As EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""TaskTypeID"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event TaskTypeIDChanged As EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""DocketCodeID"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event DocketCodeIDChanged As EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""CreateDocketOnTaskCompleted"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDocketOnTaskCompletedChanged As EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""CreateDocketOnTaskWaived"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDocketOnTaskWaivedChanged As EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""DeleteDocketOnTaskUncompleted"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event DeleteDocketOnTaskUncompletedChanged As EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""DeleteDocketOnTaskUnwaived"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event DeleteDocketOnTaskUnwaivedChanged As EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""CompleteTaskOnDocketCreated"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event CompleteTaskOnDocketCreatedChanged As EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	 System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler


#End Region

#Region " Public Properties"

	''' <summary>
	''' The primary key column. Its first DBColumn argument is False, while every other column
	''' passes True.
	''' </summary>
	<System.ComponentModel.Description("Primary Key"), _
	 System.ComponentModel.Category("Database Fields")> _
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TaskTypeDocketCodeID")> _
	Public Overridable Property TaskTypeDocketCodeID() As Integer
		Get
			Return _TaskTypeDocketCodeID
		End Get
		Set(ByVal Value As Integer)
			' Setting the same value is a no-op. For example, assigning 5 when the key is already
			' 5 reports nothing and raises no event.
			If _TaskTypeDocketCodeID = Value Then Exit Property
			' Called before the assignment so the old value is still in the field and can be
			' passed alongside the new one.
			ValueChanged("TaskTypeDocketCodeID", _TaskTypeDocketCodeID, Value)
			_TaskTypeDocketCodeID = Value
			' When _bSuppressDirty is True, ValueChanged has still been called and the field still
			' changes; only the event is withheld.
			If _bSuppressDirty = False Then
				RaiseEvent TaskTypeDocketCodeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' Foreign key into tblTaskType. Together with DocketCodeID it forms the pair this row links.
	''' </summary>
	<System.ComponentModel.Description("The ID from tblTaskType to which this record is attached."), _
	 System.ComponentModel.Category("Database Fields")> _
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblTaskType to which this record is attached.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TaskTypeID")> _
	Public Overridable Property TaskTypeID() As Integer
		Get
			Return _TaskTypeID
		End Get
		Set(ByVal Value As Integer)
			' Same guard, report, store, notify order as the primary key setter. Changing 3 to 4
			' calls ValueChanged with 3 and 4, then raises TaskTypeIDChanged.
			If _TaskTypeID = Value Then Exit Property
			ValueChanged("TaskTypeID", _TaskTypeID, Value)
			_TaskTypeID = Value
			If _bSuppressDirty = False Then
				RaiseEvent TaskTypeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' Foreign key into tblDocketCode. It follows the same change tracking as TaskTypeID.
	''' </summary>
	<System.ComponentModel.Description("The ID from tblDocketCode to which this record is attached."), _
	 System.ComponentModel.Category("Database Fields")> _
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblDocketCode to which this record is attached.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocketCodeID")> _
	Public Overridable Property DocketCodeID() As Integer
		Get
			Return _DocketCodeID
		End Get
		Set(ByVal Value As Integer)
			If _DocketCodeID = Value Then Exit Property
			ValueChanged("DocketCodeID", _DocketCodeID, Value)
			_DocketCodeID = Value
			If _bSuppressDirty = False Then
				RaiseEvent DocketCodeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' CreateDocketOnTaskCompleted pairs with DeleteDocketOnTaskUncompleted, and
	''' CreateDocketOnTaskWaived pairs with DeleteDocketOnTaskUnwaived. Each flag is stored and
	''' tracked independently, so no pairing between them is enforced here.
	''' </summary>
	<System.ComponentModel.Description("if true, new case docket is created when task is completed."), _
	 System.ComponentModel.Category("Database Fields")> _
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="if true, new case docket is created when task is completed.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CreateDocketOnTaskCompleted")> _
	Public Overridable Property CreateDocketOnTaskCompleted() As Boolean
		Get
			Return _CreateDocketOnTaskCompleted
		End Get
		Set(ByVal Value As Boolean)
			' For the Boolean flags, only a real flip from False to True or from True to False
			' gets past this guard and is reported.
			If _CreateDocketOnTaskCompleted = Value Then Exit Property
			ValueChanged("CreateDocketOnTaskCompleted", _CreateDocketOnTaskCompleted, Value)
			_CreateDocketOnTaskCompleted = Value
			If _bSuppressDirty = False Then
				RaiseEvent CreateDocketOnTaskCompletedChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<System.ComponentModel.Description("if true, new case docket is created when task is waived"), _
	 System.ComponentModel.Category("Database Fields")> _
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="if true, new case docket is created when task is waived", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CreateDocketOnTaskWaived")> _
	Public Overridable Property CreateDocketOnTaskWaived() As Boolean
		Get
			Return _CreateDocketOnTaskWaived
		End Get
		Set(ByVal Value As Boolean)
			If _CreateDocketOnTaskWaived = Value Then Exit Property
			ValueChanged("CreateDocketOnTaskWaived", _CreateDocketOnTaskWaived, Value)
			_CreateDocketOnTaskWaived = Value
			If _bSuppressDirty = False Then
				RaiseEvent CreateDocketOnTaskWaivedChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<System.ComponentModel.Description("if true, its associated case docket record (if any) is deleted when task is uncompleted."), _
	 System.ComponentModel.Category("Database Fields")> _
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="if true, its associated case docket record (if any) is deleted when task is uncompleted.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DeleteDocketOnTaskUncompleted")> _
	Public Overridable Property DeleteDocketOnTaskUncompleted() As Boolean
		Get
			Return _DeleteDocketOnTaskUncompleted
		End Get
		Set(ByVal Value As Boolean)
			If _DeleteDocketOnTaskUncompleted = Value Then Exit Property
			ValueChanged("DeleteDocketOnTaskUncompleted", _DeleteDocketOnTaskUncompleted, Value)
			_DeleteDocketOnTaskUncompleted = Value
			If _bSuppressDirty = False Then
				RaiseEvent DeleteDocketOnTaskUncompletedChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<System.ComponentModel.Description("if true, its associated case docket record (if any) is deleted when task is unwaived."), _
	 System.ComponentModel.Category("Database Fields")> _
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="if true, its associated case docket record (if any) is deleted when task is unwaived.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DeleteDocketOnTaskUnwaived")> _
	Public Overridable Property DeleteDocketOnTaskUnwaived() As Boolean
		Get
			Return _DeleteDocketOnTaskUnwaived
		End Get
		Set(ByVal Value As Boolean)
			If _DeleteDocketOnTaskUnwaived = Value Then Exit Property
			ValueChanged("DeleteDocketOnTaskUnwaived", _DeleteDocketOnTaskUnwaived, Value)
			_DeleteDocketOnTaskUnwaived = Value
			If _bSuppressDirty = False Then
				RaiseEvent DeleteDocketOnTaskUnwaivedChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' Runs in the opposite direction from the other four flags: the docket event drives the task
	''' rather than the task driving the docket.
	''' </summary>
	<System.ComponentModel.Description("If true, associated case tasks will be completed when docket is created"), _
	 System.ComponentModel.Category("Database Fields")> _
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="If true, associated case tasks will be completed when docket is created", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CompleteTaskOnDocketCreated")> _
	Public Overridable Property CompleteTaskOnDocketCreated() As Boolean
		Get
			Return _CompleteTaskOnDocketCreated
		End Get
		Set(ByVal Value As Boolean)
			If _CompleteTaskOnDocketCreated = Value Then Exit Property
			ValueChanged("CompleteTaskOnDocketCreated", _CompleteTaskOnDocketCreated, Value)
			_CompleteTaskOnDocketCreated = Value
			If _bSuppressDirty = False Then
				RaiseEvent CompleteTaskOnDocketCreatedChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' Holds a party ID, per its column description. The setter tracks it like any other column, so
	''' assigning it on a loaded row is recorded as a change.
	''' </summary>
	<System.ComponentModel.Description("Party ID that created this record."), _
	 System.ComponentModel.Category("Database Fields")> _
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID = Value Then Exit Property
			ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
			If _bSuppressDirty = False Then
				RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<System.ComponentModel.Description("The date/time this record was created."), _
	 System.ComponentModel.Category("Database Fields")> _
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Date equality compares the full date and time. For example, two values on the same
			' day but one second apart count as a change.
			If _CreateDate = Value Then Exit Property
			ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
			If _bSuppressDirty = False Then
				RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<System.ComponentModel.Description("Party ID that last modified this record."), _
	 System.ComponentModel.Category("Database Fields")> _
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID = Value Then Exit Property
			ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value
			If _bSuppressDirty = False Then
				RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' Tracked like every other column. Whether it is filled in automatically on save is not
	''' decided in this class.
	''' </summary>
	<System.ComponentModel.Description("The date/time this record was modified."), _
	 System.ComponentModel.Category("Database Fields")> _
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			If _ModifyDate = Value Then Exit Property
			ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value
			If _bSuppressDirty = False Then
				RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


#End Region
#Region "Base Child Class Property Collections"

	''' <summary>
	''' Base disposal runs first, while _GlobalClass is still set. After that, the local reference
	''' is cleared, so GlobalClass returns GlobalsShared on a disposed row.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub


#End Region
End Class
