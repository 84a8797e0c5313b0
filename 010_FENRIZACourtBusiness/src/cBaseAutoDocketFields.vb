' Base collection for rows of tblAutoDocketField, which link triggering fields to the DocketCodeID
' of the docket record to add. Each LoadBy method builds a parameterized SELECT over the table's
' columns for one indexed column and hands the command to the inherited Load. Each GetBy method
' instead searches items already in the collection by a named field. The database and global
' settings fall back to the shared CourtDataLayer instances unless the constructor receives
' different ones. A parent cDocketCode can be attached and is released on Dispose.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<System.Serializable()> _
<FENRIZATableInfo("tblAutoDocketField", "tblAutoDocketField contains links between fields that trigger auto-dockets to be added and the DocketCodeID to use for the added case docket record.", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoDocketField", CollectionClassName:="cAutoDocketFields", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cAutoDocketField objects for tblAutoDocketField Table - tblAutoDocketField contains links between fields that trigger auto-dockets to be added and the DocketCodeID to use for the added case docket record.")> _
Public MustInherit Class cBaseAutoDocketFields
    Inherits FENRIZABaseClassCollection(Of cAutoDocketField)

    ''' <summary>
    ''' Stays Nothing unless the constructor receives a global that differs from the shared one, so
    ''' a Nothing value means "use the shared global".
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to CourtDataLayer.GlobalsShared each time it is read, so a collection
            ' built without its own global follows the shared instance.
            If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared
            Return _GlobalClass
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing the shared global, or Nothing, leaves _GlobalClass empty so GlobalClass keeps
        ' resolving to the shared instance.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is assigned only when pDB is non-null and not the shared database, after the base
        ' constructor has already received pDB.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        ' Init runs only after both overrides are stored, so they are already in place when it
        ' executes.
        Init()
    End Sub

    Public Sub New()
        ' With no arguments neither override is set, so GlobalClass returns
        ' CourtDataLayer.GlobalsShared.
        MyBase.New()
        Init()
    End Sub

    ''' <summary>Load a collection based on the PK_tblAutoDocketField index on the AutoDocketFieldID column (PRIMARY KEY)</summary>
    <IndexInfoItem("PK_tblAutoDocketField", "", True, True, True, "tblAutoDocketField", "AutoDocketFieldID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblAutoDocketField index on the AutoDocketFieldID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByAutoDocketFieldID(ByVal pAutoDocketFieldID As Int32) As Integer
        ' The key is sent as the @AutoDocketFieldID parameter instead of being concatenated into
        ' the SQL. The WITH (NOLOCK) table hint lets SQL Server read without waiting on locks, so
        ' rows from uncommitted transactions can be returned.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE AutoDocketFieldID = @AutoDocketFieldID"
        Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        oCmd.Parameters.Add(_DB.Param("@AutoDocketFieldID", pAutoDocketFieldID))
        ' Assigning to the function name makes Load's Integer result the value this method
        ' returns.
        LoadByAutoDocketFieldID = Load(oCmd)
        ' The command is disposed only after Load has finished reading from it.
        oCmd.Dispose()
    End Function

    ''' <summary>Load a collection based on the IX_tblAutoDocketField_DocketCodeID index on the DocketCodeID column</summary>
    <IndexInfoItem("IX_tblAutoDocketField_DocketCodeID", "", False, False, False, "tblAutoDocketField", "DocketCodeID")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblAutoDocketField_DocketCodeID index on the DocketCodeID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByDocketCodeID(ByVal pDocketCodeID As Int32) As Integer
        ' Same query shape as LoadByAutoDocketFieldID, filtered on DocketCodeID instead of the
        ' primary key.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE DocketCodeID = @DocketCodeID"
        Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        oCmd.Parameters.Add(_DB.Param("@DocketCodeID", pDocketCodeID))
        LoadByDocketCodeID = Load(oCmd)
        oCmd.Dispose()
    End Function

    ''' <summary>Load a collection based on the IX_tblAutoDocketField_ProgramKey index on the ProgramKey column</summary>
    <IndexInfoItem("IX_tblAutoDocketField_ProgramKey", "", False, False, False, "tblAutoDocketField", "ProgramKey")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblAutoDocketField_ProgramKey index on the ProgramKey column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByProgramKey(ByVal pProgramKey As String) As Integer
        ' The ProgramKey string travels as a parameter, so quotes or other characters in it cannot
        ' change the SQL text.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE ProgramKey = @ProgramKey"
        Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        oCmd.Parameters.Add(_DB.Param("@ProgramKey", pProgramKey))
        LoadByProgramKey = Load(oCmd)
        oCmd.Dispose()
    End Function

    ''' <summary>Get an object in this collection based on the PK_tblAutoDocketField index on the AutoDocketFieldID column (PRIMARY KEY)</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblAutoDocketField index on the AutoDocketFieldID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByAutoDocketFieldID(ByVal pAutoDocketFieldID As Int32) As cAutoDocketField
        ' Runs no query: it only finds items already loaded into this collection, so one of the
        ' LoadBy methods must have been called first.
        Return GetItemByFieldValue("AutoDocketFieldID", pAutoDocketFieldID)
    End Function

    ''' <summary>Get an object in this collection based on the IX_tblAutoDocketField_DocketCodeID index on the DocketCodeID column</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblAutoDocketField_DocketCodeID index on the DocketCodeID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByDocketCodeID(ByVal pDocketCodeID As Int32) As cAutoDocketField
        ' Searches the loaded items on the DocketCodeID field rather than querying the table.
        Return GetItemByFieldValue("DocketCodeID", pDocketCodeID)
    End Function

    ''' <summary>Get an object in this collection based on the IX_tblAutoDocketField_ProgramKey index on the ProgramKey column</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblAutoDocketField_ProgramKey index on the ProgramKey column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByProgramKey(ByVal pProgramKey As String) As cAutoDocketField
        ' Searches the loaded items on the ProgramKey field rather than querying the table.
        Return GetItemByFieldValue("ProgramKey", pProgramKey)
    End Function

    ''' <summary>
    ''' Backing field for ParentDocketCode. It is Nothing until a caller assigns it through the
    ''' setter, and nothing in this class loads it.
    ''' </summary>
    Protected _FKP_DocketCode As cDocketCode = Nothing

    ''' <summary>Returns a Single cDocketCode Item from tblDocketCode (Stores docket code and docket text information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!</summary>
    <ForeignKeyTable("tblAutoDocketField", "DocketCodeID", "tblAutoDocketField", "DocketCodeID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Description("Returns a Single cDocketCode Item from tblDocketCode (Stores docket code and docket text information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <System.ComponentModel.Bindable(False)> <System.ComponentModel.ListBindable(False)> <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentDocketCode() As cDocketCode
        Get
            Return _FKP_DocketCode
        End Get
        Set(ByVal value As cDocketCode)
            _FKP_DocketCode = value
        End Set
    End Property


    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Clears the parent and global references after the base disposal, so the disposed
        ' collection no longer keeps those objects reachable.
        _FKP_DocketCode = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
