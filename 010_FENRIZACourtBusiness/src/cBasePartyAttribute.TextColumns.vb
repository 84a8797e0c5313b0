' Defines fourteen free-text columns, Text7 through Text20, and fifteen date columns, Date1
' through Date15, each as an overridable property tied to a database column by its DBColumn
' attribute. Every setter follows the same path. It compares the new value with the stored one.
' For text, it rejects input longer than 250 characters. It then passes the column name with the
' old and new values to ValueChanged, stores the value, and raises that column's Changed event
' unless _bSuppressDirty is set. Text is trimmed when stored, while dates are stored as given.
' Listeners depend on that order: the change is recorded first and the event comes last.
Option Explicit On
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo


Partial Public MustInherit Class cBasePartyAttribute : Inherits FENRIZABaseClassItem

#Region " Field Attributes "
#Region " VARCHAR "

    ''' <summary>
    ''' DBColumn ties this property to the varchar column Text7 and records MaxLength 250, the same
    ''' limit the setter checks by hand. Category and Description group and label it in
    ''' ComponentModel-aware tools such as a property grid. Obsolete makes the compiler warn
    ''' wherever the member is used.
    ''' </summary>
    <ComponentModel.Category("Database Fields"), _
   DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text7"), _
  System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
   ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Text7() As String
        Get
            ' Returns the stored field as it is. The setter trims before storing, so a read can
            ' return less than was assigned: assigning "  abc  " reads back as "abc".
            Return _Text7
        End Get
        Set(value As String)
            ' VB string inequality treats Nothing and an empty string as equal, so moving between
            ' them is no change and nothing below runs. The test uses the untrimmed value.
            ' Assigning "abc " over a stored "abc" therefore passes, is reported to ValueChanged,
            ' and stores "abc" again.
            If _Text7 <> value Then
                ' The length test runs on the raw value before trimming and before anything is
                ' recorded. A rejected value leaves the field, the change record and the event
                ' untouched. Example: 250 characters pass and 251 throw. So do 248 characters plus
                ' three trailing spaces (251), even though the trimmed text would fit.
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ' Called while _Text7 still holds the old value, with the new value as passed,
                ' untrimmed. It runs whatever _bSuppressDirty holds, so that flag silences only
                ' the event below.
                ValueChanged("Text7", _Text7, value)
                ' Trim strips leading and trailing white space before storing. Value and value are
                ' one identifier, because VB names are case-insensitive.
                _Text7 = Value.Trim
                ' Raised after the field is updated, so a handler that reads Text7 sees the new
                ' trimmed text. The event carries only the sender, so handlers must read the
                ' property to learn the value.
                If Not _bSuppressDirty Then RaiseEvent Text7Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same attribute values as Text7 apart from ColumnName, which points at Text8. Every varchar
    ''' property in this region uses the 250-character limit in both the attribute and the setter,
    ''' so changing one means changing the other.
    ''' </summary>
    <ComponentModel.Category("Database Fields"), _
   DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text8"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
   ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Text8() As String
        Get
            Return _Text8
        End Get
        Set(value As String)
            ' Example: with _Text8 holding "x", assigning "x" stops here with no change record and
            ' no event. Assigning "y" carries on through the length check, ValueChanged, storing
            ' and the event.
            If _Text8 <> value Then
                ' Builds the exception from the offending value, the limit 250, the table name
                ' from GetTableName, and the name of the running method. Inside a property setter
                ' that name is set_Text8, not Text8.
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Text8", _Text8, value)
                _Text8 = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent Text8Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The property is Overridable, so a derived class can replace it. An override that never calls
    ''' the base setter also bypasses the length check, ValueChanged and the Text9Changed event.
    ''' </summary>
    <ComponentModel.Category("Database Fields"), _
   DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text9"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
   ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Text9() As String
        Get
            Return _Text9
        End Get
        Set(value As String)
            If _Text9 <> value Then
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ' The string "Text9" is the column name given to ValueChanged and matches the
                ' attribute's ColumnName. Renaming the property or the column means keeping both
                ' strings in step.
                ValueChanged("Text9", _Text9, value)
                _Text9 = Value.Trim
                ' When _bSuppressDirty is True, Text9 is still stored and still reported to
                ' ValueChanged. Only subscribers to Text9Changed go unnotified.
                If Not _bSuppressDirty Then RaiseEvent Text9Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
   DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text10"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
   ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Text10() As String
        Get
            Return _Text10
        End Get
        Set(value As String)
            ' Once this test passes, every later step runs in a fixed order: the length check,
            ' then ValueChanged, then storing, then the event. An exception at the length check
            ' ends the setter before any of the others.
            If _Text10 <> value Then
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Text10", _Text10, value)
                ' Example: assigning " note " stores "note", but ValueChanged was handed " note "
                ' with its spaces. Anything comparing that record with the field sees the two
                ' differ by white space.
                _Text10 = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent Text10Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
   DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text11"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
   ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Text11() As String
        Get
            Return _Text11
        End Get
        Set(value As String)
            ' Example: with _Text11 empty, assigning "a" passes this test, is far below the limit,
            ' is recorded, is stored as "a", and raises Text11Changed.
            If _Text11 <> value Then
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Text11", _Text11, value)
                _Text11 = Value.Trim
                ' Handlers run synchronously inside the setter. An exception thrown by a
                ' Text11Changed handler reaches the caller after the field has already changed.
                If Not _bSuppressDirty Then RaiseEvent Text11Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
   DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text12"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
   ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Text12() As String
        Get
            Return _Text12
        End Get
        Set(value As String)
            ' With _Text12 holding Nothing, assigning "" is no change under VB comparison. The
            ' field keeps Nothing rather than becoming an empty string.
            If _Text12 <> value Then
                ' The limit counts characters as String.Length reports them. A value of exactly
                ' 250 is accepted, so the boundary is inclusive.
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Text12", _Text12, value)
                _Text12 = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent Text12Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
   DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text13"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
   ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Text13() As String
        Get
            Return _Text13
        End Get
        Set(value As String)
            If _Text13 <> value Then
                ' Only values that differ from the stored one reach the exception. Re-assigning an
                ' identical over-long value can only happen if the field already holds one, which
                ' this setter never stores.
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Text13", _Text13, value)
                _Text13 = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent Text13Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
   DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text14"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
   ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Text14() As String
        Get
            Return _Text14
        End Get
        Set(value As String)
            If _Text14 <> value Then
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ' ValueChanged gets the column name string, not the property name. Here both are
                ' "Text14", so either can be used to find the change record.
                ValueChanged("Text14", _Text14, value)
                _Text14 = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent Text14Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
   DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text15"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
   ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Text15() As String
        Get
            Return _Text15
        End Get
        Set(value As String)
            ' Example: assigning a value that is only spaces, such as "   ", over a stored "abc"
            ' passes this test and is stored as an empty string after Trim.
            If _Text15 <> value Then
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Text15", _Text15, value)
                _Text15 = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent Text15Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
   DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text16"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
   ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Text16() As String
        Get
            Return _Text16
        End Get
        Set(value As String)
            If _Text16 <> value Then
                ' Only the length is tested, so any characters are accepted up to 250, including
                ' an empty string. An empty assignment over a non-empty value is recorded and
                ' stored.
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Text16", _Text16, value)
                _Text16 = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent Text16Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
   DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text17"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
   ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Text17() As String
        Get
            Return _Text17
        End Get
        Set(value As String)
            ' The test compares whole strings, so a change anywhere in the text, including only
            ' inner spacing, counts as a change and runs the steps below.
            If _Text17 <> value Then
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Text17", _Text17, value)
                _Text17 = Value.Trim
                ' Text17Changed fires once per effective assignment. Assigning the same value
                ' twice in a row raises it only the first time.
                If Not _bSuppressDirty Then RaiseEvent Text17Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
   DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text18"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
   ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Text18() As String
        Get
            ' Returns whatever the last accepted assignment stored, after trimming. Rejected or
            ' unchanged assignments leave this value as it was.
            Return _Text18
        End Get
        Set(value As String)
            If _Text18 <> value Then
                ' Example: a value of 300 characters throws here. _Text18 keeps its previous
                ' content, and ValueChanged is not called.
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Text18", _Text18, value)
                _Text18 = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent Text18Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
   DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text19"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
   ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Text19() As String
        Get
            Return _Text19
        End Get
        Set(value As String)
            If _Text19 <> value Then
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ' The old value passed here is the trimmed text already stored. The new one is the
                ' raw input, so the two can differ only by surrounding white space.
                ValueChanged("Text19", _Text19, value)
                _Text19 = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent Text19Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
   DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text20"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
   ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Text20() As String
        Get
            Return _Text20
        End Get
        Set(value As String)
            If _Text20 <> value Then
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Text20", _Text20, value)
                ' Assigning the trimmed result back to the field is the last state change in the
                ' setter. The event below only notifies and does not touch state.
                _Text20 = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent Text20Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " DATETIME "

    ''' <summary>
    ''' Maps Date1 to a datetime column. Unlike the text properties, the setter applies no length
    ''' check and no trimming, and it never reads the attribute's MaxLength.
    ''' </summary>
    <ComponentModel.Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date1"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Date1() As DateTime
        Get
            ' Returns the stored DateTime. Because DateTime is a value type, a caller gets its own
            ' copy and cannot change the field through the returned value.
            Return _Date1
        End Get
        Set(value As DateTime)
            ' DateTime is a value type, so this comparison is by value and never meets Nothing.
            ' Assigning Nothing to the property in VB gives DateTime.MinValue, which counts as a
            ' change whenever another date is stored.
            If _Date1 <> value Then
                ' As in the text setters, the old and new dates go to ValueChanged before the
                ' field is overwritten. The value recorded as new is exactly the value that gets
                ' stored.
                ValueChanged("Date1", _Date1, value)
                ' The full value is stored, time of day included. DateTime equality compares ticks
                ' only, so values with equal ticks but a different Kind count as unchanged, and
                ' the Kind already stored is kept.
                _Date1 = Value
                ' Raised after the field changes. A Date1Changed handler reading Date1 sees the
                ' new value.
                If Not _bSuppressDirty Then RaiseEvent Date1Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date2"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Date2() As DateTime
        Get
            Return _Date2
        End Get
        Set(value As DateTime)
            ' Example: two values one tick apart compare unequal. Even a sub-millisecond
            ' difference is recorded and raises Date2Changed.
            If _Date2 <> value Then
                ValueChanged("Date2", _Date2, value)
                _Date2 = Value
                If Not _bSuppressDirty Then RaiseEvent Date2Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date3"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Date3() As DateTime
        Get
            Return _Date3
        End Get
        Set(value As DateTime)
            If _Date3 <> value Then
                ' No range check is made here. Any DateTime, from MinValue to MaxValue, is
                ' accepted and stored.
                ValueChanged("Date3", _Date3, value)
                _Date3 = Value
                If Not _bSuppressDirty Then RaiseEvent Date3Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date4"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Date4() As DateTime
        Get
            Return _Date4
        End Get
        Set(value As DateTime)
            If _Date4 <> value Then
                ValueChanged("Date4", _Date4, value)
                _Date4 = Value
                ' With _bSuppressDirty True, Date4 is still stored and reported to ValueChanged,
                ' but Date4Changed is not raised.
                If Not _bSuppressDirty Then RaiseEvent Date4Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date5"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Date5() As DateTime
        Get
            Return _Date5
        End Get
        Set(value As DateTime)
            ' Assigning the date already stored, compared by ticks, stops here. Neither
            ' ValueChanged nor Date5Changed runs.
            If _Date5 <> value Then
                ValueChanged("Date5", _Date5, value)
                _Date5 = Value
                If Not _bSuppressDirty Then RaiseEvent Date5Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date6"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Date6() As DateTime
        Get
            Return _Date6
        End Get
        Set(value As DateTime)
            If _Date6 <> value Then
                ' The string "Date6" must match the attribute's ColumnName for the change to be
                ' attributed to the right column.
                ValueChanged("Date6", _Date6, value)
                _Date6 = Value
                If Not _bSuppressDirty Then RaiseEvent Date6Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date7"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Date7() As DateTime
        Get
            Return _Date7
        End Get
        Set(value As DateTime)
            If _Date7 <> value Then
                ValueChanged("Date7", _Date7, value)
                ' Stored without any conversion, so no time zone adjustment or rounding happens
                ' here. The field holds exactly the ticks assigned.
                _Date7 = Value
                If Not _bSuppressDirty Then RaiseEvent Date7Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date8"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Date8() As DateTime
        Get
            Return _Date8
        End Get
        Set(value As DateTime)
            ' Example: if Date8 holds MinValue and a real date is assigned, the test passes. The
            ' change record then shows MinValue as the old value.
            If _Date8 <> value Then
                ValueChanged("Date8", _Date8, value)
                _Date8 = Value
                If Not _bSuppressDirty Then RaiseEvent Date8Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date9"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Date9() As DateTime
        Get
            Return _Date9
        End Get
        Set(value As DateTime)
            If _Date9 <> value Then
                ValueChanged("Date9", _Date9, value)
                ' Assigning MinValue back over a real date is also an ordinary change here: it is
                ' recorded and stored like any other value.
                _Date9 = Value
                If Not _bSuppressDirty Then RaiseEvent Date9Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date10"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Date10() As DateTime
        Get
            Return _Date10
        End Get
        Set(value As DateTime)
            If _Date10 <> value Then
                ValueChanged("Date10", _Date10, value)
                _Date10 = Value
                ' Handlers run synchronously inside the setter. An exception from a Date10Changed
                ' handler reaches the caller after the new date is already stored.
                If Not _bSuppressDirty Then RaiseEvent Date10Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date11"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Date11() As DateTime
        Get
            ' No conversion is applied on read. The value comes back with the same ticks and Kind
            ' it was stored with.
            Return _Date11
        End Get
        Set(value As DateTime)
            If _Date11 <> value Then
                ValueChanged("Date11", _Date11, value)
                _Date11 = Value
                If Not _bSuppressDirty Then RaiseEvent Date11Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date12"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Date12() As DateTime
        Get
            Return _Date12
        End Get
        Set(value As DateTime)
            If _Date12 <> value Then
                ' ValueChanged gets both dates as DateTime values. Unlike the text setters, the
                ' recorded new value is always identical to the one then stored.
                ValueChanged("Date12", _Date12, value)
                _Date12 = Value
                If Not _bSuppressDirty Then RaiseEvent Date12Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date13"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Date13() As DateTime
        Get
            Return _Date13
        End Get
        Set(value As DateTime)
            If _Date13 <> value Then
                ValueChanged("Date13", _Date13, value)
                ' Date13, like every date property here, skips the length test the text setters
                ' run. DBColumn's MaxLength plays no part in assignment.
                _Date13 = Value
                If Not _bSuppressDirty Then RaiseEvent Date13Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date14"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Date14() As DateTime
        Get
            Return _Date14
        End Get
        Set(value As DateTime)
            ' Assigning the same date twice in a row triggers the recording and event steps only
            ' on the first assignment.
            If _Date14 <> value Then
                ValueChanged("Date14", _Date14, value)
                _Date14 = Value
                If Not _bSuppressDirty Then RaiseEvent Date14Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <ComponentModel.Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date15"), _
   System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property Date15() As DateTime
        Get
            Return _Date15
        End Get
        Set(value As DateTime)
            If _Date15 <> value Then
                ValueChanged("Date15", _Date15, value)
                _Date15 = Value
                ' Date15Changed is the last notification declared in this region. Like the others,
                ' it passes EventArgs.Empty and carries no old or new value.
                If Not _bSuppressDirty Then RaiseEvent Date15Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region
#End Region

#Region " Custom Code "

#End Region


End Class
