' Exposes thirty-three typed columns of cBaseCaseProgram as overridable properties: ten dates,
' twenty money values and three integers. Every setter follows the same path. It compares the
' incoming value with the backing field, passes the column name with the old and new values to
' ValueChanged, overwrites the field, then raises that column's own Changed event unless
' _bSuppressDirty is set. An assignment equal to the stored value does nothing at all. The
' DBColumn attribute on each property holds the column name, DbType and native SQL type that link
' it to its database column.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


Partial Public MustInherit Class cBaseCaseProgram
	Inherits FENRIZABaseClassItem

#Region "Properties"

	''' <summary>
	''' Maps this property to the datetime column Date11; MaxLength 8 matches the eight bytes a
	''' datetime occupies. No error flag is passed to Obsolete, so each compile-time reference to
	''' Date11 gives a warning rather than an error.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date11"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Date11() As Date
		Get
			' Date is a value type, so this getter can never return Nothing. It returns the
			' backing field with no conversion or time-zone adjustment.
			Return _Date11
		End Get
		Set(value As Date)
			' Date inequality compares tick counts and ignores DateTimeKind. So assigning the same
			' instant marked Utc over a stored Local value counts as unchanged: ValueChanged is
			' skipped, no event fires, and the old Kind stays in the field.
			If _Date11 <> value Then
				' Record original value
				ValueChanged("Date11", _Date11, value)
				' Set the value
				_Date11 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Date11Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Category puts this property under Database Fields in a property grid, and the ComponentModel
	''' Description supplies the text shown there for Date12.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date12"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Date12() As Date
		Get
			' Reading Date12 has no side effects; only the setter touches ValueChanged and the
			' Date12Changed event.
			Return _Date12
		End Get
		Set(value As Date)
			' When the stored value already equals the incoming one, the whole block is skipped. A
			' repeated assignment of the same date therefore records nothing and raises nothing.
			If _Date12 <> value Then
				' Record original value
				ValueChanged("Date12", _Date12, value)
				' Set the value
				_Date12 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Date12Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Overridable lets a derived class replace Date13. An override whose setter does not call
	''' MyBase bypasses the comparison, ValueChanged and Date13Changed entirely.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date13"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Date13() As Date
		Get
			' Returns exactly what the last effective assignment stored; equal-valued assignments
			' in between leave the field untouched.
			Return _Date13
		End Get
		Set(value As Date)
			' ValueChanged runs before the assignment, so its second argument is the prior Date13
			' while the field still holds it. If that call throws, the field keeps its old value
			' and Date13Changed never fires.
			If _Date13 <> value Then
				' Record original value
				ValueChanged("Date13", _Date13, value)
				' Set the value
				_Date13 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Date13Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' DbType.DateTime, NativeType datetime and the Date property type describe the same column
	''' type. Changing one of them without the others would leave the attribute out of step with the
	''' value the property holds.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date14"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Date14() As Date
		Get
			' No caching or lazy loading is involved; each read goes straight to the backing
			' field.
			Return _Date14
		End Get
		Set(value As Date)
			' The event is raised only after _Date14 holds the new value, so a Date14Changed
			' handler that reads Date14 sees the new date. EventArgs.Empty carries no old value,
			' so a handler cannot learn the previous date from the event.
			If _Date14 <> value Then
				' Record original value
				ValueChanged("Date14", _Date14, value)
				' Set the value
				_Date14 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Date14Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Date15 carries the same DateTime metadata as the other date columns here; only ColumnName
	''' and the property name differ.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date15"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Date15() As Date
		Get
			' The getter never consults _bSuppressDirty; suppression affects notification only,
			' never what is read back.
			Return _Date15
		End Get
		Set(value As Date)
			' While _bSuppressDirty is True, a differing value is still passed to ValueChanged and
			' stored. Only the Date15Changed notification is held back, and it is not raised later
			' by anything in this setter.
			If _Date15 <> value Then
				' Record original value
				ValueChanged("Date15", _Date15, value)
				' Set the value
				_Date15 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Date15Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' PrimaryKey is False on Date16, as it is on every column in this file.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date16"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Date16() As Date
		Get
			' Returns the stored Date16 with its full time-of-day part; nothing here truncates to
			' whole days.
			Return _Date16
		End Get
		Set(value As Date)
			' Example: the stored Date16 is noon and the caller assigns a value one tick later.
			' The ticks differ, so the change is recorded and the event fires, even though a
			' display at minute precision would look the same.
			If _Date16 <> value Then
				' Record original value
				ValueChanged("Date16", _Date16, value)
				' Set the value
				_Date16 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Date16Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The attribute list mirrors the other date columns. Only ColumnName Date17 ties this property
	''' to its own column.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date17"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Date17() As Date
		Get
			' Returns the current field value; a handler of Date17Changed calling this getter
			' already sees the new value.
			Return _Date17
		End Get
		Set(value As Date)
			' Time-of-day counts in this test. Two values on the same calendar day but with
			' different times are different, so ValueChanged runs and the field is replaced.
			If _Date17 <> value Then
				' Record original value
				ValueChanged("Date17", _Date17, value)
				' Set the value
				_Date17 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Date17Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Date18 follows the same DateTime mapping; its Obsolete warning appears wherever Date18 is
	''' referenced in code.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date18"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Date18() As Date
		Get
			Return _Date18
		End Get
		Set(value As Date)
			' Each date setter raises only its own event, so a Date18Changed handler is not told
			' about changes to neighbouring date columns.
			If _Date18 <> value Then
				' Record original value
				ValueChanged("Date18", _Date18, value)
				' Set the value
				_Date18 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Date18Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Column Date19 uses the same DbType, MaxLength and native type as the other date columns.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date19"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Date19() As Date
		Get
			Return _Date19
		End Get
		Set(value As Date)
			' The column name passed to ValueChanged is a literal string. It has to match the
			' property and ColumnName exactly, because nothing ties the text to the property.
			If _Date19 <> value Then
				' Record original value
				ValueChanged("Date19", _Date19, value)
				' Set the value
				_Date19 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Date19Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Date20 is the last date column; the money properties that follow use the same setter shape
	''' with Decimal values.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date20"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Date20() As Date
		Get
			Return _Date20
		End Get
		Set(value As Date)
			' Same compare, record, assign, notify order as every date setter above; keeping that
			' order keeps the old value available to ValueChanged.
			If _Date20 <> value Then
				' Record original value
				ValueChanged("Date20", _Date20, value)
				' Set the value
				_Date20 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Date20Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps Money1 to a SQL Server money column through DbType.Currency. MaxLength 8 matches the
	''' eight-byte storage of money, while the property itself is a Decimal.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money1"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money1() As Decimal
		Get
			' Returns the stored Decimal as assigned, including its scale. So 5.10 and 5.1 format
			' differently as text even though they compare equal.
			Return _Money1
		End Get
		Set(value As Decimal)
			' Decimal inequality compares numeric value, not scale. With 2.5 stored, assigning
			' 2.50 is treated as unchanged: nothing is recorded and 2.5 stays in the field.
			If _Money1 <> value Then
				' Record original value
				ValueChanged("Money1", _Money1, value)
				' Set the value
				_Money1 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money1Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money2 shares the Currency metadata of all money columns here; only the name and ColumnName
	''' change.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money2"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money2() As Decimal
		Get
			Return _Money2
		End Get
		Set(value As Decimal)
			' No rounding happens in this setter. A value such as 10.12345 keeps all five decimals
			' in memory even though the money type holds four.
			If _Money2 <> value Then
				' Record original value
				ValueChanged("Money2", _Money2, value)
				' Set the value
				_Money2 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money2Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The Obsolete marking on Money3 warns at compile time only; it has no effect on reading or
	''' writing the value at run time.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money3"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money3() As Decimal
		Get
			Return _Money3
		End Get
		Set(value As Decimal)
			' A change from 0 to -0.01 passes this test because the values differ numerically.
			' Negative amounts are stored like any other.
			If _Money3 <> value Then
				' Record original value
				ValueChanged("Money3", _Money3, value)
				' Set the value
				_Money3 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money3Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' DbType.Currency, NativeType money and the Decimal property type form one matched set for
	''' Money4.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money4"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money4() As Decimal
		Get
			Return _Money4
		End Get
		Set(value As Decimal)
			' The order inside the block matters. Swapping the ValueChanged call and the
			' assignment would pass the new value as both old and new.
			If _Money4 <> value Then
				' Record original value
				ValueChanged("Money4", _Money4, value)
				' Set the value
				_Money4 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money4Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money5 carries the same Category and Description as every other column, so a property grid
	''' lists all of them under Database Fields.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money5"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money5() As Decimal
		Get
			Return _Money5
		End Get
		Set(value As Decimal)
			' Money5Changed passes Me as sender, so one handler attached to several instances can
			' tell which instance changed.
			If _Money5 <> value Then
				' Record original value
				ValueChanged("Money5", _Money5, value)
				' Set the value
				_Money5 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money5Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money6 maps to its own money column through ColumnName; the rest of the attribute matches
	''' the other money columns.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money6"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money6() As Decimal
		Get
			Return _Money6
		End Get
		Set(value As Decimal)
			' Example: with 100 stored, assigning 100.00 leaves everything as it is. Assigning
			' 100.01 passes 100 as the old value, stores 100.01, then raises Money6Changed unless
			' suppressed.
			If _Money6 <> value Then
				' Record original value
				ValueChanged("Money6", _Money6, value)
				' Set the value
				_Money6 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money6Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money7 is Overridable like the others; an override must call MyBase to keep the change
	''' recorded and notified.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money7"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money7() As Decimal
		Get
			Return _Money7
		End Get
		Set(value As Decimal)
			' _bSuppressDirty only guards the event line. The comparison, the ValueChanged call
			' and the assignment above it run regardless.
			If _Money7 <> value Then
				' Record original value
				ValueChanged("Money7", _Money7, value)
				' Set the value
				_Money7 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money7Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money8 uses the same mapping metadata as the other money columns.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money8"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money8() As Decimal
		Get
			Return _Money8
		End Get
		Set(value As Decimal)
			' Each money setter raises only its own event, so a handler on Money8Changed hears
			' nothing about Money7 or Money9.
			If _Money8 <> value Then
				' Record original value
				ValueChanged("Money8", _Money8, value)
				' Set the value
				_Money8 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money8Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money9 follows the same Currency mapping; only ColumnName identifies its column.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money9"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money9() As Decimal
		Get
			' Returns the Decimal field directly, so reading Money9 never raises an event or calls
			' ValueChanged.
			Return _Money9
		End Get
		Set(value As Decimal)
			' A Money9Changed handler that assigns Money9 again re-enters this setter. With an
			' equal value it stops at this test; with a different value the whole sequence runs
			' again.
			If _Money9 <> value Then
				' Record original value
				ValueChanged("Money9", _Money9, value)
				' Set the value
				_Money9 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money9Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money10 keeps the same attribute set as the other money columns.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money10"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money10() As Decimal
		Get
			Return _Money10
		End Get
		Set(value As Decimal)
			' Equal values are filtered here before ValueChanged sees them, so ValueChanged only
			' ever receives differing old and new amounts.
			If _Money10 <> value Then
				' Record original value
				ValueChanged("Money10", _Money10, value)
				' Set the value
				_Money10 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money10Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money11 maps through DbType.Currency and NativeType money in the same way as Money1.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money11"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money11() As Decimal
		Get
			Return _Money11
		End Get
		Set(value As Decimal)
			' Example: with 0.5 stored, assigning 0.50000 is ignored, but assigning 0.5001 differs
			' by one ten-thousandth, so ValueChanged is called and the field changes.
			If _Money11 <> value Then
				' Record original value
				ValueChanged("Money11", _Money11, value)
				' Set the value
				_Money11 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money11Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money12 has the same column metadata as the others; its Obsolete text refers to the missing
	''' schema description.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money12"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money12() As Decimal
		Get
			Return _Money12
		End Get
		Set(value As Decimal)
			' The event fires after the assignment, so a Money12Changed handler reading Money12
			' sees the new amount.
			If _Money12 <> value Then
				' Record original value
				ValueChanged("Money12", _Money12, value)
				' Set the value
				_Money12 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money12Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money13 is marked exactly like its neighbours; changing its DbType would leave it out of
	''' step with the other money columns.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money13"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money13() As Decimal
		Get
			Return _Money13
		End Get
		Set(value As Decimal)
			' ValueChanged gets the column name as a plain string; renaming the property without
			' updating this literal would report the old name.
			If _Money13 <> value Then
				' Record original value
				ValueChanged("Money13", _Money13, value)
				' Set the value
				_Money13 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money13Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money14 follows the shared money mapping.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money14"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money14() As Decimal
		Get
			Return _Money14
		End Get
		Set(value As Decimal)
			' An exception inside ValueChanged leaves _Money14 unchanged and skips Money14Changed,
			' because both steps come after the call.
			If _Money14 <> value Then
				' Record original value
				ValueChanged("Money14", _Money14, value)
				' Set the value
				_Money14 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money14Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money15 uses the shared Currency metadata; only its name and ColumnName set it apart.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money15"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money15() As Decimal
		Get
			Return _Money15
		End Get
		Set(value As Decimal)
			' Suppression is read at the moment of each assignment; toggling _bSuppressDirty later
			' does not replay events for changes made while it was set.
			If _Money15 <> value Then
				' Record original value
				ValueChanged("Money15", _Money15, value)
				' Set the value
				_Money15 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money15Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money16 carries the same attribute set as every money column in this file.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money16"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money16() As Decimal
		Get
			Return _Money16
		End Get
		Set(value As Decimal)
			' Decimal comparison is exact; no tolerance is applied, so a difference in the last
			' stored digit counts as a change.
			If _Money16 <> value Then
				' Record original value
				ValueChanged("Money16", _Money16, value)
				' Set the value
				_Money16 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money16Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money17 maps to its money column through the same metadata pattern.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money17"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money17() As Decimal
		Get
			Return _Money17
		End Get
		Set(value As Decimal)
			' Assigning the value the field already holds is a no-op, so repeated writes from a
			' bound control do not repeat ValueChanged or Money17Changed.
			If _Money17 <> value Then
				' Record original value
				ValueChanged("Money17", _Money17, value)
				' Set the value
				_Money17 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money17Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money18 shares the money column description used throughout.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money18"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money18() As Decimal
		Get
			Return _Money18
		End Get
		Set(value As Decimal)
			' Same compare, record, assign, notify sequence as the other money setters; only the
			' field, the column name literal and the event differ.
			If _Money18 <> value Then
				' Record original value
				ValueChanged("Money18", _Money18, value)
				' Set the value
				_Money18 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money18Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money19 is mapped like the other money properties.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money19"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money19() As Decimal
		Get
			Return _Money19
		End Get
		Set(value As Decimal)
			' Example: with -3 stored, assigning 3 differs, so ValueChanged receives -3 and 3 in
			' that order before the field becomes 3.
			If _Money19 <> value Then
				' Record original value
				ValueChanged("Money19", _Money19, value)
				' Set the value
				_Money19 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money19Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Money20 is the last money column; the integer columns after it use Int32 metadata instead of
	''' Currency.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Money20"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Money20() As Decimal
		Get
			Return _Money20
		End Get
		Set(value As Decimal)
			' Money20Changed is raised with EventArgs.Empty, so a handler must read Money20 to
			' learn the new amount.
			If _Money20 <> value Then
				' Record original value
				ValueChanged("Money20", _Money20, value)
				' Set the value
				_Money20 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Money20Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to an int column. MaxLength 4 matches the four bytes of a 32-bit integer, and Integer
	''' is the matching VB type.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer1"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Integer1() As Integer
		Get
			' This getter cannot return Nothing; its results lie within the Int32 range.
			Return _Integer1
		End Get
		Set(value As Integer)
			' Example: with 7 stored, assigning 7 does nothing. Assigning 8 passes 7 and 8 to
			' ValueChanged, stores 8 and raises Integer1Changed unless suppressed.
			If _Integer1 <> value Then
				' Record original value
				ValueChanged("Integer1", _Integer1, value)
				' Set the value
				_Integer1 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Integer1Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer2 uses the same Int32 metadata as Integer1, bound to its own ColumnName.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer2"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Integer2() As Integer
		Get
			Return _Integer2
		End Get
		Set(value As Integer)
			' Any Int32, including zero and negative values, is accepted. Only equality with the
			' stored value stops the update.
			If _Integer2 <> value Then
				' Record original value
				ValueChanged("Integer2", _Integer2, value)
				' Set the value
				_Integer2 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Integer2Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer3 is the last mapped column here, with the same Int32 attribute set.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer3"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Integer3() As Integer
		Get
			Return _Integer3
		End Get
		Set(value As Integer)
			' Same compare, record, assign, notify order as the date and money setters above, so
			' change handling is uniform across all three column types.
			If _Integer3 <> value Then
				' Record original value
				ValueChanged("Integer3", _Integer3, value)
				' Set the value
				_Integer3 = value
				' Raise Event
				If Not _bSuppressDirty Then RaiseEvent Integer3Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

#End Region ' Properties

End Class
