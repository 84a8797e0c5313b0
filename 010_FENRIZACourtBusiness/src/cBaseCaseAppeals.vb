' Holds a set of case appeal records read from tblCaseAppeal and serves as the base for the
' cCaseAppeals collection. Each LoadBy method builds a parameterised SELECT on one indexed column
' and hands the command to the inherited Load. The matching GetBy methods search by a field name
' and value without building any SQL. The class also keeps an optional cGlobal override, used in
' place of the shared globals, and an optional parent cCase that callers set. Both constructors
' finish with Init, so any setup it does runs however the collection is created.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.SharedConvert
Imports FENRIZA.SharedRemoting.Attributes

#Region "cBaseCaseAppeals Collection Class"
<Serializable > _
<FENRIZATableInfo("tblCaseAppeal", "(tblCaseAppeal table has no MS_Description Extended Property)", _
            FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Collection, _
               ExcludeAudit:=False, ExcludeModify:=False, _
               SingleClassName:="cCaseAppeal", CollectionClassName:="cCaseAppeals", _
                HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cCaseAppeal objects for tblCaseAppeal Table - (" & _
"tblCaseAppeal table has no MS_Description Extended Property" & _
 ")")> _
Public MustInherit Class cBaseCaseAppeals
  Inherits FENRIZABaseClassCollection(Of cCaseAppeal)

#Region "Global Property"
  ''' <summary>
  ''' Stays Nothing unless the constructor got a cGlobal other than the shared one, so the getter
  ''' below can tell an override from the default.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass() As Business.cGlobal
    Get
      ' With no override stored, the getter reads CourtDataLayer.GlobalsShared on each call, so it
      ' picks up any later replacement of that shared object. For example, passing GlobalsShared
      ' itself to the constructor leaves this field Nothing, and this branch is taken.
      If _GlobalClass Is Nothing Then
        Return CourtDataLayer.GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property
#End Region

#Region "Constructors"
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' A null argument and the shared instance are handled the same way: neither is stored, and
    ' both lead the getter to the shared fallback.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
      _GlobalClass = pGlobal
    End If
    ' The connection is stored in _DB_ only when it is neither null nor the shared CourtDataLayer
    ' database, which mirrors the rule for globals above.
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    Init()
  End Sub

  ''' <summary>
  ''' This constructor sets no database and no globals, so GlobalClass returns the shared globals
  ''' until something else changes that.
  ''' </summary>
  Public Sub New()
    Init()
  End Sub

#End Region

#Region "Foreign Key Parent Tables Properties, are what this is a child to be of this table, is NULLABLE member or NOT  "
  ''' <summary>
  ''' Nothing builds this parent case here; it stays Nothing until a caller assigns it through
  ''' ParentCase.
  ''' </summary>
  Protected _FKP_Case As cCase = Nothing  'PK:tblCase.CaseID -> FK:tblCaseAppeal.CaseID
#End Region

#Region "Index Based - Load and Get By's (Indexes from table  [Publicly Marked with _ in the name to avoid name conflicts with class methods]"
  <IndexInfoItem("PK_tblCaseAppeal", "", True, True, True, "tblCaseAppeal", "CaseAppealID")> _
  <Description("Load a collection based on the PK_tblCaseAppeal index on the CaseAppealID column (" & "PRIMARY KEY" & ")")> _
  <Category("IndexBasedLoadBy")> Public _
Overridable Function LoadByCaseAppealID(ByVal pCaseAppealID As Integer) As Integer
    ' The column list and table name are joined into the SQL text, while the key value goes in as
    ' a parameter. The SQL Server NOLOCK hint reads without taking shared locks, so the results
    ' can include rows from transactions that have not committed.
    Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & _
   " WITH (NOLOCK) WHERE CaseAppealID = @CaseAppealID"
    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
    cmd.Parameters.Add(_DB.Param("@CaseAppealID", pCaseAppealID))
    LoadByCaseAppealID = Load(cmd)
    ' The command is released once Load has returned, so Load must finish with it before
    ' returning.
    cmd.Dispose()
    cmd = Nothing
  End Function

  <IndexInfoItem("IDX_AppealDate", "", False, False, False, "tblCaseAppeal", "AppealDate")> _
  <Description("Load a collection based on the IDX_AppealDate index on the AppealDate column")> _
  <Category("IndexBasedLoadBy")> Public _
Overridable Function LoadByAppealDate(ByVal pAppealDate As Date) As Integer
    ' This is a SQL equality test, so any time part of the Date counts. A value at midnight
    ' matches only rows stored at that exact moment, not every row on that day.
    Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & _
   " WITH (NOLOCK) WHERE AppealDate = @AppealDate"
    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
    cmd.Parameters.Add(_DB.Param("@AppealDate", pAppealDate))
    LoadByAppealDate = Load(cmd)
    cmd.Dispose()
    cmd = Nothing
  End Function

  <IndexInfoItem("IDX_AppealCaseNumber", "", False, False, False, "tblCaseAppeal", "AppealCaseNumber")> _
  <Description("Load a collection based on the IDX_AppealCaseNumber index on the AppealCaseNumber column")> _
  <Category("IndexBasedLoadBy")> Public _
Overridable Function LoadByAppealCaseNumber(ByVal pAppealCaseNumber As String) As Integer
    ' This column is not the primary key, so the query can return many rows. The same goes for the
    ' other three secondary LoadBy methods.
    Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & _
   " WITH (NOLOCK) WHERE AppealCaseNumber = @AppealCaseNumber"
    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
    cmd.Parameters.Add(_DB.Param("@AppealCaseNumber", pAppealCaseNumber))
    LoadByAppealCaseNumber = Load(cmd)
    cmd.Dispose()
    cmd = Nothing
  End Function

  <IndexInfoItem("IDX_CaseID", "", False, False, False, "tblCaseAppeal", "CaseID")> _
  <Description("Load a collection based on the IDX_CaseID index on the CaseID column")> _
  <Category("IndexBasedLoadBy")> Public _
Overridable Function LoadByCaseID(ByVal pCaseID As Integer) As Integer
    ' This returns every appeal for one case, which is the natural query when loading the appeals
    ' that belong to ParentCase.
    Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & _
   " WITH (NOLOCK) WHERE CaseID = @CaseID"
    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
    cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
    LoadByCaseID = Load(cmd)
    cmd.Dispose()
    cmd = Nothing
  End Function

  <IndexInfoItem("IDX_AppellantCode", "", False, False, False, "tblCaseAppeal", "AppellantCode")> _
  <Description("Load a collection based on the IDX_AppellantCode index on the AppellantCode column")> _
  <Category("IndexBasedLoadBy")> Public _
Overridable Function LoadByAppellantCode(ByVal pAppellantCode As String) As Integer
    Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & _
   " WITH (NOLOCK) WHERE AppellantCode = @AppellantCode"
    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
    cmd.Parameters.Add(_DB.Param("@AppellantCode", pAppellantCode))
    LoadByAppellantCode = Load(cmd)
    cmd.Dispose()
    cmd = Nothing
  End Function

  <Description("Get an object in this collection based on the PK_tblCaseAppeal index on the CaseAppealID column (" & "PRIMARY KEY" & ")")> _
  <Category("IndexBasedGetBy")> Public _
Overridable Function GetByCaseAppealID(ByVal pCaseAppealID As Integer) As cCaseAppeal
    ' The match is made on the column name given as a string. That name has to stay in step with
    ' the column name in the SQL above.
    Return GetItemByFieldValue("CaseAppealID", pCaseAppealID)
  End Function

  <Description("Get an object in this collection based on the IDX_AppealDate index on the AppealDate column")> _
  <Category("IndexBasedGetBy")> Public _
Overridable Function GetByAppealDate(ByVal pAppealDate As Date) As cCaseAppeal
    ' AppealDate is not unique, so several items in the collection can share the value given here.
    ' This method returns a single cCaseAppeal.
    Return GetItemByFieldValue("AppealDate", pAppealDate)
  End Function

  <Description("Get an object in this collection based on the IDX_AppealCaseNumber index on the AppealCaseNumber column")> _
  <Category("IndexBasedGetBy")> Public _
Overridable Function GetByAppealCaseNumber(ByVal pAppealCaseNumber As String) As cCaseAppeal
    Return GetItemByFieldValue("AppealCaseNumber", pAppealCaseNumber)
  End Function

  <Description("Get an object in this collection based on the IDX_CaseID index on the CaseID column")> _
  <Category("IndexBasedGetBy")> Public _
Overridable Function GetByCaseID(ByVal pCaseID As Integer) As cCaseAppeal
    Return GetItemByFieldValue("CaseID", pCaseID)
  End Function

  <Description("Get an object in this collection based on the IDX_AppellantCode index on the AppellantCode column")> _
  <Category("IndexBasedGetBy")> Public _
Overridable Function GetByAppellantCode(ByVal pAppellantCode As String) As cCaseAppeal
    Return GetItemByFieldValue("AppellantCode", pAppellantCode)
  End Function

#End Region

#Region "Foreign Key Properties, and Where a Property is Other Table FK as ParentPointer child, is NULLABLE member foriegn key or NOT  "
  ''' <summary>
  ''' The getter and setter only read and write _FKP_Case; nothing in this class sets it on its own.
  ''' </summary>
  <Description("Returns a Single cCase Item from " & "tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from " & "this Collection, Will be nothing if not loaded as a child!")> _
  <ForeignKeyTable("tblCaseAppeal", "CaseID", "tblCaseAppeal", "CaseID", ParentLink:=True, CascadeSave:=True)> _
  <Bindable(False), ListBindable(False), Browsable(False)> _
  <Category("ForeignKeyParent")> _
  Overridable Property ParentCase() As cCase
    Get
      Return _FKP_Case
    End Get
    Set(ByVal Value As cCase)
      _FKP_Case = Value
    End Set
  End Property
#End Region

#Region "Public Methods"

  ''' <summary>
  ''' The base class disposes first, and the two references are cleared after it. Once disposed,
  ''' GlobalClass falls back to the shared globals and ParentCase returns Nothing.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _FKP_Case = Nothing
    _GlobalClass = Nothing
  End Sub
#End Region

End Class
#End Region
