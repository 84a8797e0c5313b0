' Holds one row of the tblQueueJudgeWarrant table as an object whose properties map to that
' table's columns through DBColumn attributes; concrete row classes inherit from it. Each column
' setter acts only on a real change: it passes the column name with the old and new values to the
' inherited ValueChanged routine, stores the value, then raises that column's change event unless
' the inherited _bSuppressDirty flag is set. The ID property shares its backing field with
' QueueJudgeWarrantID but skips that change path. Both constructors end by calling Init, and the
' first one can first keep a database and global object that differ from the shared ones.
Imports System
Imports System.Xml.Serialization
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports CourtFunctions

''' <summary>
''' The SingleClassName and CollectionClassName given here match the types used in this class,
''' including the cQueueJudgeWarrants cast in ParentQueueJudgeWarrants.
''' </summary>
<FENRIZATableInfo("tblQueueJudgeWarrant", "Link a Queue Query between a Judge and a Case Process Action (aka Warrant)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cQueueJudgeWarrant", CollectionClassName:="cQueueJudgeWarrants", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Link a Queue Query between a Judge and a Case Process Action (aka Warrant) - Individual Row Class for the tblQueueJudgeWarrant Table")> _
<Serializable()> _
Public MustInherit Class cBaseQueueJudgeWarrant
Inherits FENRIZABaseClassItem

#Region "Attributes"

''' <summary>
''' Stays Nothing unless the constructor receives a global object other than GlobalsShared;
''' GlobalClass falls back to GlobalsShared in that case.
''' </summary>
Protected _GlobalClass As cGlobal = Nothing
''' <summary>
''' A value of 0 here and in the integer fields below is the in-memory value before anything is
''' assigned, not a database default.
''' </summary>
Protected _QueueJudgeWarrantID As Integer = 0
Protected _JudgeID As Integer = 0
Protected _DocketID As Integer = 0
Protected _QueryID As Integer = 0
Protected _CaseID As Integer = 0
Protected _CaseProcessActionID As Integer = 0
Protected _SignatureComplete As Boolean = False
Protected _CreateByUserID As Integer = 0
''' <summary>
''' Nothing for a Date field is Date.MinValue, so CreateDate and ModifyDate read as that value until
''' loaded or set; the getdate() defaults in the attributes do not apply in memory.
''' </summary>
Protected _CreateDate As Date = Nothing
Protected _ModifyByUserID As Integer = 0
Protected _ModifyDate As Date = Nothing

#End Region

''' <summary>
''' Runs last in both constructors, so any field it or the base Init sets overrides what came
''' before; marks this row type as having no child table.
''' </summary>
Public Overrides Sub Init()
  MyBase.Init()
  _HasChildTable = False
End Sub


<System.ComponentModel.Bindable(False)> _
<System.ComponentModel.ListBindable(False)> _
<System.ComponentModel.Browsable(False)> _
<System.ComponentModel.Description("Parent Type Collection, if Available")> _
Public Overridable ReadOnly Property ParentQueueJudgeWarrants() As cQueueJudgeWarrants
  Get
    ' CType throws InvalidCastException if ParentCollection holds an object that is not a
    ' cQueueJudgeWarrants, and returns Nothing when there is no parent collection.
    Return CType(ParentCollection, cQueueJudgeWarrants)
  End Get
End Property

''' <summary>
''' Reads and writes the same field as QueueJudgeWarrantID, but a write here calls no ValueChanged
''' and raises no QueueJudgeWarrantIDChanged, so code that tracks changes through events or
''' ValueChanged will not see it.
''' </summary>
Public Overrides Property ID() As Integer
  Get
    Return _QueueJudgeWarrantID
  End Get
  Set(ByVal Value As Integer)
    _QueueJudgeWarrantID = Value
  End Set
End Property

#Region "Field Change Events"

' add an event public declaration for each field
<System.ComponentModel.Description("Event fired when the value in the ""QueueJudgeWarrantID"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event QueueJudgeWarrantIDChanged As EventHandler
''' <summary>
''' Each of these events is raised only by its own property setter, after the new value is stored,
''' and only when the value differs and _bSuppressDirty is False; handlers always receive
''' EventArgs.Empty.
''' </summary>
<System.ComponentModel.Description("Event fired when the value in the ""JudgeID"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event JudgeIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""DocketID"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event DocketIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""QueryID"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event QueryIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event CaseIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""CaseProcessActionID"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event CaseProcessActionIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""SignatureComplete"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event SignatureCompleteChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event CreateByUserIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event CreateDateChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event ModifyByUserIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event ModifyDateChanged As EventHandler

#End Region

#Region "Database Fields"

''' <summary>
''' The only column marked PrimaryKey:=True; it is also the one whose first DBColumn argument is
''' False.
''' </summary>
<DBColumn(False, DbType.Int32, _
             PrimaryKey:=True, _
             Description:="Primary Key ID for the QueueJudgeWarrant Table", _
             MaxLength:=4, _
             DefaultValue:="", _
             NativeType:="int", _
             OBTS:=False, _
             ColumnName:="QueueJudgeWarrantID")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Primary Key ID for the QueueJudgeWarrant Table")> _
Public Overridable Property QueueJudgeWarrantID() As Integer
  Get
    Return _QueueJudgeWarrantID
  End Get
  Set(ByVal Value As Integer)
    ' Assigning the value already held does nothing: no ValueChanged call and no event. Example:
    ' with _QueueJudgeWarrantID = 7, setting 7 skips the block, while setting 8 runs it.
    If _QueueJudgeWarrantID <> Value Then
      ' Called before the field is overwritten, so it receives the old value (7 in the example)
      ' and the new one (8); reordering these two lines would pass the new value twice.
      ValueChanged("QueueJudgeWarrantID", _QueueJudgeWarrantID, Value)
      _QueueJudgeWarrantID = Value
      ' When _bSuppressDirty is True the field still changes and ValueChanged still runs; only the
      ' event is skipped. Handlers that read the property see the new value because the field is
      ' assigned first.
      If Not _bSuppressDirty Then RaiseEvent QueueJudgeWarrantIDChanged(Me, EventArgs.Empty)
    End If
  End Set
End Property

''' <summary>
''' The Unsigned:=True attribute on this and the next three columns is metadata only; the setter
''' below stores whatever Integer it is given.
''' </summary>
<DBColumn(True, DbType.Int32, _
             PrimaryKey:=False, _
             Description:="Party ID of the Judge Hooked to the Case Process Action", _
             MaxLength:=4, _
             DefaultValue:="", _
             NativeType:="int", _
             OBTS:=False, _
             ColumnName:="JudgeID", _
             Unsigned:=True)> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Party ID of the Judge Hooked to the Case Process Action")> _
Public Overridable Property JudgeID() As Integer
  Get
    Return _JudgeID
  End Get
  Set(ByVal Value As Integer)
    If _JudgeID <> Value Then
      If Value < 0 Then
      End If
      ValueChanged("JudgeID", _JudgeID, Value)
      _JudgeID = Value
      If Not _bSuppressDirty Then RaiseEvent JudgeIDChanged(Me, EventArgs.Empty)
    End If
  End Set
End Property

<DBColumn(True, DbType.Int32, _
             PrimaryKey:=False, _
             Description:="Docket ID Associated with the Process Action Queue", _
             MaxLength:=4, _
             DefaultValue:="", _
             NativeType:="int", _
             OBTS:=False, _
             ColumnName:="DocketID", _
             Unsigned:=True)> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Docket ID Associated with the Process Action Queue")> _
Public Overridable Property DocketID() As Integer
  Get
    Return _DocketID
  End Get
  Set(ByVal Value As Integer)
    If _DocketID <> Value Then
      If Value < 0 Then
      End If
      ValueChanged("DocketID", _DocketID, Value)
      _DocketID = Value
      If Not _bSuppressDirty Then RaiseEvent DocketIDChanged(Me, EventArgs.Empty)
    End If
  End Set
End Property

<DBColumn(True, DbType.Int32, _
             PrimaryKey:=False, _
             Description:="Query ID associated with this Queue", _
             MaxLength:=4, _
             DefaultValue:="", _
             NativeType:="int", _
             OBTS:=False, _
             ColumnName:="QueryID", _
             Unsigned:=True)> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Query ID associated with this Queue")> _
Public Overridable Property QueryID() As Integer
  Get
    Return _QueryID
  End Get
  Set(ByVal Value As Integer)
    If _QueryID <> Value Then
      If Value < 0 Then
      End If
      ValueChanged("QueryID", _QueryID, Value)
      _QueryID = Value
      If Not _bSuppressDirty Then RaiseEvent QueryIDChanged(Me, EventArgs.Empty)
    End If
  End Set
End Property

<DBColumn(True, DbType.Int32, _
             PrimaryKey:=False, _
             Description:="Case ID Associated with this Queue Judge Warrant Entry (from tblCase)", _
             MaxLength:=4, _
             DefaultValue:="", _
             NativeType:="int", _
             OBTS:=False, _
             ColumnName:="CaseID", _
             Unsigned:=True)> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Case ID Associated with this Queue Judge Warrant Entry (from tblCase)")> _
Public Overridable Property CaseID() As Integer
  Get
    Return _CaseID
  End Get
  Set(ByVal Value As Integer)
    If _CaseID <> Value Then
      If Value < 0 Then
      End If
      ValueChanged("CaseID", _CaseID, Value)
      _CaseID = Value
      If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
    End If
  End Set
End Property

''' <summary>
''' Unlike JudgeID, DocketID, QueryID and CaseID, this column carries no Unsigned flag.
''' </summary>
<DBColumn(True, DbType.Int32, _
             PrimaryKey:=False, _
             Description:="Link to tblCaseProcessAction associated with this item ", _
             MaxLength:=4, _
             DefaultValue:="", _
             NativeType:="int", _
             OBTS:=False, _
             ColumnName:="CaseProcessActionID")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Link to tblCaseProcessAction associated with this item ")> _
Public Overridable Property CaseProcessActionID() As Integer
  Get
    Return _CaseProcessActionID
  End Get
  Set(ByVal Value As Integer)
    If _CaseProcessActionID <> Value Then
      ValueChanged("CaseProcessActionID", _CaseProcessActionID, Value)
      _CaseProcessActionID = Value
      If Not _bSuppressDirty Then RaiseEvent CaseProcessActionIDChanged(Me, EventArgs.Empty)
    End If
  End Set
End Property

''' <summary>
''' The in-memory default is False, which matches the ((0)) database default for this bit column.
''' </summary>
<DBColumn(True, DbType.Boolean, _
             PrimaryKey:=False, _
             Description:="Indicates whether the Judge has signed the document", _
             MaxLength:=1, _
             DefaultValue:="((0))", _
             NativeType:="bit", _
             OBTS:=False, _
             ColumnName:="SignatureComplete")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Indicates whether the Judge has signed the document")> _
Public Overridable Property SignatureComplete() As Boolean
  Get
    Return _SignatureComplete
  End Get
  Set(ByVal Value As Boolean)
    ' Boolean comparison, so only a True/False flip counts as a change and fires
    ' SignatureCompleteChanged.
    If _SignatureComplete <> Value Then
      ValueChanged("SignatureComplete", _SignatureComplete, Value)
      _SignatureComplete = Value
      If Not _bSuppressDirty Then RaiseEvent SignatureCompleteChanged(Me, EventArgs.Empty)
    End If
  End Set
End Property

<DBColumn(True, DbType.Int32, _
             PrimaryKey:=False, _
             Description:="Party ID that created this record", _
             MaxLength:=4, _
             DefaultValue:="((0))", _
             NativeType:="int", _
             OBTS:=False, _
             ColumnName:="CreateByUserID")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Party ID that created this record")> _
Public Overridable Property CreateByUserID() As Integer
  Get
    Return _CreateByUserID
  End Get
  Set(ByVal Value As Integer)
    If _CreateByUserID <> Value Then
      ValueChanged("CreateByUserID", _CreateByUserID, Value)
      _CreateByUserID = Value
      If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
    End If
  End Set
End Property

<DBColumn(True, DbType.DateTime, _
             PrimaryKey:=False, _
             Description:="The date/time this record was created.", _
             MaxLength:=8, _
             DefaultValue:="(getdate())", _
             NativeType:="datetime", _
             OBTS:=False, _
             ColumnName:="CreateDate")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("The date/time this record was created.")> _
Public Overridable Property CreateDate() As Date
  Get
    Return _CreateDate
  End Get
  Set(ByVal Value As Date)
    ' Date inequality compares the full date and time, so a value differing only in its time part
    ' still counts as a change.
    If _CreateDate <> Value Then
      ValueChanged("CreateDate", _CreateDate, Value)
      _CreateDate = Value
      If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
    End If
  End Set
End Property

<DBColumn(True, DbType.Int32, _
             PrimaryKey:=False, _
             Description:="Party ID that last modified this record.", _
             MaxLength:=4, _
             DefaultValue:="((0))", _
             NativeType:="int", _
             OBTS:=False, _
             ColumnName:="ModifyByUserID")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("Party ID that last modified this record.")> _
Public Overridable Property ModifyByUserID() As Integer
  Get
    Return _ModifyByUserID
  End Get
  Set(ByVal Value As Integer)
    If _ModifyByUserID <> Value Then
      ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
      _ModifyByUserID = Value
      If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
    End If
  End Set
End Property

<DBColumn(True, DbType.DateTime, _
             PrimaryKey:=False, _
             Description:="The last date/time this record was modified.", _
             MaxLength:=8, _
             DefaultValue:="(getdate())", _
             NativeType:="datetime", _
             OBTS:=False, _
             ColumnName:="ModifyDate")> _
<System.ComponentModel.Category("Database Fields")> _
<System.ComponentModel.Description("The last date/time this record was modified.")> _
Public Overridable Property ModifyDate() As Date
  Get
    Return _ModifyDate
  End Get
  Set(ByVal Value As Date)
    ' Same change rule as CreateDate; ModifyByUserID and ModifyDate are independent setters, and
    ' neither one updates the other.
    If _ModifyDate <> Value Then
      ValueChanged("ModifyDate", _ModifyDate, Value)
      _ModifyDate = Value
      If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
    End If
  End Set
End Property

#End Region

#Region "GlobalClass"

''' <summary>
''' Returns the per-instance global object if one was kept, otherwise GlobalsShared. Example: an
''' object built with New(db, GlobalsShared) or with New() has _GlobalClass = Nothing, so
''' GlobalClass returns GlobalsShared.
''' </summary>
Public ReadOnly Property GlobalClass() As cGlobal
  Get
    If _GlobalClass Is Nothing Then
      Return GlobalsShared
    Else
      Return _GlobalClass
    End If
  End Get
End Property

#End Region

''' <summary>
''' pDB goes to the base constructor first, before the checks below; both arguments may be Nothing.
''' </summary>
Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
  ' define this constructor as private if this class instance 
  ' can only be created by an instance of a collection class (factory method).
  ' define this constructor as public if this class instance 
  ' can be created as a single item (i.e., without a collection class)

  MyBase.New(pDB)

  ' Keeps pGlobal only when it is a distinct object, so passing GlobalsShared or Nothing leaves
  ' _GlobalClass empty and GlobalClass resolves to the shared instance.
  If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
    _GlobalClass = pGlobal
  End If

  ' _DB_ is assigned only for a non-Nothing database that is not DataBaseShared; otherwise _DB_
  ' keeps whatever the base constructor left in it.
  If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
    _DB_ = pDB
  End If

  ' Init runs after the global and database fields are set, so overrides of Init can already read
  ' GlobalClass.
  Init()
End Sub

''' <summary>
''' Calls the base parameterless constructor implicitly and sets no global or database here, so
''' GlobalClass returns GlobalsShared for objects built this way.
''' </summary>
Public Sub New()
  ' define this constructor as private if this class instance 
  ' can only be created by an instance of a collection class (factory method).
  ' define this constructor as public if this class instance 
  ' can be created as a single item (i.e., without a collection class)

  Init()
End Sub

''' <summary>
''' The base class is disposed first, as the existing comment says; afterwards _GlobalClass is
''' cleared, so a later read of GlobalClass returns GlobalsShared rather than the object passed to
''' the constructor.
''' </summary>
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
  ' call parent disposing first, then child
  MyBase.Dispose(disposing)
  _GlobalClass = Nothing
End Sub


End Class
