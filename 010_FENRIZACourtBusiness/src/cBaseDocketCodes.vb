Imports System
Imports System.Data.Common
Imports FENRIZA.Core
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Linq

''' <summary>
    ''' Collection of cDocketCode objects for tblDocketCode Table - Stores docket code and docket text information.
''' </summary>
<Serializable, FENRIZATableInfo("tblDocketCode", "Stores docket code and docket text information.", FENRIZATableInfo.eClassType.Class, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocketCode", CollectionClassName:="cDocketCodes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), System.ComponentModel.Description("Collection of cDocketCode objects for tblDocketCode Table - Stores docket code and docket text information.")> Public MustInherit Class cBaseDocketCodes
    Inherits FENRIZABaseClassCollection(Of cDocketCode)
    Protected _GlobalClass As cGlobal = Nothing

    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' A global stored at construction wins. Without one, every instance reads the same
            ' shared global.
            If (_GlobalClass Is Nothing) = False Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A caller's global is kept only when it is set and is not the shared instance. Otherwise
        ' the field stays Nothing and GlobalClass falls back to GlobalsShared, so passing
        ' GlobalsShared and passing Nothing behave the same.
        If (pGlobal Is Nothing) = False AndAlso (pGlobal Is GlobalsShared) = False Then _GlobalClass = pGlobal
        ' This runs after the base constructor has had pDB. _DB_ is assigned only for a database
        ' other than DataBaseShared, and before Init, so Init already sees it.
        If (pDB Is DataBaseShared) = False AndAlso (pDB Is Nothing) = False Then _DB_ = pDB
        Init()
    End Sub
    Public Sub New()
        MyBase.New()
        ' Nothing is stored here, so GlobalClass always resolves to GlobalsShared for instances
        ' built this way.
        Init()
    End Sub
    ''' <summary>
    ''' Load a collection based on the PK_tblDocketCode index on the DocketCodeID column (PRIMARY KEY)
    ''' </summary>
    ''' 
    <IndexInfoItem("PK_tblDocketCode", "", True, True, True, "tblDocketCode", "DocketCodeID"), System.ComponentModel.Description("Load a collection based on the PK_tblDocketCode index on the DocketCodeID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedLoadBy")> Public Overridable Function LoadByDocketCodeID(pDocketCodeID As Integer) As Integer
        ' NOLOCK lets SQL Server return rows from uncommitted transactions, so a load can see
        ' changes that are later rolled back. Only the id goes in as a parameter; the field list
        ' and table name are joined into the text.
        Dim sSQL As String = ("SELECT " + GetCSVListofDBFields() + " FROM " + GetTableName() + " WITH (NOLOCK) WHERE DocketCodeID = @DocketCodeID")
        Using cmd As DbCommand = _DB.GetCommand(sSQL)
            cmd.Parameters.Add(_DB.Param("@DocketCodeID", pDocketCodeID))
            ' The result of Load is passed straight back to the caller unchanged.
            LoadByDocketCodeID = Load(cmd)
        End Using
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblDocketCode_DocketCode index on the DocketCode column
    ''' </summary>
    ''' 
    <IndexInfoItem("IX_tblDocketCode_DocketCode", "", False, False, False, "tblDocketCode", "DocketCode"), System.ComponentModel.Description("Load a collection based on the IX_tblDocketCode_DocketCode index on the DocketCode column"), System.ComponentModel.Category("IndexBasedLoadBy")> Public Overridable Function LoadByDocketCode(pDocketCode As String) As Integer
        Dim sSQL As String = ("SELECT " + GetCSVListofDBFields() + " FROM " + GetTableName() + " WITH (NOLOCK) WHERE DocketCode = @DocketCode")
        Using cmd As DbCommand = _DB.GetCommand(sSQL)
            cmd.Parameters.Add(_DB.Param("@DocketCode", pDocketCode))
            LoadByDocketCode = Load(cmd)
        End Using
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblDocketCode_DocketCode_DocketCodeGroup index on the DocketCode,DocketCodeGroup columns
    ''' </summary>
    ''' 
    <IndexInfoItem("IX_tblDocketCode_DocketCode_DocketCodeGroup", "", False, False, False, "tblDocketCode", "DocketCode,DocketCodeGroup"), System.ComponentModel.Description("Load a collection based on the IX_tblDocketCode_DocketCode_DocketCodeGroup index on the DocketCode,DocketCodeGroup columns"), System.ComponentModel.Category("IndexBasedLoadBy")> Public Overridable Function LoadByDocketCodeDocketCodeGroup(pDocketCode As String, pDocketCodeGroup As String) As Integer
        ' A row must match both the code and the group.
        Dim sSQL As String = ("SELECT " + GetCSVListofDBFields() + " FROM " + GetTableName() + " WITH (NOLOCK) WHERE DocketCode = @DocketCode AND DocketCodeGroup = @DocketCodeGroup")
        Using cmd As DbCommand = _DB.GetCommand(sSQL)
            cmd.Parameters.Add(_DB.Param("@DocketCode", pDocketCode))
            cmd.Parameters.Add(_DB.Param("@DocketCodeGroup", pDocketCodeGroup))
            LoadByDocketCodeDocketCodeGroup = Load(cmd)
        End Using
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_CourtID_1 index on the CourtID column
    ''' </summary>
    ''' 
    <IndexInfoItem("IX_CourtID_1", "", False, False, False, "tblDocketCode", "CourtID"), System.ComponentModel.Description("Load a collection based on the IX_CourtID_1 index on the CourtID column"), System.ComponentModel.Category("IndexBasedLoadBy")> Public Overridable Function LoadByCourtID(pCourtID As Integer) As Integer
        Dim sSQL As String = ("SELECT " + GetCSVListofDBFields() + " FROM " + GetTableName() + " WITH (NOLOCK) WHERE CourtID = @CourtID")
        Using cmd As DbCommand = _DB.GetCommand(sSQL)
            cmd.Parameters.Add(_DB.Param("@CourtID", pCourtID))
            LoadByCourtID = Load(cmd)
        End Using
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblDocketCode index on the DocketCodeID column (PRIMARY KEY)
    ''' </summary>
    ''' 
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblDocketCode index on the DocketCodeID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedGetBy")> Public Overridable Function GetByDocketCodeID(pDocketCodeID As Integer) As cDocketCode
        ' This searches only the records already loaded and never queries the database. It returns
        ' Nothing when there is no match, and the first match in collection order when there are
        ' several.
        Return Me.Where(Function(x) x.DocketCodeID = pDocketCodeID).FirstOrDefault
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblDocketCode_DocketCode index on the DocketCode column
    ''' </summary>
    ''' 
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblDocketCode_DocketCode index on the DocketCode column"), System.ComponentModel.Category("IndexBasedGetBy")> Public Overridable Function GetByDocketCode(pDocketCode As String) As cDocketCode
        Return Me.Where(Function(x) x.DocketCode = pDocketCode).FirstOrDefault
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblDocketCode_DocketCode_DocketCodeGroup index on the DocketCode,DocketCodeGroup columns
    ''' </summary>
    ''' 
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblDocketCode_DocketCode_DocketCodeGroup index on the DocketCode,DocketCodeGroup columns"), System.ComponentModel.Category("IndexBasedGetBy")> Public Overridable Function GetByDocketCodeDocketCodeGroup(pDocketCode As String, pDocketCodeGroup As String) As cDocketCode
        ' Both values must match on the same loaded record. A record with the right code but
        ' another group is skipped.
        Return Me.Where(Function(x) x.DocketCode = pDocketCode AndAlso x.DocketCodeGroup = pDocketCodeGroup).FirstOrDefault
    End Function
    ''' <summary>
    ''' This is filled only by assignment to ParentImageLocation. No load in this class sets it.
    ''' </summary>
    Protected _FKP_ImageLocation As cImageLocation = Nothing
    ''' <summary>
    ''' Returns a Single cImageLocation Item from tblImageLocation ((tblImageLocation table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' 
    <System.ComponentModel.Description("Returns a Single cImageLocation Item from tblImageLocation ((tblImageLocation table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblDocketCode", "ImageLocationID", "tblDocketCode", "ImageLocationID", ParentLink:=True, CascadeSave:=True), System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Category("ForeignKeyParent")> Public Overridable Property ParentImageLocation As cImageLocation
        Get
            Return _FKP_ImageLocation
        End Get
        Set(ByVal value As cImageLocation)
            _FKP_ImageLocation = value
        End Set
    End Property
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base is disposed first. After that, the image location and global references are
        ' only dropped, not disposed.
        MyBase.Dispose(disposing)
        _FKP_ImageLocation = Nothing
        _GlobalClass = Nothing
    End Sub
End Class
