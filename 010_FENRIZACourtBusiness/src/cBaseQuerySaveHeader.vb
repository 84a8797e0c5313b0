' Holds one row of tblQuerySaveHeader as an abstract, serializable item class whose protected
' fields mirror the table's columns. Each column property setter follows the same path: compare
' the new value with the stored one, pass the field name, old value and new value to ValueChanged,
' store the new value, then raise the matching Changed event unless _bSuppressDirty is set. The
' constructors keep a database and a cGlobal only when they differ from the shared instances, and
' GlobalClass falls back to GlobalsShared otherwise. QuerySaves builds and caches the child
' cQuerySaves collection on first read, querying by this row's key only when the key is positive.
' Dispose drops that cache and the stored global.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' Stores information regarding a report that has been run against an object. - Individual Row Class for the tblQuerySaveHeader Table
''' </summary>
<Serializable(), FENRIZATableInfo("tblQuerySaveHeader", "Stores information regarding a report that has been run against an object.", FENRIZATableInfo.eClassType.ItemClassWithCollection, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cQuerySaveHeader", CollectionClassName:="cQuerySaveHeaders", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), CategoryAttribute("Foreign Parents"), DescriptionAttribute("Stores information regarding a report that has been run against an object. - Individual Row Class for the tblQuerySaveHeader Table")> Public MustInherit Class cBaseQuerySaveHeader
  Inherits FENRIZABaseClassItem

#Region "Table Variables"

  ''' <summary>
  ''' Starting values for a new object: zero for the numeric fields, an empty string for the text
  ''' fields, Date.MinValue for each Date field (VB converts Nothing to it), and False for _FollowUp
  ''' (Nothing converted to Boolean). A setter raises its event only when the value differs from
  ''' these. For example, assigning 0 to CaseID on a fresh object does nothing.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' This one field backs both ID and QuerySaveHeaderID, so a write through either property is seen
  ''' by the other.
  ''' </summary>
  Protected _QuerySaveHeaderID As Integer = 0
  Protected _SourceTableName As String = String.Empty
  Protected _SourceTableID As Integer = 0
  Protected _CaseID As Integer = 0
  Protected _EventID As Integer = 0
  Protected _ClerkPartyID As Integer = 0
  Protected _QueryID As Integer = 0
  Protected _DocumentID As Integer = 0
  Protected _FinalizeStatus As Int16 = 0
  Protected _FinalizeByUserID As Integer = 0
  Protected _FinalizeDate As Date = Nothing
  Protected _CreateByUserID As Integer = 0
  Protected _CreateDate As Date = Nothing
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As Date = Nothing
  Protected _RejectedDate As Date = Nothing
  Protected _RejectedReason As String = String.Empty
  Protected _ActionRequiredByDate As Date = Nothing
  Protected _FollowUp As Boolean = Nothing
  Protected _WorkQueueTypeID As Integer = 0

#End Region

  ''' <summary>
  ''' The global is stored only when it is a distinct, non-null instance. Passing Nothing or
  ''' GlobalsShared leaves _GlobalClass at Nothing, so GlobalClass resolves to GlobalsShared. The
  ''' database follows the same rule: it is written to _DB_ only when it is neither DataBaseShared
  ''' nor Nothing. Init runs last, after both references are in place.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    If pGlobal IsNot Nothing Then
      If pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
    End If
    If Not pDB Is DataBaseShared Then
      If pDB IsNot Nothing Then _DB_ = pDB
    End If
    Init()
  End Sub

  ''' <summary>
  ''' No database or global is recorded here. GlobalClass therefore returns GlobalsShared, and _DB_
  ''' keeps whatever the base class gives it.
  ''' </summary>
  Public Sub New()
    Init()
  End Sub

  ''' <summary>
  ''' MyBase.Init runs first, so _HasChildTable is the last value written and is True after either
  ''' constructor.
  ''' </summary>
  Public Overrides Sub Init()
    MyBase.Init()
    _HasChildTable = True
  End Sub

  ''' <summary>
  ''' Resolution order: the instance stored by the constructor wins. If none was stored,
  ''' GlobalsShared is returned. For example, after New(db, GlobalsShared) the getter returns
  ''' GlobalsShared because _GlobalClass stayed Nothing.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass IsNot Nothing Then Return _GlobalClass
      Return GlobalsShared
    End Get
  End Property

#Region "Parent Related Properties"

  ''' <summary>
  ''' Returns the base class's ParentCollection as a cQuerySaveHeaders. The attributes hide it from
  ''' data binding and property browsers, so grids do not expand it as a column.
  ''' </summary>
  <Bindable(False), ListBindable(False), Browsable(False), DescriptionAttribute("Parent Type Collection, if Available")> Public Overridable ReadOnly Property ParentQuerySaveHeaders() As cQuerySaveHeaders
    Get
      Return ParentCollection
    End Get
  End Property

#End Region

#Region "Unique Identifier"
  'Just ID

  Public Overrides Property ID() As Integer
    Get
      ' Unlike the QuerySaveHeaderID property, this getter and setter go straight to the field.
      ' Setting ID calls no ValueChanged and raises no QuerySaveHeaderIDChanged, regardless of
      ' _bSuppressDirty.
      Return _QuerySaveHeaderID
    End Get
    Set(ByVal Value As Integer)
      _QuerySaveHeaderID = Value
    End Set
  End Property

#End Region

#Region "Changed Events"
  ''' <summary>
  ''' Each event below is raised only by its own property's setter, and only when the assigned value
  ''' differs and _bSuppressDirty is False. The arguments are always EventArgs.Empty, so handlers
  ''' must read the property to get the new value.
  ''' </summary>
  <Description("Event fired when the value in the ""QuerySaveHeaderID"" property changes."), Category("Field Change Events")>
  Public Event QuerySaveHeaderIDChanged As EventHandler
  <Description("Event fired when the value in the ""SourceTableName"" property changes."), Category("Field Change Events")>
  Public Event SourceTableNameChanged As EventHandler
  <Description("Event fired when the value in the ""SourceTableID"" property changes."), Category("Field Change Events")>
  Public Event SourceTableIDChanged As EventHandler
  <Description("Event fired when the value in the ""CaseID"" property changes."), Category("Field Change Events")>
  Public Event CaseIDChanged As EventHandler
  <Description("Event fired when the value in the ""EventID"" property changes."), Category("Field Change Events")>
  Public Event EventIDChanged As EventHandler
  <Description("Event fired when the value in the ""ClerkPartyID"" property changes."), Category("Field Change Events")>
  Public Event ClerkPartyIDChanged As EventHandler
  <Description("Event fired when the value in the ""QueryID"" property changes."), Category("Field Change Events")>
  Public Event QueryIDChanged As EventHandler
  <Description("Event fired when the value in the ""DocumentID"" property changes."), Category("Field Change Events")>
  Public Event DocumentIDChanged As EventHandler
  <Description("Event fired when the value in the ""FinalizeStatus"" property changes."), Category("Field Change Events")>
  Public Event FinalizeStatusChanged As EventHandler
  <Description("Event fired when the value in the ""FinalizeByUserID"" property changes."), Category("Field Change Events")>
  Public Event FinalizeByUserIDChanged As EventHandler
  <Description("Event fired when the value in the ""FinalizeDate"" property changes."), Category("Field Change Events")>
  Public Event FinalizeDateChanged As EventHandler
  <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")>
  Public Event CreateByUserIDChanged As EventHandler
  <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")>
  Public Event CreateDateChanged As EventHandler
  <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")>
  Public Event ModifyByUserIDChanged As EventHandler
  <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")>
  Public Event ModifyDateChanged As EventHandler
  <Description("Event fired when the value in the ""RejectedDate"" property changes."), Category("Field Change Events")>
  Public Event RejectedDateChanged As EventHandler
  <Description("Event fired when the value in the ""RejectedReason"" property changes."), Category("Field Change Events")>
  Public Event RejectedReasonChanged As EventHandler
  <Description("Event fired when the value in the ""ActionRequiredByDate"" property changes."), Category("Field Change Events")>
  Public Event ActionRequiredByDateChanged As EventHandler
  <Description("Event fired when the value in the ""FollowUp"" property changes."), Category("Field Change Events")>
  Public Event FollowUpChanged As EventHandler
  <Description("Event fired when the value in the ""WorkQueueTypeID"" property changes."), Category("Field Change Events")>
  Public Event WorkQueueTypeIDChanged As EventHandler
#End Region

#Region "DBColumn Properties"

  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity ID field for tblQuerySaveHeader.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="QuerySaveHeaderID"), CategoryAttribute("Database Fields"), DescriptionAttribute("Primary key/identity ID field for tblQuerySaveHeader.")> Public Overridable Property QuerySaveHeaderID() As Integer
    Get
      Return _QuerySaveHeaderID
    End Get
    Set(ByVal Value As Integer)
      ' Example: with the field at 5, assigning 5 skips everything. Assigning 7 calls
      ' ValueChanged("QuerySaveHeaderID", 5, 7) before the store, so ValueChanged sees the old
      ' value, and then raises the event.
      If _QuerySaveHeaderID <> value Then
        ValueChanged("QuerySaveHeaderID", _QuerySaveHeaderID, value)
        _QuerySaveHeaderID = Value
        If Not _bSuppressDirty Then RaiseEvent QuerySaveHeaderIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Source table name this report belongs to.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SourceTableName"), CategoryAttribute("Database Fields"), DescriptionAttribute("Source table name this report belongs to.")> Public Overridable Property SourceTableName() As String
    Get
      Return _SourceTableName
    End Get
    Set(ByVal Value As String)
      ' VB string comparison treats Nothing as equal to an empty string. Assigning Nothing while
      ' the field is empty does nothing; assigning it while the field holds text clears the
      ' field.
      If _SourceTableName <> value Then
        If value Is Nothing Then value = String.Empty
        ' The limit is checked on the untrimmed text, before Trim. A 52-character value with two
        ' trailing spaces throws even though it would be 50 once trimmed. Inside a property
        ' setter, GetCurrentMethod().Name reports "set_SourceTableName".
        If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
        ValueChanged("SourceTableName", _SourceTableName, value)
        ' The stored value is trimmed, but the comparison above used the raw value. If the field
        ' holds "tblCase", assigning "tblCase " counts as a change: ValueChanged receives "tblCase
        ' " and the event fires, yet the stored text stays "tblCase".
        _SourceTableName = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent SourceTableNameChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Primary key value of source table this report belongs to.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="SourceTableID"), CategoryAttribute("Database Fields"), DescriptionAttribute("Primary key value of source table this report belongs to.")> Public Overridable Property SourceTableID() As Integer
    Get
      Return _SourceTableID
    End Get
    Set(ByVal Value As Integer)
      ' Pairs with SourceTableName: together they name a table and a key value in it. Neither
      ' setter checks the other, so one can change without the other.
      If _SourceTableID <> value Then
        ValueChanged("SourceTableID", _SourceTableID, value)
        _SourceTableID = Value
        If Not _bSuppressDirty Then RaiseEvent SourceTableIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCase to which this document is connected (if applicable).", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), CategoryAttribute("Database Fields"), DescriptionAttribute("ID from tblCase to which this document is connected (if applicable).")> Public Overridable Property CaseID() As Integer
    Get
      Return _CaseID
    End Get
    Set(ByVal Value As Integer)
      ' Any integer is accepted, including negatives. The setter does no lookup against tblCase.
      If _CaseID <> value Then
        ValueChanged("CaseID", _CaseID, value)
        _CaseID = Value
        If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblEvent to which this document is connected (if applicable).", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="EventID"), CategoryAttribute("Database Fields"), DescriptionAttribute("ID from tblEvent to which this document is connected (if applicable).")> Public Overridable Property EventID() As Integer
    Get
      Return _EventID
    End Get
    Set(ByVal Value As Integer)
      ' Same pattern as CaseID: no check that the event row exists, and 0 is the class's starting
      ' value.
      If _EventID <> value Then
        ValueChanged("EventID", _EventID, value)
        _EventID = Value
        If Not _bSuppressDirty Then RaiseEvent EventIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblParty of the clerk that is assigned to this document (if applicable).", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ClerkPartyID"), CategoryAttribute("Database Fields"), DescriptionAttribute("ID from tblParty of the clerk that is assigned to this document (if applicable).")> Public Overridable Property ClerkPartyID() As Integer
    Get
      Return _ClerkPartyID
    End Get
    Set(ByVal Value As Integer)
      ' Takes any integer. Because the comparison runs first, assigning the current value does not
      ' reach ValueChanged or raise ClerkPartyIDChanged.
      If _ClerkPartyID <> value Then
        ValueChanged("ClerkPartyID", _ClerkPartyID, value)
        _ClerkPartyID = Value
        If Not _bSuppressDirty Then RaiseEvent ClerkPartyIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblquery to which this document is connected.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="QueryID"), CategoryAttribute("Database Fields"), DescriptionAttribute("ID from tblquery to which this document is connected.")> Public Overridable Property QueryID() As Integer
    Get
      Return _QueryID
    End Get
    Set(ByVal Value As Integer)
      ' QueryID is stored as given. Nothing in this class loads or checks the tblquery row it
      ' refers to.
      If _QueryID <> value Then
        ValueChanged("QueryID", _QueryID, value)
        _QueryID = Value
        If Not _bSuppressDirty Then RaiseEvent QueryIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The DocumentID of the first page of this report (if applicable).", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DocumentID"), CategoryAttribute("Database Fields"), DescriptionAttribute("The DocumentID of the first page of this report (if applicable).")> Public Overridable Property DocumentID() As Integer
    Get
      Return _DocumentID
    End Get
    Set(ByVal Value As Integer)
      ' Same compare, ValueChanged, store and raise sequence as the other integer columns.
      If _DocumentID <> value Then
        ValueChanged("DocumentID", _DocumentID, value)
        _DocumentID = Value
        If Not _bSuppressDirty Then RaiseEvent DocumentIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="The finalize status of this report.  0 = NotApplicable; 1 = Started: 2 = AwaitingFinalize; 3 = Finalized", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="FinalizeStatus"), CategoryAttribute("Database Fields"), DescriptionAttribute("The finalize status of this report.  0 = NotApplicable; 1 = Started: 2 = AwaitingFinalize; 3 = Finalized")> Public Overridable Property FinalizeStatus() As Int16
    Get
      Return _FinalizeStatus
    End Get
    Set(ByVal Value As Int16)
      ' Any Int16 value is accepted. The setter does not restrict values to the codes listed in
      ' the column description, so a value such as 9 is stored and reported like any other.
      If _FinalizeStatus <> value Then
        ValueChanged("FinalizeStatus", _FinalizeStatus, value)
        _FinalizeStatus = Value
        If Not _bSuppressDirty Then RaiseEvent FinalizeStatusChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblParty of the user that finalized this report.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FinalizeByUserID"), CategoryAttribute("Database Fields"), DescriptionAttribute("ID from tblParty of the user that finalized this report.")> Public Overridable Property FinalizeByUserID() As Integer
    Get
      Return _FinalizeByUserID
    End Get
    Set(ByVal Value As Integer)
      ' No link is enforced between this field and FinalizeStatus or FinalizeDate. Each of the
      ' three can be set on its own.
      If _FinalizeByUserID <> value Then
        ValueChanged("FinalizeByUserID", _FinalizeByUserID, value)
        _FinalizeByUserID = Value
        If Not _bSuppressDirty Then RaiseEvent FinalizeByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date that this report was finalized.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="FinalizeDate"), CategoryAttribute("Database Fields"), DescriptionAttribute("The date that this report was finalized.")> Public Overridable Property FinalizeDate() As Date
    Get
      Return _FinalizeDate
    End Get
    Set(ByVal Value As Date)
      ' Date comparison with <> is exact, down to the tick. Assigning Nothing (Date.MinValue) to a
      ' fresh object is no change. Assigning Now twice in a row normally counts as two changes,
      ' because the times differ.
      If _FinalizeDate <> value Then
        ValueChanged("FinalizeDate", _FinalizeDate, value)
        _FinalizeDate = Value
        If Not _bSuppressDirty Then RaiseEvent FinalizeDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that created this record.")> Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer)
      ' Integer audit column. Like the others, the value is whatever the caller assigns; this
      ' class does not fill it in.
      If _CreateByUserID <> value Then
        ValueChanged("CreateByUserID", _CreateByUserID, value)
        _CreateByUserID = Value
        If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and Time of Record Creation", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), CategoryAttribute("Database Fields"), DescriptionAttribute("Date and Time of Record Creation")> Public Overridable Property CreateDate() As Date
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As Date)
      ' The database default getdate() is not applied by this class. The field stays Date.MinValue
      ' until something assigns it.
      If _CreateDate <> value Then
        ValueChanged("CreateDate", _CreateDate, value)
        _CreateDate = Value
        If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that last modified this record.")> Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Integer)
      ' Same pattern as CreateByUserID. Assigning 0 to a fresh object raises nothing.
      If _ModifyByUserID <> value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, value)
        _ModifyByUserID = Value
        If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), CategoryAttribute("Database Fields"), DescriptionAttribute("The last date/time this record was modified.")> Public Overridable Property ModifyDate() As Date
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As Date)
      ' Like CreateDate, the getdate() default is not mirrored here. The in-memory value changes
      ' only through this setter.
      If _ModifyDate <> value Then
        ValueChanged("ModifyDate", _ModifyDate, value)
        _ModifyDate = Value
        If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RejectedDate"), CategoryAttribute("Database Fields"), DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Public Overridable Property RejectedDate() As Date
    Get
      Return _RejectedDate
    End Get
    Set(ByVal Value As Date)
      ' The Obsolete attribute makes the compiler warn every caller of this property. At run time
      ' the setter behaves exactly like the other Date setters.
      If _RejectedDate <> value Then
        ValueChanged("RejectedDate", _RejectedDate, value)
        _RejectedDate = Value
        If Not _bSuppressDirty Then RaiseEvent RejectedDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RejectedReason"), CategoryAttribute("Database Fields"), DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Public Overridable Property RejectedReason() As String
    Get
      Return _RejectedReason
    End Get
    Set(ByVal Value As String)
      If _RejectedReason <> value Then
        If value Is Nothing Then value = String.Empty
        ValueChanged("RejectedReason", _RejectedReason, value)
        ' This setter has no length check, unlike SourceTableName; the column is declared with
        ' MaxLength -1. As with SourceTableName, ValueChanged sees the untrimmed value and
        ' Nothing clears the field.
        _RejectedReason = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent RejectedReasonChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of an action required by.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ActionRequiredByDate"), CategoryAttribute("Database Fields"), DescriptionAttribute("Date of an action required by.")> Public Overridable Property ActionRequiredByDate() As Date
    Get
      Return _ActionRequiredByDate
    End Get
    Set(ByVal Value As Date)
      ' Date.MinValue is the starting value. Setting any real date raises
      ' ActionRequiredByDateChanged once, and setting the same date again does nothing.
      If _ActionRequiredByDate <> value Then
        ValueChanged("ActionRequiredByDate", _ActionRequiredByDate, value)
        _ActionRequiredByDate = Value
        If Not _bSuppressDirty Then RaiseEvent ActionRequiredByDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Needs to follow up.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="FollowUp"), CategoryAttribute("Database Fields"), DescriptionAttribute("Needs to follow up.")> Public Overridable Property FollowUp() As Boolean
    Get
      Return _FollowUp
    End Get
    Set(ByVal Value As Boolean)
      ' A Boolean has only two values, so the event fires only when the flag flips. Assigning
      ' False to a fresh object is no change.
      If _FollowUp <> value Then
        ValueChanged("FollowUp", _FollowUp, value)
        _FollowUp = Value
        If Not _bSuppressDirty Then RaiseEvent FollowUpChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="WorkQueueTypeID"), CategoryAttribute("Database Fields"), DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Public Overridable Property WorkQueueTypeID() As Integer
    Get
      Return _WorkQueueTypeID
    End Get
    Set(ByVal Value As Integer)
      ' Obsolete like RejectedDate, so callers get a compiler warning. The setter itself uses the
      ' ordinary integer path, with no range check.
      If _WorkQueueTypeID <> value Then
        ValueChanged("WorkQueueTypeID", _WorkQueueTypeID, value)
        _WorkQueueTypeID = Value
        If Not _bSuppressDirty Then RaiseEvent WorkQueueTypeIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


#End Region

#Region " Foreign Key Properties and Methods "

  ''' <summary>
  ''' Cache for the QuerySaves property: Nothing means the collection has not been built yet.
  ''' QuerySaves fills it on first read, and Dispose clears it.
  ''' </summary>
  Protected _FKT_QuerySaves As cQuerySaves = Nothing


  <ForeignKeyTable("tblQuerySave", "QuerySaveHeaderID", "tblQuerySaveHeader", "QuerySaveHeaderID", CascadeSave:=True), CategoryAttribute("ForeignKeyChildProperty"), DescriptionAttribute("Returns a Collection of rows from dbo.tblQuerySaveHeader (Stores information regarding a report that has been run against an object.) based on values of QuerySaveHeaderID ")> Public Overridable ReadOnly Property QuerySaves() As cQuerySaves
    Get
      ' The collection is built only once and then reused. Changing ID or QuerySaveHeaderID
      ' afterwards does not reload it unless the field is Nothing again.
      If _FKT_QuerySaves Is Nothing Then
        _FKT_QuerySaves = New cQuerySaves(_DB_, _GlobalClass)

        'Only load if we have a valid ID.
        If ID > 0 Then
          ' Example: when ID is 42, the command selects the fields listed by the collection from
          ' its table, filtered on @QuerySaveHeaderID = 42. When ID is 0 or negative, no query
          ' runs and an empty collection is returned.
          Const csSELECT As String = "SELECT {0} FROM {1} WITH (NOLOCK) WHERE QuerySaveHeaderID = @QuerySaveHeaderID"
          ' The field list and table name come from the collection's own methods, and the key
          ' value goes in as a parameter, not as text in the SQL string.
          Dim sSQL As String = String.Format(csSELECT, _FKT_QuerySaves.GetCSVListofDBFields(), _FKT_QuerySaves.GetTableName())
          Dim CMD As Common.DbCommand = _DB.GetCommand(sSQL)
          CMD.Parameters.Add(_DB.Param("@QuerySaveHeaderID", QuerySaveHeaderID))
          Try
            _FKT_QuerySaves.Load(CMD)
          Catch
            _FKT_QuerySaves = Nothing
            ' A bare Throw passes the original exception on to the caller with its stack trace
            ' intact.
            Throw
          Finally
            ' The command is disposed whether or not Load throws. If Load throws, the field is
            ' reset, so the next read runs the query again.
            CMD.Dispose()
          End Try
        End If
        ' The parent links and InitChildClass run whether or not rows were loaded, so a new header
        ' with ID 0 still gets a wired-up empty collection. They run after Load, so the rows are
        ' loaded before the collection has a parent.
        _FKT_QuerySaves.ParentItem = Me
        _FKT_QuerySaves.ParentQuerySaveHeader = Me
        InitChildClass(_FKT_QuerySaves)
      End If
      Return _FKT_QuerySaves
    End Get
  End Property
#End Region

  ''' <summary>
  ''' The base class is disposed first, and then both cached references are dropped. After this,
  ''' GlobalClass returns GlobalsShared, and reading QuerySaves builds and queries a new collection.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _FKT_QuerySaves = Nothing
    _GlobalClass = Nothing
  End Sub


End Class
