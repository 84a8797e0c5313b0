' Base class for one row of tblServiceSetting: it keeps each column's value in a protected field
' and exposes it through a property carrying DBColumn metadata. Every column setter does the same
' steps in order: return early on an equal value, check the length for strings, pass the old and
' new value to ValueChanged, store the value, then raise that column's change event unless
' _bSuppressDirty is set. The constructors can bind an instance to a specific database and
' cGlobal, otherwise the shared ones are used. GlobalClass resolves that fallback on each read,
' and Dispose clears the held global after the base class has been disposed.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

'''<summary>
''' Stores the settings or configuration for the Services defined in tblService - Individual Row Class for the tblServiceSetting Table
'''</summary>
<Serializable(), FENRIZATableInfo("tblServiceSetting", "Stores the settings or configuration for the Services defined in tblService", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cServiceSetting", CollectionClassName:="cServiceSettings", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("Stores the settings or configuration for the Services defined in tblService - Individual Row Class for the tblServiceSetting Table")> _
Public MustInherit Class cBaseServiceSetting
  Inherits FENRIZABaseClassItem
#Region "Data Storage"
  ''' <summary>
  ''' Holds a cGlobal only when the constructor received one that is neither Nothing nor the shared
  ''' instance. While it is Nothing, GlobalClass returns CourtDataLayer.GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' For Int32 fields, Nothing means 0, so a new row reports ServiceSettingID 0 until a value is
  ''' loaded or assigned.
  ''' </summary>
  Protected _ServiceSettingID As Int32 = Nothing
  Protected _ServiceID As Int32 = Nothing
  ''' <summary>
  ''' Strings start as String.Empty rather than Nothing. VB string equality treats Nothing and "" as
  ''' equal, so assigning Nothing to a fresh row returns early at the equality check.
  ''' </summary>
  Protected _SettingName As String = String.Empty
  Protected _SettingValue As String = String.Empty
  Protected _CreateByUserID As Int32 = Nothing
  ''' <summary>
  ''' For DateTime, Nothing is DateTime.MinValue, so an unset CreateDate or ModifyDate reads as that
  ''' value, not as a null.
  ''' </summary>
  Protected _CreateDate As DateTime = Nothing
  Protected _ModifyByUserID As Int32 = Nothing
  Protected _ModifyDate As DateTime = Nothing
#End Region

#Region "Constructors"

  ''' <summary>
  ''' The base class always receives pDB, but _DB_ is reassigned only for a database other than
  ''' DataBaseShared, and _GlobalClass only for a global other than the shared one. Init runs last,
  ''' after both references are settled.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    If pGlobal Is Nothing OrElse pGlobal Is GlobalsShared Then
      'do nothing
    Else
      _GlobalClass = pGlobal
    End If
    If pDB Is DataBaseShared OrElse pDB Is Nothing Then
      'nothing
    Else
      _DB_ = pDB
    End If
    Init()
  End Sub

  ''' <summary>
  ''' Parameterless path: the implicit base constructor runs and no global is stored, so GlobalClass
  ''' always falls back to the shared instance.
  ''' </summary>
  Public Sub New()
    Init()
  End Sub

  ''' <summary>
  ''' Called from both constructors. The base Init runs first, and then this row is marked as having
  ''' no child table.
  ''' </summary>
  Public Overrides Sub Init()
    MyBase.Init()
    _HasChildTable = False
  End Sub

#End Region

  <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentServiceSettings() As cServiceSettings
    Get
      ' Returns Nothing when no parent collection is set. It throws InvalidCastException if the
      ' parent is some other collection type.
      Return CType(ParentCollection, cServiceSettings)
    End Get
  End Property

#Region "Event Handlers"
  ''' <summary>
  ''' Reads and writes the same field as ServiceSettingID, but this setter skips the equality check,
  ''' ValueChanged and the ServiceSettingIDChanged event.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return _ServiceSettingID
    End Get
    Set(ByVal Value As Integer)
      'changes to PK do not set dirty
      _ServiceSettingID = Value
    End Set
  End Property

  <System.ComponentModel.Description("Event fired when the value in the ""ServiceSettingID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
 Public Event ServiceSettingIDChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ServiceID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
 Public Event ServiceIDChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""SettingName"" property changes."), System.ComponentModel.Category("Field Change Events")> _
 Public Event SettingNameChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""SettingValue"" property changes."), System.ComponentModel.Category("Field Change Events")> _
 Public Event SettingValueChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
 Public Event CreateByUserIDChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
 Public Event CreateDateChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
 Public Event ModifyByUserIDChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
 Public Event ModifyDateChanged As EventHandler
#End Region

#Region "Database Fields"
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ServiceSettingID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary Key")> _
  Public Overridable Property ServiceSettingID() As Int32
    Get
      Return _ServiceSettingID
    End Get
    Set(ByVal Value As Int32)
      ' The equality guard means that assigning the current value again neither reports a change
      ' nor raises the event. Every column setter below repeats this pattern.
      If _ServiceSettingID = Value Then Return
      ValueChanged("ServiceSettingID", _ServiceSettingID, Value)
      _ServiceSettingID = Value
      ' Suppression only silences the event: the field has already been stored and ValueChanged
      ' has already been called.
      If _bSuppressDirty Then Return
      RaiseEvent ServiceSettingIDChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID of the Service from tblService that the setting is for.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ServiceID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID of the Service from tblService that the setting is for.")> _
  Public Overridable Property ServiceID() As Int32
    Get
      Return _ServiceID
    End Get
    Set(ByVal Value As Int32)
      If _ServiceID = Value Then Return
      ValueChanged("ServiceID", _ServiceID, Value)
      _ServiceID = Value
      If _bSuppressDirty Then Return
      RaiseEvent ServiceIDChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name of the setting", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SettingName"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Name of the setting")> _
  Public Overridable Property SettingName() As String
    Get
      Return _SettingName
    End Get
    Set(ByVal Value As String)
      ' The comparison is against the stored, already trimmed value. With "abc" stored, assigning
      ' "abc " is unequal, so ValueChanged runs and "abc" is stored again.
      If _SettingName = Value Then Return
      ' The 50-character limit is checked before trimming. A 48-character name with three trailing
      ' spaces (51 characters) throws, although the stored result would be only 48 characters.
      If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
      ValueChanged("SettingName", _SettingName, Value)
      ' ValueChanged received the untrimmed Value on the line above, while the field keeps the
      ' trimmed form, so the two can differ by surrounding whitespace.
      _SettingName = Value.Trim()
      If _bSuppressDirty Then Return
      RaiseEvent SettingNameChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Value to be used for the setting", MaxLength:=1000, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SettingValue"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Value to be used for the setting")> _
  Public Overridable Property SettingValue() As String
    Get
      Return _SettingValue
    End Get
    Set(ByVal Value As String)
      If _SettingValue = Value Then Return
      ' Same untrimmed length rule as SettingName, here with a limit of 1000. For example, 999
      ' characters plus two spaces throws.
      If Value.Length > 1000 Then Throw New MaxLengthExceededException(Value, 1000, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
      ValueChanged("SettingValue", _SettingValue, Value)
      ' Trimming happens after the length check and after ValueChanged, in the same order as in
      ' SettingName.
      _SettingValue = Value.Trim()
      If _bSuppressDirty Then Return
      RaiseEvent SettingValueChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record.")> _
  Public Overridable Property CreateByUserID() As Int32
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Int32)
      If _CreateByUserID = Value Then Return
      ValueChanged("CreateByUserID", _CreateByUserID, Value)
      _CreateByUserID = Value
      If _bSuppressDirty Then Return
      RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")> _
  Public Overridable Property CreateDate() As DateTime
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As DateTime)
      ' DateTime equality compares ticks only. A value that differs from the stored one only in
      ' Kind returns early and is not recorded.
      If _CreateDate = Value Then Return
      ValueChanged("CreateDate", _CreateDate, Value)
      _CreateDate = Value
      If _bSuppressDirty Then Return
      RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record.")> _
  Public Overridable Property ModifyByUserID() As Int32
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Int32)
      If _ModifyByUserID = Value Then Return
      ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
      _ModifyByUserID = Value
      If _bSuppressDirty Then Return
      RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")> _
  Public Overridable Property ModifyDate() As DateTime
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As DateTime)
      If _ModifyDate = Value Then Return
      ValueChanged("ModifyDate", _ModifyDate, Value)
      _ModifyDate = Value
      If _bSuppressDirty Then Return
      RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
    End Set
  End Property
#End Region

  ''' <summary>
  ''' Each read picks the instance-specific global if one was stored, otherwise the shared one, so
  ''' callers never get Nothing from the fallback path itself.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass Is Nothing Then
        Return CourtDataLayer.GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property

  ''' <summary>
  ''' The base disposal runs before the global reference is dropped, so base cleanup still happens
  ''' while this instance holds its global.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub
End Class
