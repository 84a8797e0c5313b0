' Holds one row of tblDocumentTemplateField as a serializable, change-tracked object that a
' derived class completes. Each column has a protected field and an overridable property. A setter
' does nothing when the value is unchanged; otherwise it passes the old and new values to
' ValueChanged, stores the value, and raises that column's event unless _bSuppressDirty is set.
' The constructors keep a database or cGlobal only when it differs from the shared CourtDataLayer
' instance, and both end by calling Init. GlobalClass falls back to the shared globals whenever no
' private instance was kept.
Imports System.ComponentModel
Imports System.Drawing.Design

Imports CourtConstants.Constants
Imports CourtConstants.CourtEnumerations
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.CollectionAttributes
Imports ElvaRo

''' <summary>
''' The table name, the single and collection class names and the audit and modify flags are
''' declared here as metadata rather than in code, so changing the class names in SingleClassName or
''' CollectionClassName does not rename the classes themselves.
''' </summary>
<FENRIZATableInfo("tblDocumentTemplateField", _
"(tblDocumentTemplateField table has no MS_Description Extended Property)", _
FENRIZATableInfo.eClassType.TableExtension, _
FENRIZATableInfo.eCollectionOrItem.ItemForeignParentOnly, _
ExcludeAudit:=False, _
ExcludeModify:=False, _
SingleClassName:="cDocumentTemplateField", _
CollectionClassName:="cDocumentTemplateFields", _
IsAdminClass:=False, _
HasGlobalPointer:=True, _
IsSettingsClass:=False)> _
<Serializable, _
Category("Foreign Parents"), _
Description("(tblDocumentTemplateField table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentTemplateField Table")> _
Public MustInherit Class cBaseDocumentTemplateField : Inherits FENRIZABaseClassItem

  ''' <summary>
  ''' Stays Nothing unless the constructor received a cGlobal other than
  ''' CourtDataLayer.GlobalsShared, and Nothing is what makes GlobalClass use the shared instance.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing

  'declare table fields
  Protected _DocumentTemplateFieldID As Int32 = 0
  ''' <summary>
  ''' String columns start as String.Empty and numeric ones as 0, so a freshly built row has blank
  ''' values rather than Nothing.
  ''' </summary>
  Protected _FieldName As String = String.Empty
  Protected _FieldType As String = String.Empty
  Protected _Prompt As Boolean = False
  Protected _Columns As String = String.Empty
  Protected _CreateByUserID As Int32 = 0
  ''' <summary>
  ''' Both date columns start at DateTime.MinValue until a value is assigned or loaded.
  ''' </summary>
  Protected _CreateDate As DateTime = DateTime.MinValue
  Protected _ModifyByUserID As Int32 = 0
  Protected _ModifyDate As DateTime = DateTime.MinValue
  Protected _ComboList As String = String.Empty
  Protected _UseAsDocketCode As Boolean = False
  Protected _UpdateCase As Boolean = False

  ''' <summary>
  ''' Resolved on every read rather than cached, so after Dispose clears _GlobalClass this property
  ''' returns CourtDataLayer.GlobalsShared.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass IsNot Nothing Then
        GlobalClass = _GlobalClass
      Else
        GlobalClass = CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property

  ''' <summary>
  ''' The base constructor receives pDB first; _DB_ is then assigned again only for a database that
  ''' is neither Nothing nor the shared one. Init runs last, after both references are settled.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase, _
                 ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Is compares references, so a cGlobal that is a separate object is kept even if it holds the
    ' same data as the shared one.
    If pGlobal IsNot Nothing AndAlso Not (pGlobal Is CourtDataLayer.GlobalsShared) Then
      _GlobalClass = pGlobal
    End If
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

    Init()
  End Sub

  ''' <summary>
  ''' Keeps no private cGlobal, so GlobalClass always resolves to the shared instance for rows built
  ''' this way.
  ''' </summary>
  Public Sub New()

    Init()
  End Sub

  ''' <summary>
  ''' Base initialisation runs first, then the row is marked as having no child table, which
  ''' overrides whatever the base set for _HasChildTable.
  ''' </summary>
  Public Overrides Sub Init()
    MyBase.Init()
    _HasChildTable = False

  End Sub

#Region "Properties4"


  <Browsable(False) _
 , ListBindable(False) _
 , Bindable(False) _
 , Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentDocumentTemplateFields() As cDocumentTemplateFields
    Get
      ' Returns Nothing when there is no parent collection. A parent of another collection type
      ' makes CType throw InvalidCastException.
      Return CType(ParentCollection, cDocumentTemplateFields)
    End Get
  End Property


#End Region

#Region "IndexedPropertys"
  ''' <summary>
  ''' Reads and writes the same field as DocumentTemplateFieldID, but the setter skips ValueChanged
  ''' and DocumentTemplateFieldIDChanged, so a key assigned through ID is neither recorded as a
  ''' change nor announced.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return _DocumentTemplateFieldID
    End Get
    Set(ByVal value As Integer)
      _DocumentTemplateFieldID = value
    End Set
  End Property
#End Region

#Region "Events"
#Region "Single Field Changed Events"
  ''' <summary>
  ''' Every field-change event is raised only by its own property setter, after the stored value has
  ''' actually changed and only while _bSuppressDirty is False.
  ''' </summary>
  <Description("Event fired when the value in the ""DocumentTemplateFieldID"" property changes."), _
  Category("Field Change Events")> _
  Event DocumentTemplateFieldIDChanged As EventHandler
  <Description("Event fired when the value in the ""FieldName"" property changes."), _
  Category("Field Change Events")> _
  Event FieldNameChanged As EventHandler
  <Description("Event fired when the value in the ""FieldType"" property changes."), _
  Category("Field Change Events")> _
  Event FieldTypeChanged As EventHandler
  <Description("Event fired when the value in the ""Prompt"" property changes."), _
  Category("Field Change Events")> _
  Event PromptChanged As EventHandler
  <Description("Event fired when the value in the ""Columns"" property changes."), _
  Category("Field Change Events")> _
  Event ColumnsChanged As EventHandler
  <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
  Category("Field Change Events")> _
  Event CreateByUserIDChanged As EventHandler
  <Description("Event fired when the value in the ""CreateDate"" property changes."), _
  Category("Field Change Events")> _
  Event CreateDateChanged As EventHandler
  <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
  Category("Field Change Events")> _
  Event ModifyByUserIDChanged As EventHandler
  <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
  Category("Field Change Events")> _
  Event ModifyDateChanged As EventHandler
  <Description("Event fired when the value in the ""ComboList"" property changes."), _
  Category("Field Change Events")> _
  Event ComboListChanged As EventHandler
  <Description("Event fired when the value in the ""UseAsDocketCode"" property changes."), _
  Category("Field Change Events")> _
  Event UseAsDocketCodeChanged As EventHandler
  <Description("Event fired when the value in the ""UpdateCase"" property changes."), _
  Category("Field Change Events")> _
  Event UpdateCaseChanged As EventHandler
#End Region
#End Region

#Region "Columns"
#Region "Methods"

#End Region

#Region "Properties"
  <DBColumn(False, Data.DbType.Int32, PrimaryKey:=True, Description:="Primary key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocumentTemplateFieldID")> _
  <Category("Database Fields"), _
  Description("Primary key")> _
  Public Overridable Property DocumentTemplateFieldID() As Int32
    Get
      Return _DocumentTemplateFieldID
    End Get
    Set(ByVal Value As Int32)
      ' The equality test comes first, so assigning the current value again records nothing and
      ' raises no event.
      If _DocumentTemplateFieldID <> Value Then
        ValueChanged("DocumentTemplateFieldID", _DocumentTemplateFieldID, Value)
        _DocumentTemplateFieldID = Value
        If Not _bSuppressDirty Then RaiseEvent DocumentTemplateFieldIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(False, Data.DbType.AnsiString, PrimaryKey:=False, Description:="Name of field", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldName")> _
  <Category("Database Fields"), _
  Description("Name of field")> _
  Public Overridable Property FieldName() As String
    Get
      Return _FieldName
    End Get
    Set(ByVal Value As String)
      If _FieldName <> Value Then
        ' The length limit is checked on the untrimmed value before anything is recorded. For
        ' example, 48 characters followed by 3 spaces is 51 long and throws, even though the
        ' trimmed text would fit in 50.
        If Value.Length > 50 Then Throw (New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name))
        ' ValueChanged receives the untrimmed value, but the field stores the trimmed one. Setting
        ' "  Name " reports "  Name " and stores "Name", so setting "  Name " again compares
        ' unequal and is reported a second time.
        ValueChanged("FieldName", _FieldName, Value)
        _FieldName = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent FieldNameChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, Data.DbType.AnsiString, PrimaryKey:=False, Description:="Type of field", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldType")> _
  <Category("Database Fields"), _
  Description("Type of field")> _
  Public Overridable Property FieldType() As String
    Get
      Return _FieldType
    End Get
    Set(ByVal Value As String)
      If _FieldType <> Value Then
        ' FieldType follows the same rules with a limit of 100, checked before trimming.
        If Value.Length > 100 Then Throw (New MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name))
        ValueChanged("FieldType", _FieldType, Value)
        _FieldType = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent FieldTypeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, Data.DbType.Boolean, PrimaryKey:=False, Description:="Wether to prompt or not", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Prompt")> _
  <Category("Database Fields"), _
  Description("Wether to prompt or not")> _
  Public Overridable Property Prompt() As Boolean
    Get
      Return _Prompt
    End Get
    Set(ByVal Value As Boolean)
      If _Prompt <> Value Then
        ValueChanged("Prompt", _Prompt, Value)
        _Prompt = Value
        If Not _bSuppressDirty Then RaiseEvent PromptChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' With MaxLength -1 the setter applies no length check; the value is only trimmed before it is
  ''' stored.
  ''' </summary>
  <DBColumn(True, Data.DbType.AnsiString, PrimaryKey:=False, Description:="Columns to show on prompt", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Columns")> _
  <Category("Database Fields"), _
  Description("Columns to show on prompt")> _
  Public Overridable Property Columns() As String
    Get
      Return _Columns
    End Get
    Set(ByVal Value As String)
      If _Columns <> Value Then
        ValueChanged("Columns", _Columns, Value)
        _Columns = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent ColumnsChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' Obsolete makes every compiled reference to this property produce a compiler warning, while the
  ''' property keeps working normally. The same applies to CreateDate, ModifyByUserID, ModifyDate
  ''' and UpdateCase.
  ''' </summary>
  <DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
  <Category("Database Fields"), _
  Description("NO FIELD DESCRIPTION IN DATABASE"), _
  Obsolete _
  ("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property CreateByUserID() As Int32
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Int32)
      If _CreateByUserID <> Value Then
        ValueChanged("CreateByUserID", _CreateByUserID, Value)
        _CreateByUserID = Value
        If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
  <Category("Database Fields"), _
  Description("NO FIELD DESCRIPTION IN DATABASE"), _
  Obsolete _
  ("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property CreateDate() As DateTime
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As DateTime)
      ' DateTime inequality compares the full tick count, so a value that differs only by
      ' milliseconds still counts as a change and raises CreateDateChanged.
      If _CreateDate <> Value Then
        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value
        If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
  <Category("Database Fields"), _
  Description("NO FIELD DESCRIPTION IN DATABASE"), _
  Obsolete _
  ("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property ModifyByUserID() As Int32
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Int32)
      If _ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value
        If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
  <Category("Database Fields"), _
  Description("NO FIELD DESCRIPTION IN DATABASE"), _
  Obsolete _
  ("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property ModifyDate() As DateTime
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As DateTime)
      If _ModifyDate <> Value Then
        ValueChanged("ModifyDate", _ModifyDate, Value)
        _ModifyDate = Value
        If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, Data.DbType.AnsiString, PrimaryKey:=False, Description:="Selection items", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ComboList")> _
  <Category("Database Fields"), _
  Description("Selection items")> _
  Public Overridable Property ComboList() As String
    Get
      Return _ComboList
    End Get
    Set(ByVal Value As String)
      If _ComboList <> Value Then
        ValueChanged("ComboList", _ComboList, Value)
        ' ComboList, like Columns, has no length limit and is stored trimmed, while ValueChanged
        ' still receives the untrimmed value.
        _ComboList = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent ComboListChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' The column's database default of ((0)) corresponds to the field's initial value of False, so a
  ''' new row and a database default agree.
  ''' </summary>
  <DBColumn(True, Data.DbType.Boolean, PrimaryKey:=False, Description:="Use this field as the assigned docket code", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="UseAsDocketCode")> _
  <Category("Database Fields"), _
  Description("Use this field as the assigned docket code")> _
  Public Overridable Property UseAsDocketCode() As Boolean
    Get
      Return _UseAsDocketCode
    End Get
    Set(ByVal Value As Boolean)
      If _UseAsDocketCode <> Value Then
        ValueChanged("UseAsDocketCode", _UseAsDocketCode, Value)
        _UseAsDocketCode = Value
        If Not _bSuppressDirty Then RaiseEvent UseAsDocketCodeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="UpdateCase")> _
  <Category("Database Fields"), _
  Description("NO FIELD DESCRIPTION IN DATABASE"), _
  Obsolete _
  ("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property UpdateCase() As Boolean
    Get
      Return _UpdateCase
    End Get
    Set(ByVal Value As Boolean)
      If _UpdateCase <> Value Then
        ValueChanged("UpdateCase", _UpdateCase, Value)
        _UpdateCase = Value
        If Not _bSuppressDirty Then RaiseEvent UpdateCaseChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
#End Region
#End Region

#Region "Protected & Friend Properties"
  ''' <summary>
  ''' Base disposal runs before the private cGlobal reference is dropped. Afterwards GlobalClass
  ''' falls back to the shared instance instead of returning Nothing.
  ''' </summary>
  Protected Overrides Sub Dispose(disposing As Boolean)
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub
#End Region

#Region "Privates"
#End Region

End Class 'cBaseDocumentTemplateField
