' Holds one row of the tblTaskType table as a must-inherit item class, keeping every column in a
' protected backing field and exposing it through an overridable property. Each setter follows the
' same sequence: it compares the incoming value with the field, rejects over-long strings, passes
' the column name with the old and new values to ValueChanged, stores the value (trimmed for
' strings), and then raises that column's change event unless _bSuppressDirty is set. The
' constructors take a per-instance database and global context only when these differ from the
' shared ones, and then call Init. Dispose clears the per-instance global so GlobalClass falls
' back to GlobalsShared.
Imports System.Data.SqlClient
Imports System.Reflection
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.DB
Imports FENRIZA
Imports ElvaRo


''' <summary>
''' The class-level attributes describe the table, its single and collection class names and its
''' admin and global-pointer flags as metadata. Nothing in this class reads them, so changing them
''' affects only code that inspects the attributes by reflection.
''' </summary>
<Serializable(), _
 FENRIZATableInfo("tblTaskType", "Contains information for tasks in the benchmark system.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTaskType", CollectionClassName:="cTaskTypes", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
 ComponentModel.Category("Foreign Parents"), ComponentModel.Description("Contains information for tasks in the benchmark system. - Individual Row Class for the tblTaskType Table")> _
Public MustInherit Class cBaseTaskType
	Inherits SharedRemoting.FENRIZABaseClassItem
	''' <summary>
	''' _GlobalClass stays Nothing whenever the shared global is in use. GlobalClass can then return
	''' whatever GlobalsShared holds at the moment of the call rather than a copy of the reference
	''' taken at construction.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' _TaskTypeID is written by two properties: ID, which bypasses change tracking, and
	''' TaskTypeID, which goes through ValueChanged and raises TaskTypeIDChanged.
	''' </summary>
	Protected _TaskTypeID As Integer = 0
	''' <summary>
	''' String fields start as String.Empty rather than Nothing, so each setter's first comparison
	''' works on a real string. A setter given Nothing while the field is still empty sees no
	''' change, because Visual Basic string comparison treats Nothing as equal to an empty string.
	''' </summary>
	Protected _TaskTypeCode As String = String.Empty
	Protected _TaskTypeDescription As String = String.Empty
	Protected _BaseDate As String = String.Empty
	Protected _EndOfMonth As Boolean = False
	Protected _DueDateModifier_Years As Integer = 0
	Protected _DueDateModifier_Months As Integer = 0
	Protected _DueDateModifier_Days As Integer = 0
	''' <summary>
	''' RecurrenceType is a Short to match the smallint column. Its setter stores any Short without
	''' checking it against the values listed in the column description.
	''' </summary>
	Protected _RecurrenceType As Short = 0
	Protected _DocketCodeID_Complete As Integer = 0
	Protected _DocketCodeID_Waived As Integer = 0
	''' <summary>
	''' Assigning Nothing to a Decimal yields zero, so a new item reports a CostAmount of 0 until a
	''' value is set.
	''' </summary>
	Protected _CostAmount As Decimal = Nothing
	''' <summary>
	''' Date fields assigned Nothing hold Date.MinValue, and StartEffectiveDate, EndEffectiveDate,
	''' CreateDate and ModifyDate return that until something is set. The getdate() default listed
	''' on the CreateDate and ModifyDate column attributes is not applied by this class.
	''' </summary>
	Protected _StartEffectiveDate As Date = Nothing
	Protected _EndEffectiveDate As Date = Nothing
	Protected _EstimatedDurationTime As Integer = 0
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As Date = Nothing
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Nothing
	Protected _StartDate As String = String.Empty
	''' <summary>
	''' ExcludeHolidays and ExcludeWeekends are plain integers, and their setters accept any value.
	''' Keeping them within the enumerations listed on their column attributes is left to callers.
	''' </summary>
	Protected _ExcludeHolidays As Integer = 0
	Protected _ExcludeWeekends As Integer = 0
	''' <summary>
	''' CourtID links the row to a tblCourt record by ID. Like TaskTypeID, its DBColumn attribute
	''' passes False as the first argument, while every other column passes True.
	''' </summary>
	Protected _CourtID As Integer = 0


	''' <summary>
	''' Gives the global context for this item without ever exposing the Nothing stored in
	''' _GlobalClass when the shared instance is meant.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' A per-instance global set by the constructor takes priority. Otherwise the shared
			' instance is returned, so the result is Nothing only if GlobalsShared itself is
			' Nothing.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property

	''' <summary>
	''' Runs the base constructor with pDB first. It then replaces the context only when the caller
	''' passes something other than the shared objects, and runs Init last so initialisation sees
	''' the database and global that were chosen.
	''' </summary>
	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Passing Nothing, or GlobalsShared itself, leaves _GlobalClass as Nothing. For example,
		' New(db, GlobalsShared) makes GlobalClass follow the shared instance instead of fixing
		' the reference it had at construction.
		If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' _DB_ is assigned only for a database that is neither DataBaseShared nor Nothing. Passing
		' either of those leaves _DB_ as the base constructor left it after receiving the same
		' pDB.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If

		' Init is overridable and is called from inside this constructor. An override in a derived
		' class therefore runs before that derived class's own field initializers and constructor
		' body have executed.
		Init()

	End Sub

	''' <summary>
	''' Leaves _GlobalClass as Nothing, so GlobalClass returns GlobalsShared, and leaves database
	''' selection entirely to the parameterless base constructor.
	''' </summary>
	Public Sub New()
		MyBase.New()

		Init()

	End Sub
	''' <summary>
	''' Runs the base initialisation first and then sets _HasChildTable to False. Any value
	''' MyBase.Init assigned to that flag is replaced, which marks the item as having no child
	''' table.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False

	End Sub

	<ComponentModel.Browsable(False), _
	  ComponentModel.Description("Parent Type Collection, if Available"), _
	  ComponentModel.ListBindable(False), _
	  ComponentModel.Bindable(False)> _
	Public Overridable ReadOnly Property ParentTaskTypes() As cTaskTypes
		Get
			' CType on a reference throws InvalidCastException when ParentCollection holds a
			' different collection type. It returns Nothing when there is no parent collection, so
			' callers must handle both outcomes.
			Return CType(ParentCollection, cTaskTypes)
		End Get
	End Property

	''' <summary>
	''' ID reads and writes the same field as TaskTypeID, but its setter skips the inequality test,
	''' skips ValueChanged and raises no TaskTypeIDChanged event. Setting ID therefore changes the
	''' key without recording it as a field change.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _TaskTypeID
		End Get
		Set(ByVal Value As Integer)
			_TaskTypeID = Value
		End Set
	End Property

	''' <summary>
	''' Each change event below is raised only from its property's setter, after the new value is
	''' stored and only when _bSuppressDirty is False. Handlers can read the stored value back from
	''' the sender.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""TaskTypeID"" property changes.")> _
	Public Event TaskTypeIDChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""TaskTypeCode"" property changes.")> _
	Public Event TaskTypeCodeChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""TaskTypeDescription"" property changes.")> _
	Public Event TaskTypeDescriptionChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""BaseDate"" property changes.")> _
	Public Event BaseDateChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""EndOfMonth"" property changes.")> _
	Public Event EndOfMonthChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""DueDateModifier_Years"" property changes.")> _
	Public Event DueDateModifier_YearsChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""DueDateModifier_Months"" property changes.")> _
	Public Event DueDateModifier_MonthsChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""DueDateModifier_Days"" property changes.")> _
	Public Event DueDateModifier_DaysChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""RecurrenceType"" property changes.")> _
	Public Event RecurrenceTypeChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""DocketCodeID_Complete"" property changes.")> _
	Public Event DocketCodeID_CompleteChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""DocketCodeID_Waived"" property changes.")> _
	Public Event DocketCodeID_WaivedChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""CostAmount"" property changes.")> _
	Public Event CostAmountChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""StartEffectiveDate"" property changes.")> _
	Public Event StartEffectiveDateChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""EndEffectiveDate"" property changes.")> _
	Public Event EndEffectiveDateChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""EstimatedDurationTime"" property changes.")> _
	Public Event EstimatedDurationTimeChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	Public Event CreateByUserIDChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	Public Event CreateDateChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	Public Event ModifyByUserIDChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	Public Event ModifyDateChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""StartDate"" property changes.")> _
	Public Event StartDateChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""ExcludeHolidays"" property changes.")> _
	Public Event ExcludeHolidaysChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""ExcludeWeekends"" property changes.")> _
	Public Event ExcludeWeekendsChanged As EventHandler
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""CourtID"" property changes.")> _
	Public Event CourtIDChanged As EventHandler


	''' <summary>
	''' This is the primary-key column; TaskTypeID is the only property here whose attribute sets
	''' PrimaryKey:=True.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TaskTypeID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Primary Key")> _
	 Public Overridable Property TaskTypeID() As Integer
		Get
			Return _TaskTypeID
		End Get
		Set(ByVal Value As Integer)
			' The inequality test turns a repeated assignment of the same value into a no-op, with
			' no ValueChanged call and no event. The same guard opens every setter below.
			If _TaskTypeID <> Value Then
				' ValueChanged is called before the field is overwritten, so it receives the old
				' value together with the new one. Swapping these two lines would pass the new
				' value twice.
				ValueChanged("TaskTypeID", _TaskTypeID, Value)
				_TaskTypeID = Value
				' _bSuppressDirty only silences the event. ValueChanged has already been called
				' whichever way the flag is set.
				If Not _bSuppressDirty Then
					RaiseEvent TaskTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TaskTypeCode"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Code")> _
	 Public Overridable Property TaskTypeCode() As String
		Get
			Return _TaskTypeCode
		End Get
		Set(ByVal Value As String)
			' The comparison uses the untrimmed value. If the field holds ABC and ABC followed by
			' a space is assigned, that counts as a change: ValueChanged receives the padded text,
			' the field stores ABC, and the event fires.
			If _TaskTypeCode <> Value Then
				' The 50-character limit is tested before trimming. For example, 48 characters
				' plus three trailing spaces (51 in total) throws, even though the stored text
				' would be only 48 long.
				If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
				ValueChanged("TaskTypeCode", _TaskTypeCode, Value)
				' Because the value is trimmed here, the stored text can differ from the new value
				' that was just passed to ValueChanged.
				_TaskTypeCode = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent TaskTypeCodeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The attribute's MaxLength of -1 marks an unbounded varchar, and this setter has no length
	''' check to match.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TaskTypeDescription"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Description")> _
	 Public Overridable Property TaskTypeDescription() As String
		Get
			Return _TaskTypeDescription
		End Get
		Set(ByVal Value As String)
			If _TaskTypeDescription <> Value Then
				ValueChanged("TaskTypeDescription", _TaskTypeDescription, Value)
				_TaskTypeDescription = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent TaskTypeDescriptionChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' BaseDate holds an expression string, not a Date. It is trimmed on storage and limited to 250
	''' characters before trimming, and nothing in this class evaluates it.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="FENRIZAFlee expression. Base Date that should be used when applying due date modifiers.", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BaseDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("FENRIZAFlee expression. Base Date that should be used when applying due date modifiers.")> _
	 Public Overridable Property BaseDate() As String
		Get
			Return _BaseDate
		End Get
		Set(ByVal Value As String)
			If _BaseDate <> Value Then
				' This uses the same untrimmed-length rule as TaskTypeCode, with a limit of 250
				' instead of 50.
				If Value.Length > 250 Then Throw New MaxLengthExceededException(Value, 250, GetTableName, MethodBase.GetCurrentMethod.Name)
				ValueChanged("BaseDate", _BaseDate, Value)
				_BaseDate = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent BaseDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The flag is only stored. No end-of-month adjustment of any date happens in this class.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate that the basedate should be moved to the end of the month (before due date modifiers are added).", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="EndOfMonth"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Flag to indicate that the basedate should be moved to the end of the month (before due date modifiers are added).")> _
	 Public Overridable Property EndOfMonth() As Boolean
		Get
			Return _EndOfMonth
		End Get
		Set(ByVal Value As Boolean)
			If _EndOfMonth <> Value Then
				ValueChanged("EndOfMonth", _EndOfMonth, Value)
				_EndOfMonth = Value
				If Not _bSuppressDirty Then
					RaiseEvent EndOfMonthChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The three DueDateModifier properties are independent integers with no range check. Negative
	''' values are stored as given, and no date arithmetic happens here.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The number of years to add.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DueDateModifier_Years"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The number of years to add.")> _
	 Public Overridable Property DueDateModifier_Years() As Integer
		Get
			Return _DueDateModifier_Years
		End Get
		Set(ByVal Value As Integer)
			If _DueDateModifier_Years <> Value Then
				ValueChanged("DueDateModifier_Years", _DueDateModifier_Years, Value)
				_DueDateModifier_Years = Value
				If Not _bSuppressDirty Then
					RaiseEvent DueDateModifier_YearsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The number of months to add.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DueDateModifier_Months"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The number of months to add.")> _
	 Public Overridable Property DueDateModifier_Months() As Integer
		Get
			Return _DueDateModifier_Months
		End Get
		Set(ByVal Value As Integer)
			If _DueDateModifier_Months <> Value Then
				ValueChanged("DueDateModifier_Months", _DueDateModifier_Months, Value)
				_DueDateModifier_Months = Value
				If Not _bSuppressDirty Then
					RaiseEvent DueDateModifier_MonthsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The number of days to add.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DueDateModifier_Days"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The number of days to add.")> _
	 Public Overridable Property DueDateModifier_Days() As Integer
		Get
			Return _DueDateModifier_Days
		End Get
		Set(ByVal Value As Integer)
			If _DueDateModifier_Days <> Value Then
				ValueChanged("DueDateModifier_Days", _DueDateModifier_Days, Value)
				_DueDateModifier_Days = Value
				If Not _bSuppressDirty Then
					RaiseEvent DueDateModifier_DaysChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The listed values 0 to 3 are not enforced; a value such as 7 is stored and raises
	''' RecurrenceTypeChanged like any other.
	''' </summary>
	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Enumeration 0 = NONE; 1 = Yearly; 2 = Monthly; 3 = Daily", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="RecurrenceType"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Enumeration 0 = NONE; 1 = Yearly; 2 = Monthly; 3 = Daily")> _
	 Public Overridable Property RecurrenceType() As Short
		Get
			Return _RecurrenceType
		End Get
		Set(ByVal Value As Short)
			If _RecurrenceType <> Value Then
				ValueChanged("RecurrenceType", _RecurrenceType, Value)
				_RecurrenceType = Value
				If Not _bSuppressDirty Then
					RaiseEvent RecurrenceTypeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Zero is the field's starting value. The attribute says the docket code may be left blank,
	''' but the setter treats 0 like any other ID.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The docket code to use when this task is complete (may be left blank).", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocketCodeID_Complete"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The docket code to use when this task is complete (may be left blank).")> _
	 Public Overridable Property DocketCodeID_Complete() As Integer
		Get
			Return _DocketCodeID_Complete
		End Get
		Set(ByVal Value As Integer)
			If _DocketCodeID_Complete <> Value Then
				ValueChanged("DocketCodeID_Complete", _DocketCodeID_Complete, Value)
				_DocketCodeID_Complete = Value
				If Not _bSuppressDirty Then
					RaiseEvent DocketCodeID_CompleteChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' This setter follows the same pattern as DocketCodeID_Complete, and the two IDs are not
	''' checked against each other.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The docket code to use when this task is waived (may be left blank).", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocketCodeID_Waived"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The docket code to use when this task is waived (may be left blank).")> _
	 Public Overridable Property DocketCodeID_Waived() As Integer
		Get
			Return _DocketCodeID_Waived
		End Get
		Set(ByVal Value As Integer)
			If _DocketCodeID_Waived <> Value Then
				ValueChanged("DocketCodeID_Waived", _DocketCodeID_Waived, Value)
				_DocketCodeID_Waived = Value
				If Not _bSuppressDirty Then
					RaiseEvent DocketCodeID_WaivedChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The attribute maps CostAmount to a money column, but the setter applies no scale or range
	''' check. Decimal equality compares numeric value, so changing 1.0 to 1.00 is not a change and
	''' raises no event.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The cost amount associated with this task type.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="CostAmount"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The cost amount associated with this task type.")> _
	 Public Overridable Property CostAmount() As Decimal
		Get
			Return _CostAmount
		End Get
		Set(ByVal Value As Decimal)
			If _CostAmount <> Value Then
				ValueChanged("CostAmount", _CostAmount, Value)
				_CostAmount = Value
				If Not _bSuppressDirty Then
					RaiseEvent CostAmountChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The two effective dates are set independently. Nothing here checks that StartEffectiveDate
	''' falls before EndEffectiveDate, or that either one differs from Date.MinValue.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The effective starting date for this task type.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StartEffectiveDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The effective starting date for this task type.")> _
	 Public Overridable Property StartEffectiveDate() As Date
		Get
			Return _StartEffectiveDate
		End Get
		Set(ByVal Value As Date)
			If _StartEffectiveDate <> Value Then
				ValueChanged("StartEffectiveDate", _StartEffectiveDate, Value)
				_StartEffectiveDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent StartEffectiveDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The effective ending date for this task type.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndEffectiveDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The effective ending date for this task type.")> _
	 Public Overridable Property EndEffectiveDate() As Date
		Get
			Return _EndEffectiveDate
		End Get
		Set(ByVal Value As Date)
			If _EndEffectiveDate <> Value Then
				ValueChanged("EndEffectiveDate", _EndEffectiveDate, Value)
				_EndEffectiveDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent EndEffectiveDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The attribute describes this value as hours. It is stored as a plain Integer with no unit
	''' conversion or lower bound.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The estimated duration time in hours that corresponds to this task type.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EstimatedDurationTime"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The estimated duration time in hours that corresponds to this task type.")> _
	 Public Overridable Property EstimatedDurationTime() As Integer
		Get
			Return _EstimatedDurationTime
		End Get
		Set(ByVal Value As Integer)
			If _EstimatedDurationTime <> Value Then
				ValueChanged("EstimatedDurationTime", _EstimatedDurationTime, Value)
				_EstimatedDurationTime = Value
				If Not _bSuppressDirty Then
					RaiseEvent EstimatedDurationTimeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' CreateByUserID and ModifyByUserID are ordinary settable columns. Nothing in this class fills
	''' them in, and they go through the same ValueChanged and event path as every other field.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Party ID that created this record")> _
	 Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' CreateDate compares full Date values, time included, so assigning the same day at a
	''' different time counts as a change.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The date/time this record was created.")> _
	 Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Party ID that last modified this record.")> _
	 Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' ModifyDate follows the same pattern as CreateDate and is not updated automatically when
	''' other properties change.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The last date/time this record was modified.")> _
	 Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' StartDate mirrors BaseDate. It is an expression string, trimmed on storage and limited to
	''' 250 characters before trimming.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="FENRIZAFlee expression. Start date that should be used when applying start date modifiers.", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StartDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("FENRIZAFlee expression. Start date that should be used when applying start date modifiers.")> _
	 Public Overridable Property StartDate() As String
		Get
			Return _StartDate
		End Get
		Set(ByVal Value As String)
			If _StartDate <> Value Then
				' This is the same pre-trim length rule, so padding can push an otherwise valid
				' expression past 250 characters and throw.
				If Value.Length > 250 Then Throw New MaxLengthExceededException(Value, 250, GetTableName, MethodBase.GetCurrentMethod.Name)
				ValueChanged("StartDate", _StartDate, Value)
				_StartDate = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent StartDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Enumeration 0 = None; 1 = Move date forward if date falls on holiday; 2 = don't include in the calculation of the due date", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ExcludeHolidays"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Enumeration 0 = None; 1 = Move date forward if date falls on holiday; 2 = don't include in the calculation of the due date")> _
	 Public Overridable Property ExcludeHolidays() As Integer
		Get
			Return _ExcludeHolidays
		End Get
		Set(ByVal Value As Integer)
			If _ExcludeHolidays <> Value Then
				ValueChanged("ExcludeHolidays", _ExcludeHolidays, Value)
				_ExcludeHolidays = Value
				If Not _bSuppressDirty Then
					RaiseEvent ExcludeHolidaysChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' The setter accepts any Integer, in the same way as ExcludeHolidays; the two properties are
	''' stored independently.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Enumeration 0 = None; 1 = Move date forward if date falls on holiday; 2 = don't include in the calculation of the due date", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ExcludeWeekends"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Enumeration 0 = None; 1 = Move date forward if date falls on holiday; 2 = don't include in the calculation of the due date")> _
	 Public Overridable Property ExcludeWeekends() As Integer
		Get
			Return _ExcludeWeekends
		End Get
		Set(ByVal Value As Integer)
			If _ExcludeWeekends <> Value Then
				ValueChanged("ExcludeWeekends", _ExcludeWeekends, Value)
				_ExcludeWeekends = Value
				If Not _bSuppressDirty Then
					RaiseEvent ExcludeWeekendsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCourt to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("ID from tblCourt to which this record is related.")> _
	 Public Overridable Property CourtID() As Integer
		Get
			Return _CourtID
		End Get
		Set(ByVal Value As Integer)
			' CourtID changes go through ValueChanged and raise CourtIDChanged like the other
			' columns, even though its attribute's first argument differs.
			If _CourtID <> Value Then
				ValueChanged("CourtID", _CourtID, Value)
				_CourtID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CourtIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


	''' <summary>
	''' Lets the base class dispose first, then drops the per-instance global, so GlobalClass on a
	''' disposed item returns GlobalsShared. The disposing argument is not checked here, so the
	''' reference is cleared on both dispose paths.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

End Class
