' Exposes eighteen varchar text columns, Text3 through Text20, and ten datetime columns, Date1
' through Date10, as change-tracked properties of the case record. Each setter follows the same
' order. It leaves early when the value is unchanged, then (for text only) rejects input over 250
' characters, passes the old and new values to ValueChanged, stores the value, and raises the
' property's own Changed event unless _bSuppressDirty is set. Text is trimmed when stored, while
' dates are stored exactly as given. The backing fields and the _bSuppressDirty flag are the only
' state these members share, and ValueChanged always runs while the field still holds the old
' value.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Math
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

Partial Public MustInherit Class cBaseCaseProgram
#Region "Base Class Implementation"
#Region "Declarations and Properties"
  Inherits FENRIZABaseClassItem

#Region "Properties"

#Region "Column (Text) Based Properties and Class level variables"

#Region "Text3 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' The DBColumn attribute maps the property to column Text3 as DbType.AnsiString, the non-Unicode
  ''' type behind varchar. Its MaxLength of 250 is the same limit the setter enforces by hand.
  ''' Because of the Obsolete attribute, the compiler warns at every reference to this property, in
  ''' this class and in its callers.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text3")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text3() As String
    Get
      ' Values written through the setter below are already trimmed, so the getter needs no
      ' cleanup and returns the field as stored.
      Return _Text3
    End Get
Set(value As String)
      ' VB string equality treats Nothing and "" as equal, so either one assigned over the other
      ' exits here. The comparison uses the raw value against the trimmed stored value. For
      ' example, if "abc" is stored and "abc " is assigned, the two differ, so the setter carries
      ' on even though the stored text will not change.
      If _Text3 = value Then Exit Property
      ' Length is measured before trimming. A value of 248 letters plus 3 trailing spaces has
      ' length 251 and throws, even though it would fit after the Trim. The reflected method name
      ' is the accessor's name, set_Text3. On a throw, nothing is stored and no notification goes
      ' out.
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ' ValueChanged receives the untrimmed incoming text, not what will be stored. In the "abc "
      ' case, it is told "abc" changed to "abc " while the field ends up holding "abc" again.
      ValueChanged("Text3", _Text3, value)
      ' Trim strips leading and trailing whitespace. "  Smith  " is stored as "Smith", so the
      ' stored length can be shorter than the length just checked.
      _Text3 = value.Trim()

      ' The flag only silences the per-property event. ValueChanged has already run and the field
      ' is already updated, so suppressed changes are still recorded and kept.
      If Not _bSuppressDirty Then RaiseEvent Text3Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text4 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' Text4 follows the same contract as Text3. Because the property is Overridable, a derived class
  ''' that overrides it without calling MyBase skips the length check, the trim, ValueChanged and
  ''' Text4Changed.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text4")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text4() As String
    Get
      Return _Text4
    End Get
Set(value As String)
      ' If the field is Nothing and "" is assigned, the two compare equal. The setter exits
      ' without calling ValueChanged or raising Text4Changed.
      If _Text4 = value Then Exit Property
      ' The check uses a strict greater-than, so exactly 250 characters is accepted and 251 is the
      ' first length that throws. The exception carries the rejected text and the table name from
      ' GetTableName.
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text4", _Text4, value)
      _Text4 = value.Trim()

      ' The field is assigned before the event is raised, so a Text4Changed handler that reads
      ' Text4 already sees the new trimmed text.
      If Not _bSuppressDirty Then RaiseEvent Text4Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text5 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' The Category and Description attributes are read by the System.ComponentModel property grid,
  ''' which lists Text5 under "Database Fields" with the placeholder description.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text5")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text5() As String
    Get
      Return _Text5
    End Get
Set(value As String)
      ' Suppose "   " is assigned while "" is stored. The two are not equal, so the setter
      ' proceeds. ValueChanged is told "" became "   ", and after the Trim the field holds ""
      ' again.
      If _Text5 = value Then Exit Property
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text5", _Text5, value)
      ' Trim returns a new string, so the field never holds a reference to the caller's instance
      ' unless that string had no surrounding whitespace.
      _Text5 = value.Trim()

      If Not _bSuppressDirty Then RaiseEvent Text5Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text6 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' Text6 is declared with DefaultValue "" in its DBColumn metadata. The setter never applies that
  ''' default itself.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text6")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text6() As String
    Get
      Return _Text6
    End Get
Set(value As String)
      If _Text6 = value Then Exit Property
      ' All text properties use the same 250 limit, taken from the varchar(250) column definition
      ' repeated in the attribute above.
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text6", _Text6, value)
      _Text6 = value.Trim()

      ' Each text property raises its own event. Code watching several columns must subscribe to
      ' Text6Changed, Text7Changed and so on one by one.
      If Not _bSuppressDirty Then RaiseEvent Text6Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text7 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' Text7 follows the same contract as Text3: an unchanged check, a 250-character limit on the raw
  ''' input, a ValueChanged call, trimmed storage, and an event unless suppressed.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text7")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text7() As String
    Get
      Return _Text7
    End Get
Set(value As String)
      ' The early exit means assigning the value that is already stored produces no ValueChanged
      ' call and no Text7Changed. Repeated writes of the same text cost nothing.
      If _Text7 = value Then Exit Property
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text7", _Text7, value)
      ' Internal whitespace is kept. "A  B" stays "A  B", and only the outer whitespace is
      ' removed.
      _Text7 = value.Trim()

      If Not _bSuppressDirty Then RaiseEvent Text7Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text8 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' OBTS is False here as on every column in this file. The setter does nothing different based on
  ''' that flag.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text8")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text8() As String
    Get
      Return _Text8
    End Get
Set(value As String)
      If _Text8 = value Then Exit Property
      ' The check runs before any state changes. An oversized value leaves _Text8 and the change
      ' tracking exactly as they were.
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text8", _Text8, value)
      _Text8 = value.Trim()

      ' When _bSuppressDirty is True, for instance while a caller is filling many columns at once,
      ' Text8Changed is skipped but the new value is still stored.
      If Not _bSuppressDirty Then RaiseEvent Text8Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text9 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' Text9 is mapped to column Text9. The column name in DBColumn must match the string passed to
  ''' ValueChanged below, or the change is reported under a different name than the column it
  ''' belongs to.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text9")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text9() As String
    Get
      Return _Text9
    End Get
Set(value As String)
      ' Because the stored text is trimmed but the incoming text is not, a UI that writes back
      ' text with trailing spaces on each keystroke takes this path and calls ValueChanged every
      ' time, even when the field does not change.
      If _Text9 = value Then Exit Property
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text9", _Text9, value)
      _Text9 = value.Trim()

      ' Text9Changed is raised with Me as the sender and EventArgs.Empty. Handlers get no old or
      ' new value and must read Text9 themselves.
      If Not _bSuppressDirty Then RaiseEvent Text9Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text10 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' Text10 has the same column layout as the other text slots: varchar, up to 250 characters,
  ''' optional, with no primary key role.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text10")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text10() As String
    Get
      Return _Text10
    End Get
Set(value As String)
      If _Text10 = value Then Exit Property
      ' The exception is built from the untrimmed value, so what it carries is exactly what the
      ' caller passed in.
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text10", _Text10, value)
      ' Text10 never holds outer whitespace after this line, so comparisons elsewhere against
      ' Text10 can assume trimmed text.
      _Text10 = value.Trim()

      If Not _bSuppressDirty Then RaiseEvent Text10Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text11 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' Text11 has the same attribute set as its neighbours, so it also triggers the compiler warning
  ''' from Obsolete.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text11")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text11() As String
    Get
      Return _Text11
    End Get
Set(value As String)
      ' A value that differs from the stored one only in surrounding whitespace passes this check,
      ' is reported to ValueChanged, and then trims back to the same stored text.
      If _Text11 = value Then Exit Property
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text11", _Text11, value)
      _Text11 = value.Trim()

      ' Text11Changed fires after ValueChanged, so anything ValueChanged records is already in
      ' place when handlers run.
      If Not _bSuppressDirty Then RaiseEvent Text11Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text12 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' Text12 is optional at the database level ("Not Required"), so the column may hold no value.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text12")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text12() As String
    Get
      Return _Text12
    End Get
Set(value As String)
      ' Nothing and "" are interchangeable for this early exit. Clearing an already-empty Text12
      ' in either form is a no-op.
      If _Text12 = value Then Exit Property
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text12", _Text12, value)
      ' After this assignment the field may differ from the new value that ValueChanged was just
      ' given.
      _Text12 = value.Trim()

      If Not _bSuppressDirty Then RaiseEvent Text12Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text13 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' Text13 has the same varchar(250) mapping as the other text slots.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text13")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text13() As String
    Get
      Return _Text13
    End Get
Set(value As String)
      If _Text13 = value Then Exit Property
      ' The table name in the exception comes from GetTableName at the moment of the throw, not
      ' from a constant.
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text13", _Text13, value)
      _Text13 = value.Trim()

      If Not _bSuppressDirty Then RaiseEvent Text13Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text14 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' Text14 shares the same setter sequence as Text3, so any change to that sequence is made in
  ''' each text property separately.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text14")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text14() As String
    Get
      Return _Text14
    End Get
Set(value As String)
      If _Text14 = value Then Exit Property
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text14", _Text14, value)
      ' Only the trimmed form is ever stored, so reading Text14 back after a set may return fewer
      ' characters than were written.
      _Text14 = value.Trim()

      If Not _bSuppressDirty Then RaiseEvent Text14Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text15 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' Text15 is mapped to column Text15 with the same varchar(250) metadata.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text15")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text15() As String
    Get
      Return _Text15
    End Get
Set(value As String)
      If _Text15 = value Then Exit Property
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text15", _Text15, value)
      _Text15 = value.Trim()

      ' Skipping the event does not undo the dirty tracking that ValueChanged performed.
      If Not _bSuppressDirty Then RaiseEvent Text15Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text16 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' Text16 keeps the same attribute set and setter sequence as its neighbours.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text16")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text16() As String
    Get
      Return _Text16
    End Get
Set(value As String)
      If _Text16 = value Then Exit Property
      ' For example, a 300-character string throws here with 250 as the limit. Text16 keeps its
      ' previous value.
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text16", _Text16, value)
      _Text16 = value.Trim()

      If Not _bSuppressDirty Then RaiseEvent Text16Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text17 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' Text17 follows the same text property pattern.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text17")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text17() As String
    Get
      Return _Text17
    End Get
Set(value As String)
      ' A stored "x" with an assigned "x" exits here. A stored "x" with an assigned " x"
      ' continues.
      If _Text17 = value Then Exit Property
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text17", _Text17, value)
      _Text17 = value.Trim()

      If Not _bSuppressDirty Then RaiseEvent Text17Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text18 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' Text18 follows the same text property pattern.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text18")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text18() As String
    Get
      Return _Text18
    End Get
Set(value As String)
      If _Text18 = value Then Exit Property
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text18", _Text18, value)
      _Text18 = value.Trim()

      ' The event is raised with no arguments, so a subscriber cannot tell a real change from a
      ' whitespace-only reassignment that trimmed back to the same text.
      If Not _bSuppressDirty Then RaiseEvent Text18Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text19 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' Text19 follows the same text property pattern.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text19")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text19() As String
    Get
      Return _Text19
    End Get
Set(value As String)
      If _Text19 = value Then Exit Property
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text19", _Text19, value)
      ' Trim runs only after the length check has passed, so it never affects whether a value is
      ' accepted.
      _Text19 = value.Trim()

      If Not _bSuppressDirty Then RaiseEvent Text19Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Text20 Property - 250 Max Length - (250 Unicode) - Not Required - Varchar"

  ''' <summary>
  ''' Text20 is the last text slot and follows the same pattern as Text3.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, _
  DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text20")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Text20() As String
    Get
      Return _Text20
    End Get
Set(value As String)
      If _Text20 = value Then Exit Property
      If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)

      ValueChanged("Text20", _Text20, value)
      _Text20 = value.Trim()

      ' Text20Changed is the final per-column event among the text properties.
      If Not _bSuppressDirty Then RaiseEvent Text20Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#End Region

#Region "Column (Date) Based Properties and Class level variables"

#Region "Date1 Property - 8 Max Length - (4 Unicode) - Not Required - DateTime"

  ''' <summary>
  ''' DBColumn's MaxLength of 8 is the storage size of a SQL Server datetime, not a character count,
  ''' so date setters have no length check. DbType.DateTime matches the datetime native type.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, _
  DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date1")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Date1() As DateTime
    Get
      ' DateTime is a value type, so this getter never returns Nothing. Assigning Nothing to the
      ' property in VB stores DateTime.MinValue.
      Return _Date1
    End Get
Set(value As DateTime)
      ' DateTime equality compares ticks only and ignores Kind. A Local value and a Utc value with
      ' the same ticks count as equal, so the setter exits without updating Kind.
      If _Date1 = value Then Exit Property

      ' Both arguments are DateTime values, so ValueChanged receives the exact old and new
      ' instants, including the time of day.
      ValueChanged("Date1", _Date1, value)
      ' Dates are stored exactly as given, with no trimming, rounding or Kind conversion.
      _Date1 = value

      ' As with the text columns, _bSuppressDirty blocks only Date1Changed. The assignment and
      ' ValueChanged have already happened.
      If Not _bSuppressDirty Then RaiseEvent Date1Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Date2 Property - 8 Max Length - (4 Unicode) - Not Required - DateTime"

  ''' <summary>
  ''' Date2 is mapped the same way as Date1: datetime, optional, with 8 bytes of storage.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, _
  DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date2")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Date2() As DateTime
    Get
      Return _Date2
    End Get
Set(value As DateTime)
      ' A value that differs by even one tick from the stored one passes this check and is
      ' reported.
      If _Date2 = value Then Exit Property

      ValueChanged("Date2", _Date2, value)
      _Date2 = value

      If Not _bSuppressDirty Then RaiseEvent Date2Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Date3 Property - 8 Max Length - (4 Unicode) - Not Required - DateTime"

  ''' <summary>
  ''' Date3 follows the same date property pattern.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, _
  DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date3")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Date3() As DateTime
    Get
      Return _Date3
    End Get
Set(value As DateTime)
      ' Assigning DateTime.MinValue while MinValue is stored exits here, so clearing an
      ' already-cleared date raises nothing.
      If _Date3 = value Then Exit Property

      ValueChanged("Date3", _Date3, value)
      _Date3 = value

      If Not _bSuppressDirty Then RaiseEvent Date3Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Date4 Property - 8 Max Length - (4 Unicode) - Not Required - DateTime"

  ''' <summary>
  ''' Date4 follows the same date property pattern.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, _
  DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date4")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Date4() As DateTime
    Get
      Return _Date4
    End Get
Set(value As DateTime)
      If _Date4 = value Then Exit Property

      ValueChanged("Date4", _Date4, value)
      _Date4 = value

      ' Handlers of Date4Changed read the already-updated Date4, because the assignment comes
      ' first.
      If Not _bSuppressDirty Then RaiseEvent Date4Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Date5 Property - 8 Max Length - (4 Unicode) - Not Required - DateTime"

  ''' <summary>
  ''' Date5 follows the same date property pattern.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, _
  DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date5")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Date5() As DateTime
    Get
      Return _Date5
    End Get
Set(value As DateTime)
      If _Date5 = value Then Exit Property

      ' The date setters call ValueChanged in the same position as the text setters, while the
      ' field still holds the old value.
      ValueChanged("Date5", _Date5, value)
      _Date5 = value

      If Not _bSuppressDirty Then RaiseEvent Date5Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Date6 Property - 8 Max Length - (4 Unicode) - Not Required - DateTime"

  ''' <summary>
  ''' Date6 follows the same date property pattern.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, _
  DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date6")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Date6() As DateTime
    Get
      Return _Date6
    End Get
Set(value As DateTime)
      If _Date6 = value Then Exit Property

      ValueChanged("Date6", _Date6, value)
      _Date6 = value

      If Not _bSuppressDirty Then RaiseEvent Date6Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Date7 Property - 8 Max Length - (4 Unicode) - Not Required - DateTime"

  ''' <summary>
  ''' Date7 follows the same date property pattern.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, _
  DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date7")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Date7() As DateTime
    Get
      Return _Date7
    End Get
Set(value As DateTime)
      If _Date7 = value Then Exit Property

      ValueChanged("Date7", _Date7, value)
      _Date7 = value

      If Not _bSuppressDirty Then RaiseEvent Date7Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Date8 Property - 8 Max Length - (4 Unicode) - Not Required - DateTime"

  ''' <summary>
  ''' Date8 follows the same date property pattern.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, _
  DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date8")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Date8() As DateTime
    Get
      Return _Date8
    End Get
Set(value As DateTime)
      If _Date8 = value Then Exit Property

      ValueChanged("Date8", _Date8, value)
      _Date8 = value

      If Not _bSuppressDirty Then RaiseEvent Date8Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Date9 Property - 8 Max Length - (4 Unicode) - Not Required - DateTime"

  ''' <summary>
  ''' Date9 follows the same date property pattern.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, _
  DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date9")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Date9() As DateTime
    Get
      Return _Date9
    End Get
Set(value As DateTime)
      If _Date9 = value Then Exit Property

      ValueChanged("Date9", _Date9, value)
      _Date9 = value

      If Not _bSuppressDirty Then RaiseEvent Date9Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#Region "Date10 Property - 8 Max Length - (4 Unicode) - Not Required - DateTime"

  ''' <summary>
  ''' Date10 is the last date slot and is declared exactly like Date1 through Date9.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, _
  DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date10")> _
  <Category("Database Fields")> _
  <Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property Date10() As DateTime
    Get
      Return _Date10
    End Get
Set(value As DateTime)
      If _Date10 = value Then Exit Property

      ValueChanged("Date10", _Date10, value)
      _Date10 = value

      ' Date10Changed follows the same suppression rule as every other Changed event in this file.
      If Not _bSuppressDirty Then RaiseEvent Date10Changed(Me, System.EventArgs.Empty)
    End Set
  End Property
#End Region

#End Region

#End Region

#End Region

#End Region

#Region "Events and Event handlers"

#End Region

End Class
