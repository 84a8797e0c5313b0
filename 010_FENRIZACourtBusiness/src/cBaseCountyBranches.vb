Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable()> _
<FENRIZATableInfo("tblCountyBranch", "Stores county branch office information.", FENRIZATableInfo.eClassType.AdminTable, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCountyBranch", CollectionClassName:="cCountyBranches", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cCountyBranch objects for tblCountyBranch Table - Stores county branch office information.")> _
Public MustInherit Class cBaseCountyBranches
    Inherits FENRIZABaseClassCollection(Of cCountyBranch)

    Protected _GlobalClass As cGlobal = Nothing
    Protected _FKP_CountyBranch As cCountyBranch = Nothing

#Region "Class Code"

#End Region

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    ''' <summary>
    ''' Create a new Collection with a specific, potentially shared connection (DB) and a specific, potentially shared Global Class.
    ''' </summary>
    ''' <param name="pDB">FENRIZADataBase Instance to share</param> 
    ''' <param name="pGlobal">Instance of cGlobal to share</param> 
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A null global, or the shared one itself, is not stored, so GlobalClass keeps reading
        ' CourtDataLayer.GlobalsShared instead of a private copy.
        If pGlobal IsNot Nothing AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        ' A null or shared connection is not assigned here, leaving _DB_ as the base constructor
        ' set it.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs only after the global and connection fields are settled.
        Init()
    End Sub

    ''' <summary>
    ''' Create a new object with it's own private connection (DB).  An instance of cGlobal will be shared with caller.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' Load a collection based on the PK_tblCountyBranch index on the CountyBranchID column (PRIMARY KEY)
    ''' </summary>
    <IndexInfoItem("PK_tblCountyBranch", "", True, True, True, "tblCountyBranch", "CountyBranchID")> _
    <Category("IndexBasedLoadBy")> _
    <Description("Load a collection based on the PK_tblCountyBranch index on the CountyBranchID column (PRIMARY KEY)")> _
    Public Overridable Function LoadByCountyBranchID(pCountyBranchID As Int32) As Int32
        ' Only the ID is passed as a parameter; NOLOCK lets the read see uncommitted rows.
        Dim mSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CountyBranchID = @CountyBranchID"
        Dim mDBCommand As DbCommand = _DB.GetCommand(mSQL)
        mDBCommand.Parameters.Add(_DB.Param("@CountyBranchID", pCountyBranchID))
        ' The count returned is whatever Load reports for this command.
        LoadByCountyBranchID = Load(mDBCommand)
        mDBCommand.Dispose()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCountyBranch index on the CountyBranchID column (PRIMARY KEY)
    ''' </summary>
    <Category("IndexBasedGetBy")> _
    <Description("Get an object in this collection based on the PK_tblCountyBranch index on the CountyBranchID column (PRIMARY KEY)")> _
    Public Overridable Function GetByCountyBranchID(pCountyBranchID As Int32) As cCountyBranch
        ' A Nothing result passes through DirectCast as Nothing, so callers must check it.
        Return DirectCast(GetItemByFieldValue("CountyBranchID", pCountyBranchID), cCountyBranch)
    End Function

    ''' <summary>
    ''' Returns a Single cCountyBranch Item from tblCountyBranch (Stores county branch office information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <Bindable(False)> _
    <ListBindable(False)> _
    <Browsable(False)> _
    <Category("ForeignKeyParent")> _
    <ForeignKeyTable("tblCountyBranch", "CountyBranchID", "tblCountyBranch", "CountyBranchID", ParentLink:=True, CascadeSave:=True)> _
    <Description("Returns a Single cCountyBranch Item from tblCountyBranch (Stores county branch office information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    Public Overridable Property ParentCountyBranch() As cCountyBranch
        Get
            ' Stays Nothing unless a parent branch of the same table was assigned, since the key
            ' points from tblCountyBranch to itself.
            Return _FKP_CountyBranch
        End Get
        Set(ByVal pValue As cCountyBranch)
            _FKP_CountyBranch = pValue
        End Set
    End Property

    ''' <summary>
    ''' The base collection is disposed first, then the parent and global references are dropped.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_CountyBranch = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
