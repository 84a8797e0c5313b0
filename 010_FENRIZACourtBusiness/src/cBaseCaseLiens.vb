Imports System
Imports System.Data.Common
Imports System.Data.SqlClient
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Utils


<FENRIZATableInfo("tblCaseLien", "Stores info regatrding Lien Judgements applied to a case", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseLien", CollectionClassName:="cCaseLiens", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCaseLien objects for tblCaseLien Table - Stores info regatrding Lien Judgements applied to a case"), Serializable()> _
Public MustInherit Class cBaseCaseLiens
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseLien)

#Region "Class Level Variables"

    Protected Shadows _GlobalClass As cGlobal = Nothing
    Protected _FKP_Case As cCase = Nothing

#End Region

#Region "Properties"

#Region "Global Related"

    ''' <summary>
    ''' Falls back to CourtDataLayer.GlobalsShared when no separate global was kept, so reads follow
    ''' the shared instance by default.
    ''' </summary>
    Public Shadows ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#End Region

#Region "Constructors / Destructors"

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB)
        ' Only a global that is not Nothing and not the shared one is kept, so passing the shared
        ' global leaves the field empty and reads use the fallback.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then Me._GlobalClass = pGlobal
        ' _DB_ is set only for a database that is neither Nothing nor the shared one; otherwise
        ' the value from MyBase.New stays.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then Me._DB_ = pDB
        ' Init runs after both fields are set, so it sees any per-instance global and database.
        Init()
    End Sub
    ''' <summary>
    ''' Leaves both the global and the database on the shared instances.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub
#End Region

#Region "Public Get's / LoadBy's"
    ''' <summary>
    ''' Load a collection based on the IX_tblCaseLien_LienDate index on the LienDate column
    ''' </summary>
    ''' <param name="pLienDate">Search value for column LienDate (Index is not unique so multiple objects may be returned in the collection)</param>
    ''' <returns>Object Count added to the collection</returns>
    ''' <remarks></remarks>
    <IndexInfoItem("IX_tblCaseLien_LienDate", "", False, False, False, "tblCaseLien", "LienDate")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCaseLien_LienDate index on the LienDate column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByLienDate(ByVal pLienDate As DateTime) As Integer
        Dim sSQL As String

        ' The field list and table name come from the class and only the date is a parameter.
        ' NOLOCK reads can include uncommitted rows. Equality means the time part of LienDate must
        ' match exactly.
        sSQL = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE LienDate = @LienDate"
        Dim oCMD As DbCommand = _DB.GetCommand(sSQL)
        oCMD.Parameters.Add(_DB.Param("@LienDate", pLienDate))
        ' The count returned is the number of objects Load added, which can be more than one for
        ' the same date.
        LoadByLienDate = Me.Load(oCMD)
        oCMD.Dispose()

    End Function
    ''' <summary>
    ''' Load a collection based on the PK_tblCaseLien index on the CaseLienID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseLienID">Search value for column CaseLienID</param>
    ''' <returns>Object Count added to the collection</returns>
    ''' <remarks></remarks>
    <IndexInfoItem("PK_tblCaseLien", "", True, True, True, "tblCaseLien", "CaseLienID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblCaseLien index on the CaseLienID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseLienID(ByVal pCaseLienID As Int32) As Integer
        Dim sSQL As String

        ' CaseLienID is the primary key, so this adds at most one row.
        sSQL = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseLienID = @CaseLienID"
        Dim oCMD As DbCommand = _DB.GetCommand(sSQL)
        oCMD.Parameters.Add(_DB.Param("@CaseLienID", pCaseLienID))
        LoadByCaseLienID = Me.Load(oCMD)
        oCMD.Dispose()

    End Function


    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseLien_LienDate index on the LienDate column
    ''' </summary>
    ''' <param name="pLienDate">Search value for column LienDate (Index is not unique so multiple objects may be returned in the collection)</param>
    ''' <returns>Object found by the index keys (Will return nothing if object does not exist in the collection)</returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseLien_LienDate index on the LienDate column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByLienDate(ByVal pLienDate As DateTime) As cCaseLien
        ' Returns a single item even though several liens can share one date, and returns Nothing
        ' when none match.
        GetByLienDate = MyBase.GetItemByFieldValue("LienDate", pLienDate)
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCaseLien index on the CaseLienID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseLienID">Search value for column CaseLienID</param>
    ''' <returns>Object found by the index keys (Will return nothing if object does not exist in the collection)</returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseLien index on the CaseLienID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseLienID(ByVal pCaseLienID As Int32) As cCaseLien
        GetByCaseLienID = MyBase.GetItemByFieldValue("CaseLienID", pCaseLienID)
    End Function

    <System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblCaseLien", "CaseID", "tblCaseLien", "CaseID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCase() As cCase
        Get
            Return Me._FKP_Case
        End Get
        Set(ByVal value As cCase)
            Me._FKP_Case = value
        End Set
    End Property

#End Region

#Region "Protected/Private Shared/Static Methods"

#End Region

#Region "Protected/Private methods"

#End Region

#Region "Public Shared/Static Methods"


#End Region

#Region "Public Methods"

#End Region

#Region "Framework Functions/Methods"

#Region "Dispose Overrides"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' References to the case and global are cleared after the base dispose so the disposed
        ' collection no longer holds them.
        Me._FKP_Case = Nothing
        Me._GlobalClass = Nothing
    End Sub

#End Region

#End Region

End Class
