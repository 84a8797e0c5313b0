' Defines the abstract row class for the accounting-date table: one accounting day, the party that
' closed it and when, plus who created and last modified the record and when. Each field property
' compares the incoming value with the stored one. When they differ, it passes the field name and
' the old and new values to ValueChanged before storing the new value. It then raises that field's
' Changed event unless _bSuppressDirty is set. The constructors choose the database and global
' context for the row and fall back to the shared instances when none, or the shared one, is
' given.
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data
Imports FENRIZA.SharedRemoting

<FENRIZATableInfo("tblAccountingDate", "Holds Accounting Date Information, such as who closed the day, when it was closed, etc.", _
   FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Item, _
  ExcludeAudit:=False, ExcludeModify:=False, _
  SingleClassName:="cAccountingDate", CollectionClassName:="cAccountingDates", _
  IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
  System.ComponentModel.Category("Foreign Parents"), _
  System.ComponentModel.Description("Holds Accounting Date Information, such as who closed the day, when it was closed, etc. - Individual Row Class for the tblAccountingDate Table"), _
  System.Serializable()> Public MustInherit Class cBaseAccountingDate
  Inherits FENRIZABaseClassItem

#Region "Member Variables"
  ''' <summary>
  ''' Holds a global context only when the constructor received a non-shared one, so it stays
  ''' Nothing for most rows and GlobalClass falls back to GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  Protected _AccountingDateID As Int32 = 0
  ''' <summary>
  ''' Date is a value type, so Nothing here yields Date.MinValue. A new row reports Date.MinValue
  ''' for this and every other date field until a value is assigned.
  ''' </summary>
  Protected _AccountingDate As Date = Nothing
  Protected _CloseByID As Int32 = 0
  Protected _CloseDate As Date = Nothing
  Protected _CreateByUserID As Int32 = 0
  Protected _CreateDate As Date = Nothing
  Protected _ModifyByUserID As Int32 = 0
  Protected _ModifyDate As Date = Nothing
#End Region

  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' Returning GlobalsShared when no per-row context was set means callers never receive
      ' Nothing from this property just because the row uses the shared context.
      If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return GlobalsShared
    End Get
  End Property

  Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' The shared global is deliberately not stored, which keeps _GlobalClass Nothing and lets
    ' GlobalClass resolve to the shared instance dynamically.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
    ' This runs after MyBase.New(pDB). It overwrites _DB_ only for a non-null database other than
    ' DataBaseShared, so rows on the shared database keep whatever the base set.
    If pDB IsNot DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB 'Set the actual database for this class (which overrides old one)
    ' Init runs last, after the database and global context are settled, so anything the base Init
    ' does can already see them.
    Call Init()
  End Sub

  ''' <summary>
  ''' Without arguments, the base's parameterless constructor runs implicitly, and no database or
  ''' global context is recorded here; GlobalClass then resolves to GlobalsShared.
  ''' </summary>
  Sub New()
    Call Init()
  End Sub

  Public Overrides Sub Init()
    MyBase.Init()

    ' This row type reports that it has no child table. The flag is set after MyBase.Init so the
    ' base initialisation cannot leave a different value behind.
    _HasChildTable = False

  End Sub

#Region "Parent Properties"

  <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), ComponentModel.Browsable(False)> _
  <System.ComponentModel.Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentAccountingDates() As cAccountingDates
    Get
      ' The cast throws if ParentCollection holds some other collection type. A row with no parent
      ' collection returns Nothing.
      Return CType(ParentCollection, cAccountingDates)
    End Get
  End Property

#End Region

#Region "Virtual Properites"

  ''' <summary>
  ''' ID reads and writes the same field as AccountingDateID, but its setter skips ValueChanged and
  ''' raises no AccountingDateIDChanged event, so a change made through ID is not reported.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return _AccountingDateID
    End Get
    Set(ByVal Value As Integer)
      _AccountingDateID = Value
    End Set
  End Property

#End Region

#Region "Static Variables"

#End Region

#Region "Static Methods"

#End Region

#Region "Field Changed Events"

  ''' <summary>
  ''' Each of these events fires only from its property setter, only when the value actually
  ''' differs, and only while _bSuppressDirty is False.
  ''' </summary>
  <ComponentModel.Description("Event fired when the value in the ""AccountingDateID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event AccountingDateIDChanged As EventHandler
  <ComponentModel.Description("Event fired when the value in the ""AccountingDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event AccountingDateChanged As EventHandler
  <ComponentModel.Description("Event fired when the value in the ""CloseByID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CloseByIDChanged As EventHandler
  <ComponentModel.Description("Event fired when the value in the ""CloseDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CloseDateChanged As EventHandler
  <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
  <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
  <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
  <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler
#End Region

#Region "Field Properties"

  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for the Accounting Date Table", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AccountingDateID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Primary Key for the Accounting Date Table")> _
  Public Overridable Property AccountingDateID() As Int32
    Get
      Return _AccountingDateID
    End Get
    Set(ByVal Value As Int32)
      ' Assigning the value already held does nothing. For example, setting 5 when the field is 5
      ' calls neither ValueChanged nor the event.
      If _AccountingDateID <> Value Then
        ' ValueChanged is called before the assignment, so the field still holds the old value at
        ' that point. The setters below keep the same order.
        ValueChanged("AccountingDateID", _AccountingDateID, Value)
        _AccountingDateID = Value

        ' Suppression only silences the event; ValueChanged has already been called with the old
        ' and new values.
        If Not _bSuppressDirty Then
          RaiseEvent AccountingDateIDChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="DateTime value indicating what day this id is associated with.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="AccountingDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("DateTime value indicating what day this id is associated with.")> _
  Public Overridable Property AccountingDate() As Date
    Get
      Return _AccountingDate
    End Get
    Set(ByVal Value As Date)
      ' Dates compare by full date and time, so two values on the same day but at different times
      ' count as a change.
      If _AccountingDate <> Value Then
        ValueChanged("AccountingDate", _AccountingDate, Value)
        _AccountingDate = Value

        If Not _bSuppressDirty Then
          RaiseEvent AccountingDateChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  ''' <summary>
  ''' The "((0))" default applies on the database side; in memory the field also starts at 0, so a
  ''' row nobody has closed reads 0 here.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The Party ID that closed out this day", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CloseByID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The Party ID that closed out this day")> _
  Public Overridable Property CloseByID() As Int32
    Get
      Return _CloseByID
    End Get
    Set(ByVal Value As Int32)
      If _CloseByID <> Value Then
        ValueChanged("CloseByID", _CloseByID, Value)
        _CloseByID = Value

        If Not _bSuppressDirty Then
          RaiseEvent CloseByIDChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  ''' <summary>
  ''' Until a close time is assigned, this reads Date.MinValue, not a null, because the field is a
  ''' plain Date.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The Date/Time the day was actually closed.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CloseDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The Date/Time the day was actually closed.")> _
  Public Overridable Property CloseDate() As Date
    Get
      Return _CloseDate
    End Get
    Set(ByVal Value As Date)
      If _CloseDate <> Value Then
        ValueChanged("CloseDate", _CloseDate, Value)
        _CloseDate = Value

        If Not _bSuppressDirty Then
          RaiseEvent CloseDateChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Party ID that created this record")> _
  Public Overridable Property CreateByUserID() As Int32
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Int32)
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
  ''' getdate() is a column default applied by the database. The in-memory value stays Date.MinValue
  ''' until it is set or loaded.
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
  Public Overridable Property ModifyByUserID() As Int32
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Int32)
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
  ''' As with CreateDate, the database-side default does not reach this field unless the value is
  ''' loaded back or assigned.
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

#End Region

#Region "Clone-able Override"

#End Region

#Region "Accepts Visitor Override"

#End Region

#Region "Destructors"

  ''' <summary>
  ''' The base disposal runs first, and then the per-row global reference is dropped, after which
  ''' GlobalClass would return GlobalsShared.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub

#End Region

End Class
