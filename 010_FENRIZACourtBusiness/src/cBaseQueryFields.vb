' Provides a base collection of cQueryField items backed by tblQueryField. Each LoadBy method
' builds a parameterized SELECT from the base class's column list and table name, passes the
' command to the inherited Load, and returns Load's result. The GetBy methods search only items
' already in the collection, so a matching LoadBy call has to come first. The collection can keep
' its own global and database objects, falls back to the shared ones otherwise, and can hold a
' reference to a parent query.
Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<FENRIZATableInfo("tblQueryField", "Links to queries and stores query parameter information.  These can be either user input fields or system driven values. Child of tblQuery", (FENRIZATableInfo.eClassType.BusinessObjectTable), (FENRIZATableInfo.eCollectionOrItem.CollectionClass), ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cQueryField", CollectionClassName:="cQueryFields", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<System.Serializable()> _
<Description("Collection of cQueryField objects for tblQueryField Table - Links to queries and stores query parameter information.  These can be either user input fields or system driven values. Child of tblQuery")> _
Public MustInherit Class cBaseQueryFields
    Inherits FENRIZABaseClassCollection(Of cQueryField)

    ''' <summary>
    ''' Stays Nothing unless the constructor receives a global that differs from the shared one.
    ''' </summary>
    Protected _GlobalClass As Business.cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As Business.cGlobal
        Get
            ' For example, a collection built with the parameterless constructor never sets this
            ' field, so the property returns GlobalsShared.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property


    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Storing only a non-shared global keeps the field Nothing in the common case, so
        ' GlobalClass keeps following GlobalsShared.
        If pGlobal IsNot Nothing AndAlso (Not (pGlobal Is GlobalsShared)) Then
            _GlobalClass = pGlobal
        End If
        ' The database is likewise stored only when it is not Nothing and not the shared one; Init
        ' runs afterwards so it sees both fields already set.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()
    End Sub

    Public Sub New()
        Init()
    End Sub

    <Description("Load a collection based on the IX_tblQueryField_QueryID index on the QueryID column")> _
    <IndexInfoItem("IX_tblQueryField_QueryID", "", False, False, False, "tblQueryField", "QueryID")> _
    <CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByQueryID(ByVal pQueryID As Int32) As Int32
        ' WITH (NOLOCK) reads without taking shared locks, so rows from uncommitted transactions
        ' can be returned; QueryID is not a unique key here, so several rows may load.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE QueryID = @QueryID"
        Dim cmd As DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@QueryID", pQueryID))
        ' The command is disposed only after Load has finished with it.
        LoadByQueryID = Load(cmd)
        cmd.Dispose()
    End Function 'LoadByQueryID

    <Description("Load a collection based on the IX_tblQueryField_Web_Reports index on the QueryID,QueryFieldID,FieldObject columns")> _
    <IndexInfoItem("IX_tblQueryField_Web_Reports", "", False, False, False, "tblQueryField", "QueryID,QueryFieldID,FieldObject")> _
    <CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByQueryIDQueryFieldIDFieldObject(ByVal pQueryID As Int32, ByVal pQueryFieldID As Int32, ByVal pFieldObject As String) As Int32
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE QueryID = @QueryID AND QueryFieldID = @QueryFieldID AND FieldObject = @FieldObject"
        Dim cmd As DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@QueryID", pQueryID))
        cmd.Parameters.Add(_DB.Param("@QueryFieldID", pQueryFieldID))
        cmd.Parameters.Add(_DB.Param("@FieldObject", pFieldObject))
        ' All three values must match, so a FieldObject that differs from the stored value loads
        ' nothing for that row.
        LoadByQueryIDQueryFieldIDFieldObject = Load(cmd)
        cmd.Dispose()
    End Function 'LoadByQueryIDQueryFieldIDFieldObject

    <Description("Load a collection based on the PK_tblQueryField index on the QueryFieldID column (PRIMARY KEY)")> _
    <IndexInfoItem("PK_tblQueryField", "", True, True, True, "tblQueryField", "QueryFieldID")> _
    <CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByQueryFieldID(ByVal pQueryFieldID As Int32) As Int32
        ' QueryFieldID is the primary key, so at most one row loads.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE QueryFieldID = @QueryFieldID"
        Dim cmd As DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@QueryFieldID", pQueryFieldID))
        LoadByQueryFieldID = Load(cmd)
        cmd.Dispose()
    End Function 'LoadByQueryFieldID

    <Description("Get an object in this collection based on the IX_tblQueryField_QueryID index on the QueryID column")> _
    <CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByQueryID(ByVal pQueryID As Int32) As cQueryField
        ' Because several loaded items can share a QueryID, only one of them comes back here.
        Return GetItemByFieldValue("QueryID", pQueryID)
    End Function 'GetByQueryID

    <Description("Get an object in this collection based on the IX_tblQueryField_Web_Reports index on the QueryID,QueryFieldID,FieldObject columns")> _
    <CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByQueryIDQueryFieldIDFieldObject(ByVal pQueryID As Int32, ByVal pQueryFieldID As Int32, ByVal pFieldObject As String) As cQueryField
        ' Small collections use a direct linear scan; from 25 items upward the base class's
        ' multi-field lookup is used instead, e.g. 10 items are scanned in the loop while 30 go to
        ' GetItemByFieldsValues.
        If Count() < 25 Then
            For Each obj As cQueryField In Me
                If obj.QueryID = pQueryID AndAlso obj.QueryFieldID = pQueryFieldID AndAlso obj.FieldObject = pFieldObject Then Return obj
            Next
        Else
            Return GetItemByFieldsValues(New String() {"QueryID", "QueryFieldID", "FieldObject"}, New Object() {pQueryID, pQueryFieldID, pFieldObject})
        End If
        ' Reached only when the scan finds no item matching all three values.
        Return Nothing
    End Function 'GetByQueryIDQueryFieldIDFieldObject

    <Description("Get an object in this collection based on the PK_tblQueryField index on the QueryFieldID column (PRIMARY KEY)")> _
    <CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByQueryFieldID(ByVal pQueryFieldID As Int32) As cQueryField
        Return GetItemByFieldValue("QueryFieldID", pQueryFieldID)
    End Function 'GetByQueryFieldID

#Region "Parent Foreign Key Objects"

    ''' <summary>
    ''' Set only through ParentQuery's setter, so it stays Nothing for a collection that was not
    ''' loaded as a child.
    ''' </summary>
    Protected _FKP_Query As Business.cQuery = Nothing
    <Description("Returns a Single cQuery Item from tblQuery (Stores query information to perform searches, run reports, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblQueryField", "QueryID", "tblQueryField", "QueryID", ParentLink:=True, CascadeSave:=True)> _
    <Bindable(False), ListBindable(False), Browsable(False)> _
    <CategoryAttribute("ForeignKeyParent")> _
    Public Overridable Property ParentQuery() As cQuery
        Get
            Return _FKP_Query
        End Get
        Set(ByVal Value As cQuery)
            _FKP_Query = Value
        End Set
    End Property
#End Region

#Region "Dispose"

    ''' <summary>
    ''' The base class is disposed first, then the parent and global references are dropped so this
    ''' collection no longer keeps them alive.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_Query = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region
End Class
