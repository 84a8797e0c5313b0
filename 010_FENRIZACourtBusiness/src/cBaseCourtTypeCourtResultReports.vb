Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable()> _
<FENRIZATableInfo("tblCourtTypeCourtResultReport", _
              "Holds data concerning what reports should be run for a court result.", _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cCourtTypeCourtResultReport", _
              CollectionClassName:="cCourtTypeCourtResultReports", _
              HasGlobalPointer:=True, _
              IsAdminClass:=True, _
              IsSettingsClass:=False)> _
<ComponentModel.Description("Collection of cCourtTypeCourtResultReport objects for tblCourtTypeCourtResultReport Table - Holds data concerning what reports should be run for a court result.")> _
Public MustInherit Class cBaseCourtTypeCourtResultReports
    Inherits FENRIZABaseClassCollection(Of cCourtTypeCourtResultReport)

    'Optional object Properties
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The shared globals are never stored in _GlobalClass, so a Nothing field here
            ' means this collection uses GlobalsShared. A global passed to the constructor
            ' takes precedence.
            If Not _GlobalClass Is Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property

    'parent objects that may instantiate this object based on a Foreign Key.
    Protected _FKP_CourtTypeCourtResult As cCourtTypeCourtResult = Nothing

    'New constructor to set GlobalPointer, DBPointer and DBCon
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' A Nothing or shared pGlobal leaves _GlobalClass empty, and the property then falls
        ' back to GlobalsShared.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' _DB_ is assigned only for a database other than the shared one. A Nothing or shared
        ' pDB leaves it unchanged.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If

        ' Init runs last in both constructors, after any global and database pointers have
        ' been assigned.
        Init()
    End Sub

    ''' <summary>
    ''' No pointers are set here, so GlobalClass returns GlobalsShared.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    '-------------------------- Start Index Get/Load By Functions --------------------------
    <IndexInfoItem("PK_tblCourtTypeCourtResultReport", "", True, True, True, "tblCourtTypeCourtResultReport", "CourtTypeCourtResultReportID")> _
    <ComponentModel.Description("Load a collection based on the PK_tblCourtTypeCourtResultReport index on the CourtTypeCourtResultReportID column (PRIMARY KEY)")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeCourtResultReportID(ByVal pCourtTypeCourtResultReportID As Integer) As Integer
        'Note: this code was generated for the PK_tblCourtTypeCourtResultReport Index - CourtTypeCourtResultReportID here is probably already declared - possibly part of a multi-field index - that's fine, just leave it here.

        Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & _
                             "WHERE CourtTypeCourtResultReportID = @CourtTypeCourtResultReportID"

        ' The key goes in as a command parameter and is never concatenated into the SQL text.
        ' WITH (NOLOCK) reads without shared locks, so rows from uncommitted transactions can
        ' be returned.
        Dim dbComm As Common.DbCommand = _DB.GetCommand(sSql)
        dbComm.Parameters.Add(_DB.Param("@CourtTypeCourtResultReportID", pCourtTypeCourtResultReportID))
        ' The function returns whatever Load returns for this command.
        LoadByCourtTypeCourtResultReportID = Load(dbComm)
        dbComm.Dispose()
    End Function

    ''' <summary>
    ''' This index is not unique, so many rows can share one QueryID. Every matching row is
    ''' loaded.
    ''' </summary>
    <IndexInfoItem("IX_tblCourtTypeCourtResultReport_QueryID", "", False, False, False, "tblCourtTypeCourtResultReport", "QueryID")> _
    <ComponentModel.Description("Load a collection based on the IX_tblCourtTypeCourtResultReport_QueryID index on the QueryID column")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByQueryID(ByVal pQueryID As Integer) As Integer
        'Note: this code was generated for the IX_tblCourtTypeCourtResultReport_QueryID Index - QueryID here is probably already declared - possibly part of a multi-field index - that's fine, just leave it here.

        Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & _
                             "WHERE QueryID = @QueryID"

        Dim dbComm As Common.DbCommand = _DB.GetCommand(sSql)
        dbComm.Parameters.Add(_DB.Param("@QueryID", pQueryID))
        ' The function returns whatever Load returns for this command.
        LoadByQueryID = Load(dbComm)
        dbComm.Dispose()
    End Function

    ''' <summary>
    ''' This index is not unique, so one court result can have several report rows. Every
    ''' matching row is loaded.
    ''' </summary>
    <IndexInfoItem("IX_tblCourtTypeCourtResultReport_CourtTypeCourtResultID", "", False, False, False, "tblCourtTypeCourtResultReport", "CourtTypeCourtResultID")> _
    <ComponentModel.Description("Load a collection based on the IX_tblCourtTypeCourtResultReport_CourtTypeCourtResultID index on the CourtTypeCourtResultID column")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeCourtResultID(ByVal pCourtTypeCourtResultID As Integer) As Integer
        'Note: this code was generated for the IX_tblCourtTypeCourtResultReport_CourtTypeCourtResultID Index - CourtTypeCourtResultID here is probably already declared - possibly part of a multi-field index - that's fine, just leave it here.

        Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & _
                             "WHERE CourtTypeCourtResultID = @CourtTypeCourtResultID"

        Dim dbComm As Common.DbCommand = _DB.GetCommand(sSql)
        dbComm.Parameters.Add(_DB.Param("@CourtTypeCourtResultID", pCourtTypeCourtResultID))
        ' The function returns whatever Load returns for this command.
        LoadByCourtTypeCourtResultID = Load(dbComm)
        dbComm.Dispose()
    End Function
    '-------------------------- End Index Get/Load By Functions --------------------------

    '-------------------------- Start Index Get Item By Functions --------------------------
    <ComponentModel.Description("Get an object in this collection based on the PK_tblCourtTypeCourtResultReport index on the CourtTypeCourtResultReportID column (PRIMARY KEY)")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeCourtResultReportID(ByVal pCourtTypeCourtResultReportID As Integer) As cCourtTypeCourtResultReport
        'Note: this code was generated for the PK_tblCourtTypeCourtResultReport Index - CourtTypeCourtResultReportID here is probably already declared - possibly part of a multi-field index - that's fine, just leave it here.
        GetByCourtTypeCourtResultReportID = GetItemByFieldValue("CourtTypeCourtResultReportID", pCourtTypeCourtResultReportID)
    End Function

    ''' <summary>
    ''' This searches only items already in the collection, with no database call. Several items
    ''' can share a QueryID, but only one is returned.
    ''' </summary>
    <ComponentModel.Description("Get an object in this collection based on the IX_tblCourtTypeCourtResultReport_QueryID index on the QueryID column")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByQueryID(ByVal pQueryID As Integer) As cCourtTypeCourtResultReport
        'Note: this code was generated for the IX_tblCourtTypeCourtResultReport_QueryID Index - QueryID here is probably already declared - possibly part of a multi-field index - that's fine, just leave it here.
        GetByQueryID = GetItemByFieldValue("QueryID", pQueryID)
    End Function

    ''' <summary>
    ''' This searches only items already in the collection. Several items can share a
    ''' CourtTypeCourtResultID, but only one is returned.
    ''' </summary>
    <ComponentModel.Description("Get an object in this collection based on the IX_tblCourtTypeCourtResultReport_CourtTypeCourtResultID index on the CourtTypeCourtResultID column")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeCourtResultID(ByVal pCourtTypeCourtResultID As Integer) As cCourtTypeCourtResultReport
        'Note: this code was generated for the IX_tblCourtTypeCourtResultReport_CourtTypeCourtResultID Index - CourtTypeCourtResultID here is probably already declared - possibly part of a multi-field index - that's fine, just leave it here.
        GetByCourtTypeCourtResultID = GetItemByFieldValue("CourtTypeCourtResultID", pCourtTypeCourtResultID)
    End Function
    '-------------------------- End Index Get Item By Functions --------------------------

    '-------------------------- Start Parent Get Functions --------------------------
    <ComponentModel.Description("Returns a Single cCourtTypeCourtResult Item from tblCourtTypeCourtResult (Holds data about court results per courttype.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblCourtTypeCourtResultReport", "CourtTypeCourtResultID", "tblCourtTypeCourtResultReport", "CourtTypeCourtResultID", ParentLink:=True, CascadeSave:=True)> _
    <ComponentModel.Bindable(False)> _
    <ComponentModel.ListBindable(False)> _
    <ComponentModel.Browsable(False)> _
    <ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCourtTypeCourtResult() As cCourtTypeCourtResult
        Get
            ' This stays Nothing unless a caller sets it, for instance when this collection is
            ' loaded as the child of that court result.
            Return _FKP_CourtTypeCourtResult
        End Get
        Set(ByVal value As cCourtTypeCourtResult)
            _FKP_CourtTypeCourtResult = value
        End Set
    End Property
    '-------------------------- End Parent Get Functions --------------------------
    '-------------------------- Start Dispose --------------------------
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base collection is disposed first. After that, the parent and global references
        ' are cleared, so this object holds neither.
        MyBase.Dispose(disposing)
        _FKP_CourtTypeCourtResult = Nothing
        _GlobalClass = Nothing
    End Sub
    '-------------------------- End Dispose --------------------------

End Class
