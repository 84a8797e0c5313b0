Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>A small table class written the way the court business classes are: tblWidget.</summary>
<Serializable(), FENRIZATableInfo("tblWidget", "Widgets for the tests.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cWidget", CollectionClassName:="cWidgets", HasGlobalPointer:=False, IsAdminClass:=False, IsSettingsClass:=False)>
Public Class cWidget
  Inherits FENRIZABaseClassItem

  ''' <summary>
  ''' Both constructors run Init after the base constructor, so the child-table flag is set
  ''' whichever one is used.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase)
    MyBase.New(pDB)
    Init()
  End Sub

  Public Sub New()
    MyBase.New()
    Init()
  End Sub

  ''' <summary>
  ''' The flag is assigned after MyBase.Init, so this is the last value written during
  ''' initialisation.
  ''' </summary>
  Public Overrides Sub Init()
    MyBase.Init()
    _HasChildTable = False
  End Sub

  ''' <summary>
  ''' The defaults are what a new or cleared item holds; the delete tests expect Name back at
  ''' String.Empty.
  ''' </summary>
  Protected _WidgetID As Integer = 0
  Protected _Name As String = String.Empty
  Protected _Amount As Integer = 0
  Protected _Active As Boolean = False
  Protected _CreateByUserID As Integer = 0
  Protected _CreateDate As Date = Date.MinValue
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As Date = Date.MinValue

  ''' <summary>
  ''' ID reads and writes the same field as WidgetID but skips ValueChanged. Storing the identity
  ''' after an insert (42 in the tests) therefore records no change.
  ''' </summary>
  Public Overrides Property ID As Integer
    Get
      Return _WidgetID
    End Get
    Set(value As Integer)
      _WidgetID = value
    End Set
  End Property

  ''' <summary>
  ''' PrimaryKey:=True marks the column the tests expect in the WHERE of update and delete and
  ''' absent from the INSERT column list.
  ''' </summary>
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="WidgetID")>
  Public Property WidgetID As Integer
    Get
      Return _WidgetID
    End Get
    Set(value As Integer)
      ' Each setter reports the change with its old and new value before storing, and only when
      ' the value differs. Assigning the current value leaves the item clean.
      If _WidgetID <> value Then
        ValueChanged("WidgetID", _WidgetID, value)
        _WidgetID = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' This is the only cWidget column with OBTS:=True.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="Name")>
  Public Property Name As String
    Get
      Return _Name
    End Get
    Set(value As String)
      ' VB string comparison treats Nothing as equal to "", so assigning Nothing to an empty name
      ' records no change.
      If _Name <> value Then
        ValueChanged("Name", _Name, value)
        _Name = value
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Amount", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="Amount")>
  Public Property Amount As Integer
    Get
      Return _Amount
    End Get
    Set(value As Integer)
      If _Amount <> value Then
        ValueChanged("Amount", _Amount, value)
        _Amount = value
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Active", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Active")>
  Public Property Active As Boolean
    Get
      Return _Active
    End Get
    Set(value As Boolean)
      If _Active <> value Then
        ValueChanged("Active", _Active, value)
        _Active = value
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Creator", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")>
  Public Property CreateByUserID As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(value As Integer)
      If _CreateByUserID <> value Then
        ValueChanged("CreateByUserID", _CreateByUserID, value)
        _CreateByUserID = value
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Created", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")>
  Public Property CreateDate As Date
    Get
      Return _CreateDate
    End Get
    Set(value As Date)
      If _CreateDate <> value Then
        ValueChanged("CreateDate", _CreateDate, value)
        _CreateDate = value
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Modifier", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")>
  Public Property ModifyByUserID As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(value As Integer)
      If _ModifyByUserID <> value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, value)
        _ModifyByUserID = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' On update the tests expect this column set by GETDATE() in the SQL, not sent as a parameter.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Modified", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")>
  Public Property ModifyDate As Date
    Get
      Return _ModifyDate
    End Get
    Set(value As Date)
      If _ModifyDate <> value Then
        ValueChanged("ModifyDate", _ModifyDate, value)
        _ModifyDate = value
      End If
    End Set
  End Property

End Class

''' <summary>
''' Same table as cWidget, but declared as the collection. It does not give IsAdminClass or
''' IsSettingsClass.
''' </summary>
<Serializable(), FENRIZATableInfo("tblWidget", "Widgets for the tests.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cWidget", CollectionClassName:="cWidgets", HasGlobalPointer:=False)>
Public Class cWidgets
  Inherits FENRIZABaseClassCollection(Of cWidget)

  ''' <summary>
  ''' The collection has only the database constructor; the tests always build it inside Using.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase)
    MyBase.New(pDB)
    Init()
  End Sub

End Class

''' <summary>A widget with a password field, as the court tables keep one (UserPassword, PartyPassword, Password).</summary>
Public Class cKeyedWidget
  Inherits cWidget

  ''' <summary>
  ''' The subclass adds one more mapped column to the eight it inherits.
  ''' </summary>
  Protected _Password As String = String.Empty

  ''' <summary>
  ''' Password is OBTS:=False, unlike Name.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Password", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Password")>
  Public Property Password As String
    Get
      Return _Password
    End Get
    Set(value As String)
      If _Password <> value Then
        ValueChanged("Password", _Password, value)
        _Password = value
      End If
    End Set
  End Property

End Class

''' <summary>Table classes written with the rarer positional attribute forms found in the court business classes.</summary>
<FENRIZATableInfo("tblOddWidget", "Positional settings", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, True, , , True)>
Public Class OddWidgetA
  ''' <summary>
  ''' The positional form leaves several arguments empty and puts the column name last.
  ''' </summary>
  <DBColumn(False, DbType.Int32, True, "Primary key", 4, , "", , , "int", False, "OddWidgetID")>
  Public Property OddWidgetID As Integer
  ''' <summary>
  ''' This attribute uses a different positional layout from the one above, with the description
  ''' after two leading booleans.
  ''' </summary>
  <DBColumn(False, DbType.String, False, False, "Slot time", 8, "(' ')", "nchar")>
  Public Property SlotTime As String
End Class

''' <summary>
''' Positional and named arguments are mixed here, and the class has no members, only the attribute.
''' </summary>
<FENRIZATableInfo("tblOddWidget", "Positional names", FENRIZATableInfo.eClassType.BaseClassItem, FENRIZATableInfo.eCollectionOrItem.ItemClass, , "cOddWidget", "cOddWidgets", IsAdminClass:=True)>
Public Class OddWidgetB
End Class
