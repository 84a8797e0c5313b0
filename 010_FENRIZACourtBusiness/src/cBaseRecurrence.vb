' Holds one row of tblRecurrence as an in-memory object. Each column has a protected backing field
' and an overridable property. A setter acts only when the new value differs: it passes the old
' and new values to the inherited ValueChanged, stores the value, and then raises that field's
' Changed event unless _bSuppressDirty is set. The constructors keep a database and global context
' only when it differs from the shared defaults in CourtDataLayer, so GlobalClass otherwise reads
' the shared globals. Init runs at the end of both constructors, and Dispose drops the
' per-instance global reference after the base cleanup.
Imports FENRIZA.SharedRemoting

Imports FENRIZA.SharedRemoting.Attributes

Imports ElvaRo

''' <summary>
''' The class is MustInherit, so rows are built through a derived class. The table attribute names
''' cRecurrence and cRecurrences as the item and collection classes and carries the table-level
''' metadata, such as the audit and modify flags, for the base class to read.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblRecurrence", "Stores recurrence data linked by tablename, fieldname.", FENRIZATableInfo.eClassType.Base, _
 FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRecurrence", _
 CollectionClassName:="cRecurrences", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
System.ComponentModel.Category("Foreign Parents"), _
System.ComponentModel.Description("Stores recurrence data linked by tablename, fieldname. - Individual Row Class for the tblRecurrence Table")> _
Public MustInherit Class cBaseRecurrence
	Inherits FENRIZABaseClassItem

#Region " Properties & Variables "
#Region " Custom Code Here "

	''' <summary>
	''' Stays Nothing whenever the shared globals apply. Only the two-argument constructor sets it,
	''' and only to a context other than CourtDataLayer.GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Returns the per-instance context when one was stored. Otherwise it reads
	''' CourtDataLayer.GlobalsShared at the time of each call, so a later change to the shared value
	''' is seen by every instance that has no context of its own.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

#End Region
#End Region

#Region " Constructor "
	''' <summary>
	''' pDB goes to the base constructor first, then both contexts are filtered, and Init runs last
	''' so it already sees whatever context was stored.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' A pGlobal that is Nothing or is the shared instance leaves _GlobalClass at Nothing. This
		' keeps GlobalClass following the shared value instead of pinning the instance to one
		' object.
		If pGlobal IsNot Nothing _
		 AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
		' Same filter for the database: _DB_ is assigned only for a non-null database that is not
		' CourtDataLayer.DataBaseShared. The shared or null case leaves _DB_ as the base
		' constructor set it.
		If Not pDB Is CourtDataLayer.DataBaseShared _
		 AndAlso pDB IsNot Nothing Then _DB_ = pDB
		Init()
	End Sub
	''' <summary>
	''' No context is stored here, so GlobalClass always resolves to the shared globals for objects
	''' built this way.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub
	''' <summary>
	''' Both constructors call this. A derived override therefore runs from the base constructor,
	''' before the derived class's own constructor body.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		' Set after MyBase.Init so that whatever the base Init assigns to this flag is replaced
		' with False for recurrence rows.
		_HasChildTable = False
	End Sub
#End Region

#Region " ParentCollection Property "
	<System.ComponentModel.Browsable(False), _
	System.ComponentModel.ListBindable(False), _
	System.ComponentModel.Bindable(False), _
	System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentRecurrences() As cRecurrences
		Get
			' CType throws InvalidCastException if ParentCollection holds some other type. A
			' Nothing parent comes back as Nothing.
			Return CType(ParentCollection, cRecurrences)
		End Get
	End Property
#End Region

#Region " ID Property (primary key field) "

	''' <summary>
	''' Reads and writes _RecurrenceID directly and skips the RecurrenceID setter. Setting ID = 5
	''' therefore changes the key without calling ValueChanged and without raising
	''' RecurrenceIDChanged.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _RecurrenceID
		End Get

		Set(ByVal Value As Integer)
			_RecurrenceID = Value
		End Set
	End Property
 
	''' <summary>
	''' Each of these field events is raised only from its own property setter, after the backing
	''' field holds the new value, and only while _bSuppressDirty is False. Handlers can read the
	''' property to get the value.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""RecurrenceID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event RecurrenceIDChanged As EventHandler
#End Region

#Region " SourceTableName Property (varchar field) "

	''' <summary>
	''' Raised after a trimmed, length-checked name is stored.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""SourceTableName"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event SourceTableNameChanged As EventHandler
#End Region

#Region " SourceTableID Property (int field) "

	<System.ComponentModel.Description("Event fired when the value in the ""SourceTableID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event SourceTableIDChanged As EventHandler
#End Region

#Region " PaymentAmount Property (money field) "

	''' <summary>
	''' Decimal equality decides whether this fires. Assigning 10.00 over 10 changes nothing.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""PaymentAmount"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event PaymentAmountChanged As EventHandler
#End Region

#Region " StartDate Property (datetime field) "

	<System.ComponentModel.Description("Event fired when the value in the ""StartDate"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event StartDateChanged As EventHandler
#End Region

#Region " EndDate Property (datetime field) "

	<System.ComponentModel.Description("Event fired when the value in the ""EndDate"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event EndDateChanged As EventHandler
#End Region

#Region " EndNumber Property (int field) "

	<System.ComponentModel.Description("Event fired when the value in the ""EndNumber"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event EndNumberChanged As EventHandler
#End Region

#Region " RecurrenceEndType Property (int field) "

	<System.ComponentModel.Description("Event fired when the value in the ""RecurrenceEndType"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event RecurrenceEndTypeChanged As EventHandler
#End Region

#Region " RecurrenceType Property (int field) "

	''' <summary>
	''' Not raised for an assignment of the same integer, so handlers never see repeated values.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""RecurrenceType"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event RecurrenceTypeChanged As EventHandler
#End Region

#Region " NumberWeeks Property (int field) "

	<System.ComponentModel.Description("Event fired when the value in the ""NumberWeeks"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event NumberWeeksChanged As EventHandler
#End Region

#Region " Weekdays Property (int field) "

	''' <summary>
	''' Fires for any change in the whole day mask, including a single day being added or removed.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""Weekdays"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event WeekdaysChanged As EventHandler
#End Region

#Region " RecurrenceMonthType Property (int field) "

	<System.ComponentModel.Description("Event fired when the value in the ""RecurrenceMonthType"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event RecurrenceMonthTypeChanged As EventHandler
#End Region

#Region " DayOfMonth Property (int field) "

	<System.ComponentModel.Description("Event fired when the value in the ""DayOfMonth"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event DayOfMonthChanged As EventHandler
#End Region

#Region " RecurrenceMonthDay Property (int field) "

	<System.ComponentModel.Description("Event fired when the value in the ""RecurrenceMonthDay"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event RecurrenceMonthDayChanged As EventHandler
#End Region

#Region " RecurrenceMonthDayType Property (int field) "

	<System.ComponentModel.Description("Event fired when the value in the ""RecurrenceMonthDayType"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event RecurrenceMonthDayTypeChanged As EventHandler
#End Region

#Region " NumberMonths Property (int field) "

	<System.ComponentModel.Description("Event fired when the value in the ""NumberMonths"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event NumberMonthsChanged As EventHandler
#End Region

#Region " ExcludeWeekends Property (bit field) "

	<System.ComponentModel.Description("Event fired when the value in the ""ExcludeWeekends"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event ExcludeWeekendsChanged As EventHandler
#End Region

#Region " ExcludeHolidays Property (bit field) "

	<System.ComponentModel.Description("Event fired when the value in the ""ExcludeHolidays"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event ExcludeHolidaysChanged As EventHandler
#End Region

#Region " CreateByUserID Property (int field) "

	''' <summary>
	''' Not raised when ID is used to write fields, since only the per-column setters raise events.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler
#End Region

#Region " CreateDate Property (datetime field) "

	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler
#End Region

#Region " ModifyByUserID Property (int field) "

	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler
#End Region

#Region " ModifyDate Property (datetime field) "

	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler
#End Region

#Region " Column Properties "

#Region " RecurrenceID Property (int field - primary key) "
	''' <summary>
	''' Starts at 0 until assigned. ID and RecurrenceID are the only writers.
	''' </summary>
	Protected _RecurrenceID As Integer = 0

	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblRecurrence.", MaxLength:=4, _
	 DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RecurrenceID"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Primary key/identity field for tblRecurrence.")> _
	Public Overridable Property RecurrenceID() As Integer
		Get
			Return _RecurrenceID
		End Get

		Set(ByVal Value As Integer)
			' Equal assignments are skipped entirely, so ValueChanged records only real changes
			' and events do not fire on repeated writes.
			If _RecurrenceID <> Value Then
				' Called before the store, while the field still holds the old value, so it
				' receives both the old and the new value.
				ValueChanged("RecurrenceID", _RecurrenceID, Value)
				_RecurrenceID = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent RecurrenceIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " SourceTableName Property (varchar field) "
	''' <summary>
	''' Starts as String.Empty rather than Nothing.
	''' </summary>
	Protected _SourceTableName As String = String.Empty

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="TableName of the record to which this record is related.", MaxLength:=50, _
	 DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SourceTableName"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("TableName of the record to which this record is related.")> _
	Public Overridable Property SourceTableName() As String
		Get
			Return _SourceTableName
		End Get

		Set(ByVal Value As String)
			' VB's <> treats Nothing as equal to an empty string, so assigning Nothing while the
			' field is empty does nothing. Assigning Nothing over a non-empty name reaches
			' Value.Length and throws NullReferenceException.
			If _SourceTableName <> Value Then
				' The limit is checked on the untrimmed value. Forty-eight characters plus three
				' trailing spaces (51) throws, even though the trimmed text would fit in 50.
				If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, _
				 System.Reflection.MethodBase.GetCurrentMethod.Name)
				' ValueChanged receives the untrimmed Value while the field keeps the trimmed one.
				' Assigning "tblCase " logs "tblCase " but stores "tblCase", and assigning
				' "tblCase " again differs from the stored text, so it is recorded once more.
				ValueChanged("SourceTableName", _SourceTableName, Value)
				' Only leading and trailing whitespace is removed. Inner spaces stay and count
				' toward the limit checked above.
				_SourceTableName = CType(Value, String).Trim

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent SourceTableNameChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " SourceTableID Property (int field) "
	''' <summary>
	''' Per the column descriptions, pairs with SourceTableName to point at the related record in
	''' another table. Starts at 0.
	''' </summary>
	Protected _SourceTableID As Integer = 0

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from the SourceTableName of the record to which this record is related.", MaxLength:=4, _
	 DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SourceTableID"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("ID from the SourceTableName of the record to which this record is related.")> _
	Public Overridable Property SourceTableID() As Integer
		Get
			Return _SourceTableID
		End Get

		Set(ByVal Value As Integer)
			If _SourceTableID <> Value Then
				ValueChanged("SourceTableID", _SourceTableID, Value)
				_SourceTableID = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent SourceTableIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " PaymentAmount Property (money field) "
	''' <summary>
	''' Held as Decimal to match the money column. The description ties it to the monthly amount of
	''' a payment plan.
	''' </summary>
	Protected _PaymentAmount As Decimal = 0

	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="a decimal amount.  For payment plans, this will be the monthly payment amount selected by the user.", MaxLength:=8, _
	 DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="PaymentAmount"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("a decimal amount.  For payment plans, this will be the monthly payment amount selected by the user.")> _
	Public Overridable Property PaymentAmount() As Decimal
		Get
			Return _PaymentAmount
		End Get

		Set(ByVal Value As Decimal)
			' Decimal comparison ignores scale, so 10 and 10.00 count as equal and raise nothing.
			If _PaymentAmount <> Value Then
				ValueChanged("PaymentAmount", _PaymentAmount, Value)
				_PaymentAmount = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent PaymentAmountChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " StartDate Property (datetime field) "
	''' <summary>
	''' Starts at DateTime.MinValue until a date is assigned.
	''' </summary>
	Protected _StartDate As DateTime = DateTime.MinValue

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The day to begin selecting dates for this recurrence.", MaxLength:=8, _
	 DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StartDate"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("The day to begin selecting dates for this recurrence.")> _
	Public Overridable Property StartDate() As DateTime
		Get
			Return _StartDate
		End Get

		Set(ByVal Value As DateTime)
			' DateTime equality compares ticks only and ignores Kind. The same instant tagged
			' Local or Utc is treated as no change.
			If _StartDate <> Value Then
				ValueChanged("StartDate", _StartDate, Value)
				_StartDate = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent StartDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " EndDate Property (datetime field) "
	''' <summary>
	''' Starts at DateTime.MinValue. Per RecurrenceEndType's description, it matters when that field
	''' is 1 (Date).
	''' </summary>
	Protected _EndDate As DateTime = DateTime.MinValue

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date to stop sceduling for this recurrence", MaxLength:=8, _
	 DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndDate"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("The date to stop sceduling for this recurrence")> _
	Public Overridable Property EndDate() As DateTime
		Get
			Return _EndDate
		End Get

		Set(ByVal Value As DateTime)
			If _EndDate <> Value Then
				ValueChanged("EndDate", _EndDate, Value)
				_EndDate = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent EndDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " EndNumber Property (int field) "
	''' <summary>
	''' Per RecurrenceEndType's description, the count of dates used when that field is 0
	''' (FixedNumber). No range check is made, so zero or negative values are stored as given.
	''' </summary>
	Protected _EndNumber As Integer = 0

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The number of dates of to schedule.", MaxLength:=4, _
	 DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EndNumber"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("The number of dates of to schedule.")> _
	Public Overridable Property EndNumber() As Integer
		Get
			Return _EndNumber
		End Get

		Set(ByVal Value As Integer)
			If _EndNumber <> Value Then
				ValueChanged("EndNumber", _EndNumber, Value)
				_EndNumber = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent EndNumberChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " RecurrenceEndType Property (int field) "
	''' <summary>
	''' Plain Integer with no range check. A value outside the described 0 to 2 is stored and
	''' reported like any other.
	''' </summary>
	Protected _RecurrenceEndType As Integer = 0

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Enumeration describing when the recurrence should end " & _
	 " FixedNumber = 0; Date = 1;PaymentAmount = 2", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RecurrenceEndType"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description( _
	 "Enumeration describing when the recurrence should end " & _
	 " FixedNumber = 0; Date = 1;PaymentAmount = 2")> _
	Public Overridable Property RecurrenceEndType() As Integer
		Get
			Return _RecurrenceEndType
		End Get

		Set(ByVal Value As Integer)
			If _RecurrenceEndType <> Value Then
				ValueChanged("RecurrenceEndType", _RecurrenceEndType, Value)
				_RecurrenceEndType = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent RecurrenceEndTypeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " RecurrenceType Property (int field) "
	''' <summary>
	''' Same as the end type: the described Daily 0, Weekly 1, Monthly 2 are not enforced, so any
	''' integer is accepted.
	''' </summary>
	Protected _RecurrenceType As Integer = 0

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Enumeration describing the recurrence type Daily = 0; " & _
	 "Weekly = 1; Monthly = 2", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RecurrenceType"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description( _
	 "Enumeration describing the recurrence type Daily = 0; Weekly = 1; Monthly = 2")> _
	Public Overridable Property RecurrenceType() As Integer
		Get
			Return _RecurrenceType
		End Get

		Set(ByVal Value As Integer)
			If _RecurrenceType <> Value Then
				ValueChanged("RecurrenceType", _RecurrenceType, Value)
				_RecurrenceType = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent RecurrenceTypeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " NumberWeeks Property (int field) "
	''' <summary>
	''' Per its description, used with the weekly type. The setter accepts any integer, including 0
	''' and negatives.
	''' </summary>
	Protected _NumberWeeks As Integer = 0

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="For weekly recurrence type.  The number of weeks to skip between dates", MaxLength:=4, _
	 DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="NumberWeeks"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("For weekly recurrence type.  The number of weeks to skip between dates")> _
	Public Overridable Property NumberWeeks() As Integer
		Get
			Return _NumberWeeks
		End Get

		Set(ByVal Value As Integer)
			If _NumberWeeks <> Value Then
				ValueChanged("NumberWeeks", _NumberWeeks, Value)
				_NumberWeeks = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent NumberWeeksChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " Weekdays Property (int field) "
	''' <summary>
	''' A seven-bit day mask following the description's formula, in which Wednesday is 2^3 = 8.
	''' Monday plus Wednesday would be 2^1 + 2^3 = 10, and all seven days give 127. The setter does
	''' not check that range.
	''' </summary>
	Protected _Weekdays As Integer = 0

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="For weekly recurrence type. The day(s) of the week on which to " & _
	 "schedule (stored as integer but is a length 7 bit string,...eg Wednesday would be 0001000 converted to " & _
	 "integer = 8. Formula = 0 * 2^0 + 0 * 2^1 + 0 * 2^2 + 1 * 2^3 (Wednesday) + 0 * 2^4 + 0 * 2^5 + 0 * 2^6", _
	 MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Weekdays"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description( _
	 "For weekly recurrence type. " & _
	 "The day(s) of the week on which to schedule (stored as integer but is a length 7 bit string,...eg Wednesday " & _
	 "would be 0001000 converted to integer = 8. Formula = 0 * 2^0 + 0 * 2^1 + 0 * 2^2 + 1 * 2^3 (Wednesday) " & _
	 "+ 0 * 2^4 + 0 * 2^5 + 0 * 2^6")> _
	Public Overridable Property Weekdays() As Integer
		Get
			Return _Weekdays
		End Get

		Set(ByVal Value As Integer)
			' The whole mask is compared, so turning one day on or off is a change and is reported
			' with the full old and new integers.
			If _Weekdays <> Value Then
				ValueChanged("Weekdays", _Weekdays, Value)
				_Weekdays = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent WeekdaysChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " RecurrenceMonthType Property (int field) "
	''' <summary>
	''' Per the descriptions, 0 selects DayOfMonth and 1 selects the RecurrenceMonthDay and
	''' RecurrenceMonthDayType pair. Nothing here keeps the unused fields cleared.
	''' </summary>
	Protected _RecurrenceMonthType As Integer = 0

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Enumeration describing the way to choose a day in " & _
	 "the month.  SpecificDay = 0; FormulaDay = 1;  (examples: Specific day = 15th of every month, " & _
	 "formula day=  third thursday of every month", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RecurrenceMonthType"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description( _
	 "Enumeration describing the way to choose a day in the month.  SpecificDay = 0; FormulaDay = 1;  " & _
	  "(examples: Specific day = 15th of every month, formula day=  third thursday of every month")> _
	Public Overridable Property RecurrenceMonthType() As Integer
		Get
			Return _RecurrenceMonthType
		End Get

		Set(ByVal Value As Integer)
			If _RecurrenceMonthType <> Value Then
				ValueChanged("RecurrenceMonthType", _RecurrenceMonthType, Value)
				_RecurrenceMonthType = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent RecurrenceMonthTypeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " DayOfMonth Property (int field) "
	''' <summary>
	''' Used with the SpecificDay option. No check against month length, so 31 is stored as given.
	''' </summary>
	Protected _DayOfMonth As Integer = 0

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="For Monthly recurrence type.  The day to schedule each " & _
	 "month (SpecificDay option of recurrenceMonthType) ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DayOfMonth"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description( _
	 "For Monthly recurrence type.  The day to schedule each month (SpecificDay option of recurrenceMonthType) ")> _
	Public Overridable Property DayOfMonth() As Integer
		Get
			Return _DayOfMonth
		End Get

		Set(ByVal Value As Integer)
			If _DayOfMonth <> Value Then
				ValueChanged("DayOfMonth", _DayOfMonth, Value)
				_DayOfMonth = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent DayOfMonthChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " RecurrenceMonthDay Property (int field) "
	''' <summary>
	''' Paired with RecurrenceMonthDayType. Per the described values, "third Thursday" is
	''' RecurrenceMonthDay 2 with RecurrenceMonthDayType 4, and "last weekday" is 4 with 8.
	''' </summary>
	Protected _RecurrenceMonthDay As Integer = 0

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="For Monthly recurrence type.  Enumeration describing the " & _
	 "day of month formula to schedule.  First = 0; Second = 1;, Third = 2; Fourth = 3; Last = 4.", MaxLength:=4, DefaultValue:="", _
	 NativeType:="int", OBTS:=False, ColumnName:="RecurrenceMonthDay"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description( _
	 "For Monthly recurrence type.  " & _
	 "Enumeration describing the day of month formula to schedule.  First = 0; Second = 1;, Third = 2; Fourth = 3; Last = 4.")> _
	Public Overridable Property RecurrenceMonthDay() As Integer
		Get
			Return _RecurrenceMonthDay
		End Get

		Set(ByVal Value As Integer)
			If _RecurrenceMonthDay <> Value Then
				ValueChanged("RecurrenceMonthDay", _RecurrenceMonthDay, Value)
				_RecurrenceMonthDay = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent RecurrenceMonthDayChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " RecurrenceMonthDayType Property (int field) "
	''' <summary>
	''' Values 0 to 6 name a day, and 7, 8 and 9 name the broader groups in the description. All of
	''' these are plain integers and are not validated.
	''' </summary>
	Protected _RecurrenceMonthDayType As Integer = 0

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="For Monthly recurrence type.  Enumeration describing the " & _
	 "day to schedule (used in conjunction with RecurrenceMonthDay) Sunday =0; Monday = 1; Tuesday = 2; " & _
	 "Wednesday = 3; Thursday = 4; Friday = 5; Saturday = 6; Day = 7; Weekday = 8; WeekendDay = 9", _
	 MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RecurrenceMonthDayType"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description( _
	 "For Monthly recurrence type. " & _
	 " Enumeration describing the day to schedule (used in conjunction with RecurrenceMonthDay) Sunday =0; Monday = 1; Tuesday = 2; Wednesday = 3; " & _
	 "Thursday = 4; Friday = 5; Saturday = 6; Day = 7; Weekday = 8; WeekendDay = 9")> _
	Public Overridable Property RecurrenceMonthDayType() As Integer
		Get
			Return _RecurrenceMonthDayType
		End Get

		Set(ByVal Value As Integer)
			If _RecurrenceMonthDayType <> Value Then
				ValueChanged("RecurrenceMonthDayType", _RecurrenceMonthDayType, Value)
				_RecurrenceMonthDayType = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent RecurrenceMonthDayTypeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " NumberMonths Property (int field) "
	''' <summary>
	''' Described as the number of months to skip. Like the weekly interval, the setter stores any
	''' integer unchecked.
	''' </summary>
	Protected _NumberMonths As Integer = 0

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The number of months to skip before scheduling the next day.", MaxLength:=4, _
	 DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="NumberMonths"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("The number of months to skip before scheduling the next day.")> _
	Public Overridable Property NumberMonths() As Integer
		Get
			Return _NumberMonths
		End Get

		Set(ByVal Value As Integer)
			If _NumberMonths <> Value Then
				ValueChanged("NumberMonths", _NumberMonths, Value)
				_NumberMonths = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent NumberMonthsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " ExcludeWeekends Property (bit field) "
	''' <summary>
	''' Boolean comparison means assigning the current value is ignored. Only a real flip reaches
	''' ValueChanged and the event.
	''' </summary>
	Protected _ExcludeWeekends As Boolean = False

	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicatw whether or not exclude weekend days", MaxLength:=1, _
	 DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ExcludeWeekends"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Flag to indicatw whether or not exclude weekend days")> _
	Public Overridable Property ExcludeWeekends() As Boolean
		Get
			Return _ExcludeWeekends
		End Get

		Set(ByVal Value As Boolean)
			If _ExcludeWeekends <> Value Then
				ValueChanged("ExcludeWeekends", _ExcludeWeekends, Value)
				_ExcludeWeekends = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent ExcludeWeekendsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " ExcludeHolidays Property (bit field) "
	''' <summary>
	''' Same behaviour as ExcludeWeekends, for holidays.
	''' </summary>
	Protected _ExcludeHolidays As Boolean = False

	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicatw whether or not exclude holidays", MaxLength:=1, _
	 DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ExcludeHolidays"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Flag to indicatw whether or not exclude holidays")> _
	Public Overridable Property ExcludeHolidays() As Boolean
		Get
			Return _ExcludeHolidays
		End Get

		Set(ByVal Value As Boolean)
			If _ExcludeHolidays <> Value Then
				ValueChanged("ExcludeHolidays", _ExcludeHolidays, Value)
				_ExcludeHolidays = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent ExcludeHolidaysChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " CreateByUserID Property (int field) "
	''' <summary>
	''' The attribute's "((0))" default matches the in-memory start value of 0.
	''' </summary>
	Protected _CreateByUserID As Integer = 0

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, _
	 DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get

		Set(ByVal Value As Integer)
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " CreateDate Property (datetime field) "
	''' <summary>
	''' The attribute lists a getdate() default, but the in-memory field starts at DateTime.MinValue
	''' and keeps it until something assigns a date.
	''' </summary>
	Protected _CreateDate As DateTime = DateTime.MinValue

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, _
	 DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get

		Set(ByVal Value As DateTime)
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " ModifyByUserID Property (int field) "
	''' <summary>
	''' Starts at 0, matching the "((0))" column default.
	''' </summary>
	Protected _ModifyByUserID As Integer = 0

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, _
	 DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get

		Set(ByVal Value As Integer)
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#Region " ModifyDate Property (datetime field) "
	''' <summary>
	''' Like CreateDate, it stays DateTime.MinValue in memory until assigned. The attribute default
	''' does not reach this field.
	''' </summary>
	Protected _ModifyDate As DateTime = DateTime.MinValue

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, _
	 DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
	System.ComponentModel.Category("Database Fields"), _
	System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get

		Set(ByVal Value As DateTime)
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value

				' fire the changed event, unless we are suppressing it...
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

#End Region ' end column properties

	' This Region can be modified--------------------------------------------------------------------------------------------------- 
#Region " Public Methods "
#End Region
	' End Region -------------------------------------------------------------------------------------------------------------------- 


#Region " Dispose Method "
	''' <summary>
	''' The base cleanup runs first, while _GlobalClass is still set.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' After this, GlobalClass falls back to the shared globals instead of the context passed
		' in at construction.
		_GlobalClass = Nothing
	End Sub
#End Region

End Class ' end class definition
