' Adds the ModifyDate column and the Text21 through Text30 columns to the party-attribute base
' class as overridable properties. Every setter follows one sequence: skip if the value is
' unchanged, reject text longer than 250 characters, pass the old and new value to ValueChanged,
' store the value, then raise the column's changed event unless _bSuppressDirty is set. The
' attributes on each property record the column's database type, length, default and name. Dispose
' releases the base class first and then drops the global reference.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

Partial Public MustInherit Class cBasePartyAttribute
  Inherits FENRIZABaseClassItem

#Region " Instance Variables "

#End Region

#Region " Public Properties "
  ''' <summary>
  ''' ModifyDate has no length check or trimming because DateTime is a value type and cannot be
  ''' Nothing.
  ''' </summary>
  <Category("Database Fields"), Description("The last date/time this record was modified."), DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
  Public Overridable Property ModifyDate() As DateTime
    Get
      Return _ModifyDate
    End Get
    Set(ByVal value As DateTime)
      ' DateTime equality compares ticks, so a value that differs by a single tick still counts as
      ' a change and runs the steps below.
      If _ModifyDate <> value Then
        ' ValueChanged is called before the field is overwritten, so its second argument is still
        ' the previous value.
        ValueChanged("ModifyDate", _ModifyDate, value)
        _ModifyDate = value
        ' When _bSuppressDirty is True, the field still changes and ValueChanged still runs; only
        ' the event is withheld.
        If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' MaxLength:=250 in the attribute matches the literal 250 that the setter checks, so changing
  ''' the column width means changing both.
  ''' </summary>
  <Category("Database Fields"), Description("Text Field 21"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Text Field 21", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text21")> _
  Public Overridable Property Text21() As String
    Get
      Return _Text21
    End Get
    Set(ByVal value As String)
      ' VB string comparison treats Nothing and an empty string as equal, so assigning "" to a
      ' field that holds Nothing is not treated as a change.
      If _Text21 <> value Then
        ' The length is checked on the untrimmed input, so 251 characters ending in a space are
        ' rejected even though the trimmed value would be 250.
        If value.Length > 250 Then
          ' The exception carries the rejected value, the limit, the table name and the current
          ' method's name, which inside a property setter is the accessor name set_Text21.
          Throw New MaxLengthExceededException(value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("Text21", _Text21, value)
        ' The field keeps the trimmed text, but ValueChanged was given the untrimmed value. So
        ' assigning "abc " over a stored "abc" passes the inequality test, calls ValueChanged
        ' again and stores "abc" unchanged.
        _Text21 = value.Trim
        If Not _bSuppressDirty Then RaiseEvent Text21Changed(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <Category("Database Fields"), Description("Text Field 22"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Text Field 22", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text22")> _
  Public Overridable Property Text22() As String
    Get
      Return _Text22
    End Get
    Set(ByVal value As String)
      If _Text22 <> value Then
        If value.Length > 250 Then
          ' Throwing before ValueChanged and the assignment leaves the field, and anything
          ' ValueChanged records, untouched.
          Throw New MaxLengthExceededException(value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("Text22", _Text22, value)
        _Text22 = value.Trim
        If Not _bSuppressDirty Then RaiseEvent Text22Changed(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <Category("Database Fields"), Description("Text Field 23"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Text Field 23", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text23")> _
  Public Overridable Property Text23() As String
    Get
      Return _Text23
    End Get
    Set(ByVal value As String)
      If _Text23 <> value Then
        If value.Length > 250 Then
          Throw New MaxLengthExceededException(value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("Text23", _Text23, value)
        ' Trim removes leading and trailing white space, so a value made only of spaces is stored
        ' as an empty string.
        _Text23 = value.Trim
        If Not _bSuppressDirty Then RaiseEvent Text23Changed(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <Category("Database Fields"), Description("Text Field 24"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Text Field 24", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text24")> _
  Public Overridable Property Text24() As String
    Get
      Return _Text24
    End Get
    Set(ByVal value As String)
      If _Text24 <> value Then
        If value.Length > 250 Then
          Throw New MaxLengthExceededException(value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("Text24", _Text24, value)
        _Text24 = value.Trim
        ' The event is raised after the field is updated, so handlers that read Text24 see the
        ' new, trimmed value.
        If Not _bSuppressDirty Then RaiseEvent Text24Changed(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Text21 to Text30 differ only in the column name. Each setter passes its name as a literal to
  ''' ValueChanged and raises its own event, so a copied setter needs both changed together.
  ''' </summary>
  <Category("Database Fields"), Description("Text Field 25"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Text Field 25", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text25")> _
  Public Overridable Property Text25() As String
    Get
      Return _Text25
    End Get
    Set(ByVal value As String)
      If _Text25 <> value Then
        If value.Length > 250 Then
          Throw New MaxLengthExceededException(value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("Text25", _Text25, value)
        _Text25 = value.Trim
        If Not _bSuppressDirty Then RaiseEvent Text25Changed(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <Category("Database Fields"), Description("Text Field 26"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Text Field 26", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text26")> _
  Public Overridable Property Text26() As String
    Get
      Return _Text26
    End Get
    Set(ByVal value As String)
      If _Text26 <> value Then
        If value.Length > 250 Then
          Throw New MaxLengthExceededException(value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("Text26", _Text26, value)
        _Text26 = value.Trim
        If Not _bSuppressDirty Then RaiseEvent Text26Changed(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <Category("Database Fields"), Description("Text Field 27"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Text Field 27", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text27")> _
  Public Overridable Property Text27() As String
    Get
      Return _Text27
    End Get
    Set(ByVal value As String)
      If _Text27 <> value Then
        If value.Length > 250 Then
          Throw New MaxLengthExceededException(value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("Text27", _Text27, value)
        _Text27 = value.Trim
        If Not _bSuppressDirty Then RaiseEvent Text27Changed(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Because these properties are Overridable, a derived class can replace the setter; the
  ''' validation and events here run only if the override calls MyBase.
  ''' </summary>
  <Category("Database Fields"), Description("Text Field 28"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Text Field 28", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text28")> _
  Public Overridable Property Text28() As String
    Get
      Return _Text28
    End Get
    Set(ByVal value As String)
      If _Text28 <> value Then
        If value.Length > 250 Then
          Throw New MaxLengthExceededException(value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("Text28", _Text28, value)
        _Text28 = value.Trim
        If Not _bSuppressDirty Then RaiseEvent Text28Changed(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <Category("Database Fields"), Description("Text Field 29"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Text Field 29", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text29")> _
  Public Overridable Property Text29() As String
    Get
      Return _Text29
    End Get
    Set(ByVal value As String)
      If _Text29 <> value Then
        If value.Length > 250 Then
          Throw New MaxLengthExceededException(value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("Text29", _Text29, value)
        _Text29 = value.Trim
        If Not _bSuppressDirty Then RaiseEvent Text29Changed(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <Category("Database Fields"), Description("Text Field 30"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Text Field 30", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text30")> _
  Public Overridable Property Text30() As String
    Get
      Return _Text30
    End Get
    Set(ByVal value As String)
      If _Text30 <> value Then
        If value.Length > 250 Then
          Throw New MaxLengthExceededException(value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("Text30", _Text30, value)
        _Text30 = value.Trim
        If Not _bSuppressDirty Then RaiseEvent Text30Changed(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#End Region

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    ' The base class is disposed first, and then this object stops holding its cGlobal instance.
    _GlobalClass = Nothing
  End Sub

End Class
