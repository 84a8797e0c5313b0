' Holds generated column properties of the party attribute business object: five datetime columns,
' twenty money columns and eight int columns, each backed by its own private field. Every setter
' follows one path: compare the incoming value with the field, stop if they are equal, otherwise
' pass the column name with the old and new values to ValueChanged, store the value, and then
' raise that property's Changed event unless _bSuppressDirty is set. The DBColumn attributes carry
' the column name, database type and byte size that map each property to its table column. The
' ComponentModel attributes group and describe the properties for property-grid designers. All of
' these members share _bSuppressDirty, so setting it silences every Changed event here at once,
' but it does not stop the ValueChanged calls or the stores.
Imports FENRIZA
Imports FENRIZA.Collections
Imports FENRIZA.Interfaces
Imports FENRIZA.SharedRemoting

Imports System.ComponentModel

Partial Public MustInherit Class cBasePartyAttribute
    Inherits FENRIZABaseClassItem

#Region "New Fields Section"

	''' <summary>
	''' DBColumn maps Date16 to the Date16 column as a non-key datetime stored as DbType.DateTime.
	''' The leading True and OBTS arguments are passed as written. Obsolete is applied without its
	''' error flag, so code that reads or writes Date16 still builds but gets a warning at each use.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=false, ColumnName:="Date16")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Date16() As DateTime
		Get 
			' The getter only returns the backing field and raises nothing, so reading it during
			' loading or binding has no side effects.
			Return _Date16
		End Get
		Set(value As DateTime)
			' The inequality guard makes assigning the current value a no-op: ValueChanged is not
			' called and no event is raised. DateTime equality compares ticks only, so the same
			' instant assigned with a different Kind counts as equal and is ignored.
			If _Date16 <> value Then 
			    ' ValueChanged runs before the field is overwritten, so during that call Date16
			    ' still returns the old value. The name string is the same text as ColumnName in
			    ' the attribute above, so keep the two in step if either is renamed.
			    Call ValueChanged("Date16", _Date16, value)
				_Date16 = value 
				  
				' _bSuppressDirty gates only the event. By this point the value has already been
				' stored and ValueChanged has already run, so a suppressed assignment still
				' changes state; listeners just do not hear about it.
				If Not _bSuppressDirty Then
					' EventArgs.Empty carries neither the old value nor the new one. Handlers must
					' read Date17's sibling here, Date16, to see the result, and that value is
					' already stored when the event fires.
					RaiseEvent Date16Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Date17 maps to the Date17 column with the same datetime shape as Date16. MaxLength 8 is the
	''' storage size of the datetime type, not a character limit.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=false, ColumnName:="Date17")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Date17() As DateTime
		Get 
			Return _Date17
		End Get
		Set(value As DateTime)
			' Change detection works at tick resolution. With the field at a date 10:00:00 and a
			' value of the same date 10:00:00.001, the ticks differ, so the setter treats the
			' assignment as a change and runs the full path.
			If _Date17 <> value Then 
			    Call ValueChanged("Date17", _Date17, value)
				_Date17 = value 
				  
				' Because the suppression check comes after the store, toggling _bSuppressDirty
				' back to False later does not replay the Date17Changed events that were skipped.
				If Not _bSuppressDirty Then
					RaiseEvent Date17Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Date18 is Overridable on a MustInherit class. An override that does not call this setter
	''' also skips ValueChanged and Date18Changed unless it repeats those steps itself.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=false, ColumnName:="Date18")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Date18() As DateTime
		Get 
			Return _Date18
		End Get
		Set(value As DateTime)
			If _Date18 <> value Then 
			    ' The old value passed here is read from _Date18 at call time. Calling
			    ' ValueChanged after the assignment below would pass the new value twice.
			    Call ValueChanged("Date18", _Date18, value)
				_Date18 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Date18Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' CategoryAttribute puts Date19 under the Database Fields group in a PropertyGrid, and the
	''' Description text appears in the grid's help pane when the property is selected.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=false, ColumnName:="Date19")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Date19() As DateTime
		Get 
			Return _Date19
		End Get
		Set(value As DateTime)
			If _Date19 <> value Then 
			    Call ValueChanged("Date19", _Date19, value)
				_Date19 = value 
				  
				If Not _bSuppressDirty Then
					' Date19Changed is raised synchronously, so handlers run before the setter
					' returns. If a handler assigns Date19 again, it re-enters this setter, and
					' the equality guard ends the chain once the values agree.
					RaiseEvent Date19Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Date20 is the last datetime column in this block and follows the same guard, notify, store
	''' and raise order as Date16 through Date19.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=false, ColumnName:="Date20")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Date20() As DateTime
		Get 
			Return _Date20
		End Get
		Set(value As DateTime)
			If _Date20 <> value Then 
			    ' Only the property whose value differs reports a change. Setting Date20 never
			    ' calls ValueChanged for any other date column.
			    Call ValueChanged("Date20", _Date20, value)
				_Date20 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Date20Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money1 maps to the Money1 money column as DbType.Currency. The money type keeps four decimal
	''' places in 8 bytes, and this setter stores whatever Decimal it receives without rounding or
	''' range checking it.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money1")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money1() As Decimal
		Get 
			Return _Money1
		End Get
		Set(value As Decimal)
			' Decimal comparison is numeric and ignores scale. With the field at 1.5 and a value
			' of 1.50, the test is False: nothing is stored, and the field keeps its one-digit
			' scale.
			If _Money1 <> value Then 
			    ' ValueChanged receives both Decimal values boxed as arguments. Its order relative
			    ' to the store matters here as well, because the field still holds the previous
			    ' amount.
			    Call ValueChanged("Money1", _Money1, value)
				_Money1 = value 
				  
				If Not _bSuppressDirty Then
					' Money1Changed fires only after _Money1 holds the new amount, so a handler
					' that totals several money columns sees Money1 already updated.
					RaiseEvent Money1Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Each money property is independent: setting Money2 never touches another column's field or
	''' raises another column's event.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money2")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money2() As Decimal
		Get 
			Return _Money2
		End Get
		Set(value As Decimal)
			' Negative amounts pass unchanged. With the field at 0 and a value of -0.01, the guard
			' is True, ValueChanged gets "Money2", 0 and -0.01, the field becomes -0.01, and
			' Money2Changed fires unless suppressed.
			If _Money2 <> value Then 
			    Call ValueChanged("Money2", _Money2, value)
				_Money2 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Money2Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money3 carries the same Obsolete message as the other columns; its text appears with the
	''' warning at every place Money3 is used.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money3")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money3() As Decimal
		Get 
			Return _Money3
		End Get
		Set(value As Decimal)
			If _Money3 <> value Then 
			    Call ValueChanged("Money3", _Money3, value)
				_Money3 = value 
				  
				If Not _bSuppressDirty Then
					' The sender is Me, so one handler attached to several objects can tell which
					' object's Money3 changed.
					RaiseEvent Money3Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money4 uses the same Currency mapping and 8-byte size as Money1. PrimaryKey:=False marks it
	''' as an ordinary column, so changing it does not alter the row's key.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money4")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money4() As Decimal
		Get 
			Return _Money4
		End Get
		Set(value As Decimal)
			' An assignment of 0 when the field already holds 0 is filtered out here, so zeroing
			' an amount that is already zero raises nothing.
			If _Money4 <> value Then 
			    Call ValueChanged("Money4", _Money4, value)
				_Money4 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Money4Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money5 follows the Money1 pattern. Like every money column here, it has no value clamping,
	''' so any bounds must be checked before assignment.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money5")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money5() As Decimal
		Get 
			Return _Money5
		End Get
		Set(value As Decimal)
			If _Money5 <> value Then 
			    Call ValueChanged("Money5", _Money5, value)
				_Money5 = value 
				  
				' During a suppressed period, Money5 can change many times without a single event.
				' Only ValueChanged observes those intermediate values.
				If Not _bSuppressDirty Then
					RaiseEvent Money5Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money6 maps to its own Money6 column. Its ColumnName text, its ValueChanged name argument
	''' and its property name are identical, which is the convention every property in this block
	''' keeps.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money6")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money6() As Decimal
		Get 
			Return _Money6
		End Get
		Set(value As Decimal)
			' A value whose digits differ only beyond four decimal places, such as 2.00001 against
			' 2.0000, still counts as a change here, because the guard compares full Decimal
			' precision.
			If _Money6 <> value Then 
			    Call ValueChanged("Money6", _Money6, value)
				_Money6 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Money6Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money7 is a plain read-write money value with the standard property-grid category and the
	''' placeholder description.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money7")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money7() As Decimal
		Get 
			Return _Money7
		End Get
		Set(value As Decimal)
			If _Money7 <> value Then 
			    Call ValueChanged("Money7", _Money7, value)
				_Money7 = value 
				  
				If Not _bSuppressDirty Then
					' Money7Changed is raised from inside the setter, so an exception thrown by a
					' handler propagates to the code that assigned Money7, after the field has
					' already been updated.
					RaiseEvent Money7Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money8 follows the same DBColumn shape as Money1. Only ColumnName differs between the money
	''' properties' attributes.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money8")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money8() As Decimal
		Get 
			Return _Money8
		End Get
		Set(value As Decimal)
			' Money8's guard uses the Decimal inequality operator, so 100 and 100.0000 are equal
			' and do not trigger a change.
			If _Money8 <> value Then 
			    Call ValueChanged("Money8", _Money8, value)
				_Money8 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Money8Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money9 uses the standard money mapping and setter path.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money9")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money9() As Decimal
		Get 
			Return _Money9
		End Get
		Set(value As Decimal)
			' As with every setter here, nothing happens on equal input; the early exit prevents
			' redundant ValueChanged calls when the same value is bound back from a control.
			If _Money9 <> value Then 
			    Call ValueChanged("Money9", _Money9, value)
				_Money9 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Money9Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money10 is the midpoint of the money columns and matches them in every attribute except the
	''' column name.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money10")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money10() As Decimal
		Get 
			Return _Money10
		End Get
		Set(value As Decimal)
			If _Money10 <> value Then 
			    Call ValueChanged("Money10", _Money10, value)
				_Money10 = value 
				  
				If Not _bSuppressDirty Then
					' Listeners that need old values must capture them through ValueChanged or
					' cache them themselves, because Money10Changed is raised after the old amount
					' has been replaced.
					RaiseEvent Money10Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money11 maps to the Money11 money column with DbType.Currency.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money11")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money11() As Decimal
		Get 
			Return _Money11
		End Get
		Set(value As Decimal)
			' Example: with the field at 12.3456 and a value of 12.3457, the values differ, so
			' ValueChanged is called with the name "Money11" and both amounts before the store.
			If _Money11 <> value Then 
			    Call ValueChanged("Money11", _Money11, value)
				_Money11 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Money11Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money12 follows the shared pattern. Overriding it in a derived class changes only this
	''' column's behaviour.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money12")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money12() As Decimal
		Get 
			Return _Money12
		End Get
		Set(value As Decimal)
			If _Money12 <> value Then 
			    Call ValueChanged("Money12", _Money12, value)
				_Money12 = value 
				  
				' The suppression flag is read at the moment of each assignment, so toggling it
				' mid-sequence affects only the setters called after the toggle.
				If Not _bSuppressDirty Then
					RaiseEvent Money12Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money13 carries the standard DBColumn, category and Obsolete attributes for a money column.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money13")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money13() As Decimal
		Get 
			Return _Money13
		End Get
		Set(value As Decimal)
			' Money13's guard compares values only, so assigning an equal Decimal with a different
			' scale leaves the stored representation unchanged.
			If _Money13 <> value Then 
			    Call ValueChanged("Money13", _Money13, value)
				_Money13 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Money13Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money14 uses the same 8-byte Currency mapping.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money14")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money14() As Decimal
		Get 
			Return _Money14
		End Get
		Set(value As Decimal)
			If _Money14 <> value Then 
			    Call ValueChanged("Money14", _Money14, value)
				_Money14 = value 
				  
				If Not _bSuppressDirty Then
					' Money14Changed is a separate event from every other column's event, so
					' handlers must subscribe to each money property they care about.
					RaiseEvent Money14Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money15 has no behaviour beyond the common setter path.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money15")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money15() As Decimal
		Get 
			Return _Money15
		End Get
		Set(value As Decimal)
			If _Money15 <> value Then 
			    ' The literal "Money15" ties this notification to the Money15 column name in the
			    ' attribute.
			    Call ValueChanged("Money15", _Money15, value)
				_Money15 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Money15Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money16 is mapped like every other money column and differs only in its column name.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money16")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money16() As Decimal
		Get 
			Return _Money16
		End Get
		Set(value As Decimal)
			' For Money16, as elsewhere, a repeated write of the value just read back is discarded
			' by this check.
			If _Money16 <> value Then 
			    Call ValueChanged("Money16", _Money16, value)
				_Money16 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Money16Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money17 uses the shared money attributes.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money17")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money17() As Decimal
		Get 
			Return _Money17
		End Get
		Set(value As Decimal)
			If _Money17 <> value Then 
			    ' ValueChanged is always reached before the store whenever the guard passes,
			    ' whatever the state of _bSuppressDirty.
			    Call ValueChanged("Money17", _Money17, value)
				_Money17 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Money17Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money18 maps to its own money column with the standard attribute set.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money18")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money18() As Decimal
		Get 
			Return _Money18
		End Get
		Set(value As Decimal)
			If _Money18 <> value Then 
			    Call ValueChanged("Money18", _Money18, value)
				_Money18 = value 
				  
				If Not _bSuppressDirty Then
					' Money18Changed fires only when the value actually changed and suppression is
					' off; both conditions must hold.
					RaiseEvent Money18Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money19 is the second-to-last money column and keeps the same mapping.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money19")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money19() As Decimal
		Get 
			Return _Money19
		End Get
		Set(value As Decimal)
			If _Money19 <> value Then 
			    Call ValueChanged("Money19", _Money19, value)
				_Money19 = value 
				  
				' With _bSuppressDirty True, the stored Money19 still changes; only this event is
				' withheld.
				If Not _bSuppressDirty Then
					RaiseEvent Money19Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Money20 closes the money columns and maps to Money20 as DbType.Currency.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Currency, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=false, ColumnName:="Money20")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Money20() As Decimal
		Get 
			Return _Money20
		End Get
		Set(value As Decimal)
			' Example: with the field at 5 and a value of 5.00, the guard is False and the setter
			' returns at once.
			If _Money20 <> value Then 
			    Call ValueChanged("Money20", _Money20, value)
				_Money20 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Money20Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Integer1 maps to the Integer1 int column as DbType.Int32 with MaxLength 4. The int type is a
	''' signed 32-bit integer, so every Int32 value fits it exactly.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="Integer1")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Integer1() As Int32
		Get 
			Return _Integer1
		End Get
		Set(value As Int32)
			' When the field already holds 0, assigning 0 raises nothing. With the field at 0 and
			' a value of -1, the full path runs.
			If _Integer1 <> value Then 
			    Call ValueChanged("Integer1", _Integer1, value)
				_Integer1 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Integer1Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Integer2 shares the int mapping of Integer1.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="Integer2")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Integer2() As Int32
		Get 
			Return _Integer2
		End Get
		Set(value As Int32)
			If _Integer2 <> value Then 
			    Call ValueChanged("Integer2", _Integer2, value)
				_Integer2 = value 
				  
				If Not _bSuppressDirty Then
					' Integer2Changed is raised with EventArgs.Empty, like every other event in
					' this block.
					RaiseEvent Integer2Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Integer3 uses the standard int attributes.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="Integer3")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Integer3() As Int32
		Get 
			Return _Integer3
		End Get
		Set(value As Int32)
			If _Integer3 <> value Then 
			    ' Integer3's old value is reported before it is replaced.
			    Call ValueChanged("Integer3", _Integer3, value)
				_Integer3 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Integer3Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Integer4 keeps the same 4-byte int mapping.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="Integer4")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Integer4() As Int32
		Get 
			Return _Integer4
		End Get
		Set(value As Int32)
			If _Integer4 <> value Then 
			    Call ValueChanged("Integer4", _Integer4, value)
				_Integer4 = value 
				  
				' Integer4's event is likewise gated by the shared suppression flag.
				If Not _bSuppressDirty Then
					RaiseEvent Integer4Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Integer5 is an ordinary int column.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="Integer5")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Integer5() As Int32
		Get 
			Return _Integer5
		End Get
		Set(value As Int32)
			' Integer comparison is exact, so any different number, including a sign flip from 7
			' to -7, counts as a change.
			If _Integer5 <> value Then 
			    Call ValueChanged("Integer5", _Integer5, value)
				_Integer5 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Integer5Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Integer6 follows the int pattern.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="Integer6")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Integer6() As Int32
		Get 
			Return _Integer6
		End Get
		Set(value As Int32)
			If _Integer6 <> value Then 
			    Call ValueChanged("Integer6", _Integer6, value)
				_Integer6 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Integer6Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Integer7 uses the same DBColumn shape as the other int columns.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="Integer7")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Integer7() As Int32
		Get 
			Return _Integer7
		End Get
		Set(value As Int32)
			If _Integer7 <> value Then 
			    Call ValueChanged("Integer7", _Integer7, value)
				_Integer7 = value 
				  
				If Not _bSuppressDirty Then
					RaiseEvent Integer7Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Integer8 is the last property in this block and maps to the Integer8 int column.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(true, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="Integer8")> _
	<CategoryAttribute("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property Integer8() As Int32
		Get 
			Return _Integer8
		End Get
		Set(value As Int32)
			If _Integer8 <> value Then 
			    Call ValueChanged("Integer8", _Integer8, value)
				_Integer8 = value 
				  
				If Not _bSuppressDirty Then
					' Integer8Changed, like every Changed event here, fires only after the new
					' value is stored and only when _bSuppressDirty is False.
					RaiseEvent Integer8Changed(Me, EventArgs.Empty)  
				End If
			End If
		End Set
	End Property

#End Region

End Class ' This closes the Class that your Base Partial is inside of...
