' Loads and looks up event type records for a collection of cEventType items, backed by the
' tblEventType table. Each LoadBy method builds a SELECT from the base class's column list and
' table name, binds one parameter through the database engine, and passes the command to Load,
' disposing the command afterward. The GetBy methods run no SQL and delegate to
' GetItemByFieldValue with a column name. Construction sets an optional per-instance database and
' global context before Init runs, and GlobalClass falls back to the shared globals whenever no
' separate context was kept.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable(), FENRIZATableInfo("tblEventType", "Stores event type information such as Hearings.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEventType", CollectionClassName:="cEventTypes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cEventType objects for tblEventType Table - Stores event type information such as Hearings.")> _
Public MustInherit Class cBaseEventTypes
    Inherits FENRIZABaseClassCollection(Of cEventType)

    ''' <summary>
    ''' Stays Nothing unless the constructor received a global context other than GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then Return _GlobalClass Else Return GlobalsShared
        End Get
    End Property

    ''' <summary>
    ''' Constructor that assigns reference to the Database Engine
    ''' </summary>
    ''' <param name="pDB">Reference to a Database Engine</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A context equal to GlobalsShared is not stored, so GlobalClass keeps returning the
        ' shared one without holding a second reference.
        If Not pGlobal Is Nothing Then If Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        ' The instance field is replaced only for a non-null database that differs from
        ' DataBaseShared.
        If Not pDB Is DataBaseShared Then If pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after the database and global context are assigned, so it sees the values
        ' chosen here.
        Init()
    End Sub

    ''' <summary>
    ''' Default constructor - database will be set to global DB. This is used in the middle tier and the global DB is a shared object
    ''' in the middle tier.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub
    <IndexInfoItem("PK_tblEventType", "", True, True, True, "tblEventType", "EventTypeID")> _
    <Description("Load a collection based on the PK_tblEventType index on the EventTypeID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByEventTypeID(pEventTypeID As Integer) As Integer
        ' WITH (NOLOCK) reads without taking shared locks, so rows from uncommitted transactions
        ' can be returned; the value goes in as a parameter rather than being concatenated.
        Dim mCommand As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EventTypeID = @EventTypeID"
        Dim mDBCommand As DbCommand = _DB.GetCommand(mCommand)
        mDBCommand.Parameters.Add(_DB.Param("@EventTypeID", pEventTypeID))
        ' The command is disposed only after Load returns, and that return value is passed
        ' straight back to the caller.
        Dim ret As Integer = Load(mDBCommand)
        mDBCommand.Dispose()
        Return ret
    End Function

    <IndexInfoItem("IX_tblEventTypeCode", "", False, False, False, "tblEventType", "EventTypeCode")> _
    <Description("Load a collection based on the IX_tblEventTypeCode index on the EventTypeCode column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByEventTypeCode(pEventTypeCode As String) As Integer
        Dim mCommand As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EventTypeCode = @EventTypeCode"
        Dim mDBCommand As DbCommand = _DB.GetCommand(mCommand)
        mDBCommand.Parameters.Add(_DB.Param("@EventTypeCode", pEventTypeCode))
        Dim ret As Integer = Load(mDBCommand)
        mDBCommand.Dispose()
        Return ret
    End Function

    <IndexInfoItem("IX_CourtID_1", "", False, False, False, "tblEventType", "CourtID")> _
    <Description("Load a collection based on the IX_CourtID_1 index on the CourtID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtID(pCourtID As Integer) As Integer
        Dim mCommand As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtID = @CourtID"
        Dim mDBCommand As DbCommand = _DB.GetCommand(mCommand)
        mDBCommand.Parameters.Add(_DB.Param("@CourtID", pCourtID))
        Dim ret As Integer = Load(mDBCommand)
        mDBCommand.Dispose()
        Return ret
    End Function

    <Description("Get an object in this collection based on the PK_tblEventType index on the EventTypeID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByEventTypeID(pEventTypeID As Integer) As cEventType
        ' The lookup is keyed by the column name string, so it must match the field name exactly
        ' as spelled in the table.
        Return GetItemByFieldValue("EventTypeID", pEventTypeID)
    End Function

    <Description("Get an object in this collection based on the IX_tblEventTypeCode index on the EventTypeCode column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByEventTypeCode(pEventTypeCode As String) As cEventType
        Return GetItemByFieldValue("EventTypeCode", pEventTypeCode)
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Cleared after base disposal, so any later read of GlobalClass falls back to
        ' GlobalsShared.
        _GlobalClass = Nothing
    End Sub

End Class
