' Exposes the numbered Integer9–Integer20 and Boolean1–Boolean20 columns of cBasePartyAttribute,
' plus the CreateByUserID, CreateDate and ModifyByUserID audit columns, as overridable properties.
' Each property carries DBColumn metadata giving its column name, database type, size and default.
' Every setter follows the same steps. It compares the incoming value with the backing field. Only
' on a real difference does it call ValueChanged with the column name, the old value and the new
' value, then store the new value, then raise that property's own Changed event. _bSuppressDirty
' is the one flag all setters read, and it gates only the event, never ValueChanged or the store.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Common.Interfaces
Imports FENRIZA.Court.Interfaces
Imports FENRIZA.Court.Constants
Imports FENRIZA.Court
Imports FENRIZA.Common
Imports FENRIZA.Common.Constants
Imports System.ComponentModel

Partial Public MustInherit Class cBasePartyAttribute
   Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

	''' <summary>
	''' Integer9 through Integer20 share this attribute set. DBColumn maps each property to an Int32
	''' column of native type int with MaxLength 4, and Category and Description place it in the
	''' "Database Fields" group of a property browser. The Obsolete attribute makes every
	''' compile-time reference to these twelve properties produce a warning, while the getter and
	''' setter still run as normal. ColumnName is a separate string literal, so renaming the
	''' property alone leaves the mapped column name unchanged.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer9")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>  _
	<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>  _
	Public Overridable Property Integer9() As Integer
		Get
			' The getter returns the backing field as stored, with no conversion or lazy load, so
			' reading never calls ValueChanged or raises an event.
			Return _Integer9
		End Get
		Set
				' The inequality guard makes assigning the current value a no-op. With _Integer9 =
				' 5, setting 5 skips everything below, while setting 7 enters the block. A caller
				' cannot get a notification for an unchanged value through this setter.
				If (_Integer9 <> value) Then
					' ValueChanged runs before the field is overwritten, so _Integer9 still holds
					' the old value during the call. A change from 5 to 7 calls
					' ValueChanged("Integer9", 5, 7). Moving the assignment above this call would
					' make the old-value argument read 7 as well.
					ValueChanged("Integer9", _Integer9, value)
					' The new value is stored whether or not _bSuppressDirty is set, so
					' suppression never blocks the change itself.
					_Integer9 = value
					' By this point ValueChanged has already run and the field is already updated,
					' so _bSuppressDirty decides only whether the Changed event fires. A
					' suppressed assignment still changes state; it is silent only to event
					' listeners.
					If (Not (Me._bSuppressDirty)) Then
						' Subscribers receive Me as sender and EventArgs.Empty, so they must read
						' Integer9 again to learn the new value. The field already holds that
						' value when the handler runs.
						RaiseEvent  Integer9Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	''' <summary>
	''' Integer10 repeats the Integer9 pattern exactly, including the Obsolete warning. Because the
	''' property is Overridable, a derived class that overrides it without calling MyBase replaces
	''' the guard, the ValueChanged call and the event all at once.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer10")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>  _
	<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>  _
	Public Overridable Property Integer10() As Integer
		Get
			Return _Integer10
		End Get
		Set
				' Any Integer is accepted, including zero, negatives and Integer.MinValue. There
				' is no range check here, so any range rule belongs in the caller or in an
				' override.
				If (_Integer10 <> value) Then
					' The literal "Integer10" passed here is independent of both the property name
					' and ColumnName. A rename that changes only one of the three leaves the
					' others naming the old value.
					ValueChanged("Integer10", _Integer10, value)
					_Integer10 = value
					If (Not (Me._bSuppressDirty)) Then
						' Integer10Changed fires once per real change. Assigning 3, then 3 again,
						' then 4 raises it twice when suppression is off.
						RaiseEvent  Integer10Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer11")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>  _
	<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>  _
	Public Overridable Property Integer11() As Integer
		Get
			Return _Integer11
		End Get
		Set
				' Comparing Integers with <> cannot overflow, so the guard is exact across the
				' full Int32 range.
				If (_Integer11 <> value) Then
					ValueChanged("Integer11", _Integer11, value)
					_Integer11 = value
					' With _bSuppressDirty True, setting Integer11 from 0 to 9 still calls
					' ValueChanged and stores 9 but raises no Integer11Changed. A handler that
					' mirrors the value would therefore keep showing 0.
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Integer11Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer12")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>  _
	<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>  _
	Public Overridable Property Integer12() As Integer
		Get
			Return _Integer12
		End Get
		Set
				If (_Integer12 <> value) Then
					' Each setter passes its own field rather than a shared variable. Setting
					' Integer12 therefore never touches Integer11 or Integer13 and raises only
					' Integer12Changed.
					ValueChanged("Integer12", _Integer12, value)
					_Integer12 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Integer12Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer13")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>  _
	<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>  _
	Public Overridable Property Integer13() As Integer
		Get
			' Reading Integer13 returns whatever was last stored, including values stored while
			' _bSuppressDirty was set.
			Return _Integer13
		End Get
		Set
				If (_Integer13 <> value) Then
					' The order inside the block is fixed: notify with old and new values, store,
					' then raise the event. Event handlers therefore never observe the old value
					' in the field.
					ValueChanged("Integer13", _Integer13, value)
					_Integer13 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Integer13Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer14")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>  _
	<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>  _
	Public Overridable Property Integer14() As Integer
		Get
			Return _Integer14
		End Get
		Set
				If (_Integer14 <> value) Then
					ValueChanged("Integer14", _Integer14, value)
					_Integer14 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Integer14Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer15")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>  _
	<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>  _
	Public Overridable Property Integer15() As Integer
		Get
			Return _Integer15
		End Get
		Set
				If (_Integer15 <> value) Then
					' Assigning Integer15 again from inside an Integer15Changed handler re-enters
					' this setter with the field already updated. Setting the same value there
					' stops at the guard, while a different value triggers a nested round of
					' ValueChanged and the event.
					ValueChanged("Integer15", _Integer15, value)
					_Integer15 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Integer15Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer16")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>  _
	<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>  _
	Public Overridable Property Integer16() As Integer
		Get
			Return _Integer16
		End Get
		Set
				If (_Integer16 <> value) Then
					ValueChanged("Integer16", _Integer16, value)
					_Integer16 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Integer16Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer17")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>  _
	<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>  _
	Public Overridable Property Integer17() As Integer
		Get
			Return _Integer17
		End Get
		Set
				If (_Integer17 <> value) Then
					ValueChanged("Integer17", _Integer17, value)
					_Integer17 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Integer17Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer18")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>  _
	<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>  _
	Public Overridable Property Integer18() As Integer
		Get
			Return _Integer18
		End Get
		Set
				If (_Integer18 <> value) Then
					ValueChanged("Integer18", _Integer18, value)
					_Integer18 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Integer18Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer19")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>  _
	<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>  _
	Public Overridable Property Integer19() As Integer
		Get
			Return _Integer19
		End Get
		Set
				If (_Integer19 <> value) Then
					ValueChanged("Integer19", _Integer19, value)
					_Integer19 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Integer19Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer20")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>  _
	<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>  _
	Public Overridable Property Integer20() As Integer
		Get
			Return _Integer20
		End Get
		Set
				' Integer20 closes the obsolete block. The properties that follow carry real
				' descriptions and no Obsolete attribute.
				If (_Integer20 <> value) Then
					ValueChanged("Integer20", _Integer20, value)
					_Integer20 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Integer20Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	''' <summary>
	''' Boolean1 through Boolean20 map to bit columns with DbType.Boolean and MaxLength 1.
	''' DefaultValue holds the text "((0))", a SQL Server default expression kept as a string in the
	''' attribute and not applied to the field by this code. Unlike the integer columns above, these
	''' are not marked Obsolete, so using them compiles without warnings.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean1")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean1() As Boolean
		Get
			Return _Boolean1
		End Get
		Set
				' A Boolean has only two states, so the block runs only on a False-to-True or
				' True-to-False switch. Setting False on a field that is already False does
				' nothing.
				If (_Boolean1 <> value) Then
					' For Boolean1 going from False to True, the call is ValueChanged("Boolean1",
					' False, True).
					ValueChanged("Boolean1", _Boolean1, value)
					_Boolean1 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean1Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean2")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean2() As Boolean
		Get
			Return _Boolean2
		End Get
		Set
				If (_Boolean2 <> value) Then
					' Toggling Boolean2 from False to True and back to False calls ValueChanged
					' twice and raises Boolean2Changed twice. The field ends where it began, but
					' nothing here collapses the two changes.
					ValueChanged("Boolean2", _Boolean2, value)
					_Boolean2 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean2Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean3")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean3() As Boolean
		Get
			Return _Boolean3
		End Get
		Set
				If (_Boolean3 <> value) Then
					ValueChanged("Boolean3", _Boolean3, value)
					_Boolean3 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean3Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean4")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean4() As Boolean
		Get
			Return _Boolean4
		End Get
		Set
				If (_Boolean4 <> value) Then
					ValueChanged("Boolean4", _Boolean4, value)
					_Boolean4 = value
					' _bSuppressDirty is read on each assignment rather than captured once.
					' Flipping the flag between two assignments therefore changes which of them
					' raise Boolean4Changed.
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean4Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean5")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean5() As Boolean
		Get
			Return _Boolean5
		End Get
		Set
				If (_Boolean5 <> value) Then
					ValueChanged("Boolean5", _Boolean5, value)
					_Boolean5 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean5Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean6")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean6() As Boolean
		Get
			Return _Boolean6
		End Get
		Set
				If (_Boolean6 <> value) Then
					ValueChanged("Boolean6", _Boolean6, value)
					_Boolean6 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean6Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean7")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean7() As Boolean
		Get
			Return _Boolean7
		End Get
		Set
				If (_Boolean7 <> value) Then
					ValueChanged("Boolean7", _Boolean7, value)
					_Boolean7 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean7Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean8")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean8() As Boolean
		Get
			Return _Boolean8
		End Get
		Set
				If (_Boolean8 <> value) Then
					ValueChanged("Boolean8", _Boolean8, value)
					_Boolean8 = value
					If (Not (Me._bSuppressDirty)) Then
						' RaiseEvent invokes handlers synchronously, so the setter returns only
						' after every Boolean8Changed handler finishes. An exception thrown by a
						' handler reaches the code that assigned Boolean8 after ValueChanged has
						' run and the field has been updated.
						RaiseEvent  Boolean8Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean9")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean9() As Boolean
		Get
			Return _Boolean9
		End Get
		Set
				If (_Boolean9 <> value) Then
					ValueChanged("Boolean9", _Boolean9, value)
					_Boolean9 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean9Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean10")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean10() As Boolean
		Get
			Return _Boolean10
		End Get
		Set
				If (_Boolean10 <> value) Then
					ValueChanged("Boolean10", _Boolean10, value)
					_Boolean10 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean10Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean11")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean11() As Boolean
		Get
			Return _Boolean11
		End Get
		Set
				If (_Boolean11 <> value) Then
					' If ValueChanged throws, the assignment below never runs and _Boolean11 keeps
					' its old value. The order of steps thus also decides what state survives a
					' failed notification.
					ValueChanged("Boolean11", _Boolean11, value)
					_Boolean11 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean11Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean12")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean12() As Boolean
		Get
			Return _Boolean12
		End Get
		Set
				If (_Boolean12 <> value) Then
					ValueChanged("Boolean12", _Boolean12, value)
					_Boolean12 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean12Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean13")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean13() As Boolean
		Get
			Return _Boolean13
		End Get
		Set
				If (_Boolean13 <> value) Then
					ValueChanged("Boolean13", _Boolean13, value)
					_Boolean13 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean13Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean14")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean14() As Boolean
		Get
			Return _Boolean14
		End Get
		Set
				If (_Boolean14 <> value) Then
					ValueChanged("Boolean14", _Boolean14, value)
					_Boolean14 = value
					If (Not (Me._bSuppressDirty)) Then
						' With no subscribers, RaiseEvent does nothing, so this step has no effect
						' when no one listens to Boolean14Changed.
						RaiseEvent  Boolean14Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean15")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean15() As Boolean
		Get
			Return _Boolean15
		End Get
		Set
				If (_Boolean15 <> value) Then
					ValueChanged("Boolean15", _Boolean15, value)
					_Boolean15 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean15Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean16")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean16() As Boolean
		Get
			Return _Boolean16
		End Get
		Set
				If (_Boolean16 <> value) Then
					ValueChanged("Boolean16", _Boolean16, value)
					_Boolean16 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean16Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean17")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean17() As Boolean
		Get
			Return _Boolean17
		End Get
		Set
				If (_Boolean17 <> value) Then
					ValueChanged("Boolean17", _Boolean17, value)
					_Boolean17 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean17Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean18")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean18() As Boolean
		Get
			Return _Boolean18
		End Get
		Set
				If (_Boolean18 <> value) Then
					ValueChanged("Boolean18", _Boolean18, value)
					_Boolean18 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean18Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean19")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean19() As Boolean
		Get
			Return _Boolean19
		End Get
		Set
				If (_Boolean19 <> value) Then
					ValueChanged("Boolean19", _Boolean19, value)
					_Boolean19 = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  Boolean19Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Additional boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean20")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Additional boolean field")>  _
	Public Overridable Property Boolean20() As Boolean
		Get
			Return _Boolean20
		End Get
		Set
				If (_Boolean20 <> value) Then
					ValueChanged("Boolean20", _Boolean20, value)
					_Boolean20 = value
					If (Not (Me._bSuppressDirty)) Then
						' Boolean20 is the last of the numbered columns. The twenty boolean
						' setters differ only in the name string, the field and the event they
						' use.
						RaiseEvent  Boolean20Changed(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	''' <summary>
	''' CreateByUserID maps to an int column whose attribute DefaultValue is "((0))". The setter
	''' accepts any Integer, including 0, and applies the same guard, notify, store, raise order as
	''' the numbered columns.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Party ID that created this record")>  _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set
				' Assigning the same user ID again, for example 42 over 42, produces no
				' ValueChanged call and no CreateByUserIDChanged event.
				If (_CreateByUserID <> value) Then
					ValueChanged("CreateByUserID", _CreateByUserID, value)
					_CreateByUserID = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  CreateByUserIDChanged(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	''' <summary>
	''' CreateDate maps to a datetime column with MaxLength 8. Its DefaultValue is the SQL Server
	''' expression text "(getdate())" for the server's current time. The attribute only records that
	''' text; the property itself never supplies the current time.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("The date/time this record was created.")>  _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set
				' Date.Compare compares tick counts only and ignores DateTimeKind. A value with
				' the same ticks but a different Kind counts as equal, so assigning it neither
				' stores the new Kind nor raises CreateDateChanged. A difference of one tick does
				' count as a change.
				If (Date.Compare(_CreateDate, value) <> 0) Then
					' ValueChanged receives both Date values while the field still holds the
					' earlier one.
					ValueChanged("CreateDate", _CreateDate, value)
					_CreateDate = value
					If (Not (Me._bSuppressDirty)) Then
						RaiseEvent  CreateDateChanged(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
	''' <summary>
	''' ModifyByUserID maps to an int column with attribute DefaultValue "((0))". None of the
	''' setters in this class assigns it, so here it changes only through its own property.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")>  _
	<System.ComponentModel.Category("Database Fields")>  _
	<System.ComponentModel.Description("Party ID that last modified this record.")>  _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set
				' The guard compares the full Int32 value, so any different ID counts as a change
				' and is reported, including a return to 0.
				If (_ModifyByUserID <> value) Then
					ValueChanged("ModifyByUserID", _ModifyByUserID, value)
					_ModifyByUserID = value
					If (Not (Me._bSuppressDirty)) Then
						' Like every other event in this class, ModifyByUserIDChanged fires only
						' after the new ID is stored and only while _bSuppressDirty is False.
						RaiseEvent  ModifyByUserIDChanged(Me, EventArgs.Empty)
					End If
				End If
		End Set
	End Property
End Class
