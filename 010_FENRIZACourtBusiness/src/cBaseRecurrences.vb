' Base collection of cRecurrence items for tblRecurrence that fetches rows from the database by
' index columns and finds items already held in memory. Each LoadBy method builds a parameterized
' SELECT over the table's field list, hands the command to the inherited Load and then disposes
' it. The constructors keep a database and global context only when they differ from the shared
' ones, so GlobalClass otherwise resolves to the shared global.
Option Strict On

Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<FENRIZATableInfo("tblRecurrence", _
"Stores recurrence data linked by tablename, fieldname.", _
FENRIZATableInfo.eClassType.Collection, _
FENRIZATableInfo.eCollectionOrItem.Collection, _
ExcludeAudit:=False, _
ExcludeModify:=False, _
SingleClassName:="cRecurrence", _
CollectionClassName:="cRecurrences", _
HasGlobalPointer:=True, _
IsAdminClass:=False, _
IsSettingsClass:=False)> _
<Description("Collection of cRecurrence objects for tblRecurrence Table - Stores recurrence data linked by tablename, fieldname.")> _
<System.Serializable()> _
Public MustInherit Class cBaseRecurrences
  Inherits FENRIZABaseClassCollection(Of cRecurrence)

  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' Falls back to GlobalsShared whenever the constructor stored no distinct context.
      Return If(_GlobalClass Is Nothing, GlobalsShared, _GlobalClass)
    End Get
  End Property

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Passing Nothing or GlobalsShared leaves _GlobalClass empty, so the shared global is used
    ' through the property.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
    ' _DB_ is set only for a database that is neither Nothing nor the shared one.
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    ' Init runs last in the constructor, after any database and global context have been recorded.
    Init()
  End Sub

  Public Sub New()
    MyBase.New()
    Init()
  End Sub

  <Description("Load a collection based on the IX_tblRecurrence_SourceTableName_SourceTableID index on the SourceTableName,SourceTableID columns")> _
  <Category("IndexBasedLoadBy")> _
  <IndexInfoItem("IX_tblRecurrence_SourceTableName_SourceTableID", _
    "", _
    False, _
    False, _
    False, _
    "tblRecurrence", _
    "SourceTableName,SourceTableID")> _
  Public Overridable Function LoadBySourceTableNameSourceTableID(ByVal pSourceTableName As String, ByVal pSourceTableID As Integer) As Integer
    ' Values are bound as parameters rather than concatenated into the SQL. WITH (NOLOCK) reads
    ' without shared locks, so uncommitted rows can be returned.
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE SourceTableName = @SourceTableName AND SourceTableID = @SourceTableID"
    Dim cmd = _DB.GetCommand(sSQL)
    cmd.Parameters.Add(_DB.Param("@SourceTableName", pSourceTableName))
    cmd.Parameters.Add(_DB.Param("@SourceTableID", pSourceTableID))
    ' The integer from Load is passed back unchanged, and the command is disposed once loading
    ' finishes.
    Dim aReturn = Load(cmd)
    cmd.Dispose()
    Return aReturn
  End Function

  <Description("Load a collection based on the PK_tblRecurrence index on the RecurrenceID column (PRIMARY KEY)")> _
  <Category("IndexBasedLoadBy")> _
  <IndexInfoItem("PK_tblRecurrence", _
    "", _
    True, _
    True, _
    True, _
    "tblRecurrence", _
    "RecurrenceID")> _
  Public Overridable Function LoadByRecurrenceID(ByVal pRecurrenceID As Integer) As Integer
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE RecurrenceID = @RecurrenceID"
    Dim cmd = _DB.GetCommand(sSQL)
    cmd.Parameters.Add(_DB.Param("@RecurrenceID", pRecurrenceID))
    Dim aReturn = Load(cmd)
    cmd.Dispose()
    Return aReturn
  End Function

  <Description("Get an object in this collection based on the IX_tblRecurrence_SourceTableName_SourceTableID index on the SourceTableName,SourceTableID columns")> _
   <Category("IndexBasedGetBy")> _
   Public Overridable Function GetBySourceTableNameSourceTableID(ByVal pSourceTableName As String, ByVal pSourceTableID As Integer) As cRecurrence
    ' Searches only items already in this collection and returns Nothing when none match. If
    ' several items share the pair, it returns the first in enumeration order.
    Return (From cc As cRecurrence In Me Where cc.SourceTableName = pSourceTableName AndAlso cc.SourceTableID = pSourceTableID).FirstOrDefault
  End Function

  <Description("Get an object in this collection based on the PK_tblRecurrence index on the RecurrenceID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByRecurrenceID(ByVal pRecurrenceID As Integer) As cRecurrence
    ' This is also an in-memory lookup that returns Nothing when the ID is not in the collection.
    Return (From cc As cRecurrence In Me Where cc.RecurrenceID = pRecurrenceID).FirstOrDefault
  End Function

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)

    MyBase.Dispose(disposing)
    ' The stored context is cleared after base disposal, so GlobalClass then falls back to
    ' GlobalsShared.
    _GlobalClass = Nothing
  End Sub

End Class
