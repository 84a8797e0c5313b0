' Loads and finds rows of tblCaseFeeInterestDisbursement as a collection of
' cCaseFeeInterestDisbursement items. Each LoadBy method builds one parameterized SELECT from the
' base class's field list and table name, runs it through Load and returns Load's result. The
' GetBy methods only search items already loaded, so a LoadBy call must come first. The database
' and global object fall back to the shared ones unless the constructor is given different ones. A
' parent cCaseFeeInterest link is held until Dispose.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel


<Serializable()>
<FENRIZATableInfo("tblCaseFeeInterestDisbursement", "Swing table creating relationship between a casefee's disbursements and a source of interest (CaseFeeInterest)", FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseFeeInterestDisbursement", CollectionClassName:="cCaseFeeInterestDisbursements", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
<Description("Collection of cCaseFeeInterestDisbursement objects for tblCaseFeeInterestDisbursement Table - Swing table creating relationship between a casefee's disbursements and a source of interest (CaseFeeInterest)")>
Partial Public MustInherit Class cBaseCaseFeeInterestDisbursements
    Inherits FENRIZABaseClassCollection(Of cCaseFeeInterestDisbursement)

#Region " Members"

    ''' <summary>
    ''' Stays Nothing when the shared global is meant, so GlobalClass resolves it again on each read
    ''' instead of holding its own copy of the reference.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Filled only through ParentCaseFeeInterest; no method in this class sets it from loaded data.
    ''' </summary>
    Protected _FKP_CaseFeeInterest As cCaseFeeInterest = Nothing
#End Region

#Region " Properties"

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Nothing means "use the shared global", read from CourtDataLayer at each access.
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property
#End Region

#Region " Constructors"

    ''' <summary>
    ''' Constructor Which Passes DB and Global
    ''' </summary>
    ''' <param name="pDB">Database Object to Use</param>
    ''' <param name="pGlobal">Global Object to Use</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        Call MyBase.New(pDB)
        ' Only a global that is not Nothing and differs from the shared one is stored; passing the
        ' shared one gives the same result as passing Nothing.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The same rule applies to the database: _DB_ is set only for a distinct, non-null
        ' database, otherwise the value left by the base constructor stays.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            Me._DB_ = pDB
        End If
        ' Init runs last, after the database and global choices are settled.
        Call Init()

    End Sub
    ''' <summary>
    ''' Constructor for Default (Nothing) of DB, Shared Db will be used
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' No global is stored here, so GlobalClass returns the shared global unless a subclass
        ' sets _GlobalClass.
        Call MyBase.New()
        Call Init()
    End Sub

#End Region

#Region " Index Based LoadBy"

    <IndexInfoItem("PK_tblCaseFeeInterestDisbursement", "", True, True, True, "tblCaseFeeInterestDisbursement", "CaseFeeInterestDisbursementID")>
    <Description("Load a collection based on the PK_tblCaseFeeInterestDisbursement index on the CaseFeeInterestDisbursementID column (PRIMARY KEY)")>
    <Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByCaseFeeInterestDisbursementID(ByVal pCaseFeeInterestDisbursementID As Integer) As Integer
        ' Only the field list and table name are joined into the text; the key goes in as
        ' @CaseFeeInterestDisbursementID. The NOLOCK hint reads without waiting on locks, so rows
        ' from uncommitted transactions can appear.
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseFeeInterestDisbursementID = @CaseFeeInterestDisbursementID"
        Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
        cmd.Parameters.Add(MyBase._DB.Param("@CaseFeeInterestDisbursementID", pCaseFeeInterestDisbursementID))
        ' Load's return value is passed back unchanged, and the command is disposed once Load
        ' returns.
        Dim count As Integer = Load(cmd)
        cmd.Dispose()
        Return count
    End Function

    <IndexInfoItem("IX_tblCaseFeeInterestDisbursement_CaseFeeInterestID", "", False, False, False, "tblCaseFeeInterestDisbursement", "CaseFeeInterestID")>
    <Description("Load a collection based on the IX_tblCaseFeeInterestDisbursement_CaseFeeInterestID index on the CaseFeeInterestID column")>
    <Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByCaseFeeInterestID(ByVal pCaseFeeInterestID As Integer) As Integer
        ' This index is not unique, so one call can load many rows, for example all disbursement
        ' links of one interest source.
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseFeeInterestID = @CaseFeeInterestID"
        Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
        cmd.Parameters.Add(MyBase._DB.Param("@CaseFeeInterestID", pCaseFeeInterestID))
        Dim count As Integer = Load(cmd)
        cmd.Dispose()
        Return count
    End Function

    <IndexInfoItem("IX_tblCaseFeeInterestDisbursement_InterestTypeDisbursementID", "", False, False, False, "tblCaseFeeInterestDisbursement", "InterestTypeDisbursementID")>
    <Description("Load a collection based on the IX_tblCaseFeeInterestDisbursement_InterestTypeDisbursementID index on the InterestTypeDisbursementID column")>
    <Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByInterestTypeDisbursementID(ByVal pInterestTypeDisbursementID As Integer) As Integer
        ' This index is also not unique; the query differs from the others only in its filter
        ' column.
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE InterestTypeDisbursementID = @InterestTypeDisbursementID"
        Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
        cmd.Parameters.Add(MyBase._DB.Param("@InterestTypeDisbursementID", pInterestTypeDisbursementID))
        Dim count As Integer = Load(cmd)
        cmd.Dispose()
        Return count
    End Function

#End Region

#Region " Index Based GetBy"

    <Description("Get an object in this collection based on the PK_tblCaseFeeInterestDisbursement index on the CaseFeeInterestDisbursementID column (PRIMARY KEY)")>
    <Category("IndexBasedGetBy")>
    Public Overridable Function GetByCaseFeeInterestDisbursementID(ByVal pCaseFeeInterestDisbursementID As Integer) As cCaseFeeInterestDisbursement
        ' Searches items already in the collection by field name and sends no query to the
        ' database; a LoadBy call must fill the collection first.
        Return GetItemByFieldValue("CaseFeeInterestDisbursementID", pCaseFeeInterestDisbursementID)
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseFeeInterestDisbursement_CaseFeeInterestID index on the CaseFeeInterestID column")>
    <Category("IndexBasedGetBy")>
    Public Overridable Function GetByCaseFeeInterestID(ByVal pCaseFeeInterestID As Integer) As cCaseFeeInterestDisbursement
        ' Several loaded items can share a CaseFeeInterestID, but only one item is returned, as
        ' chosen by GetItemByFieldValue.
        Return GetItemByFieldValue("CaseFeeInterestID", pCaseFeeInterestID)
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseFeeInterestDisbursement_InterestTypeDisbursementID index on the InterestTypeDisbursementID column")>
    <Category("IndexBasedGetBy")>
    Public Overridable Function GetByInterestTypeDisbursementID(ByVal pInterestTypeDisbursementID As Integer) As cCaseFeeInterestDisbursement
        ' Like the other GetBy methods, this searches only loaded items, and one item is returned
        ' even when several match.
        Return GetItemByFieldValue("InterestTypeDisbursementID", pInterestTypeDisbursementID)
    End Function

#End Region

#Region " Foreign Key Parents"

    <Description("Returns a Single cCaseFeeInterest Item from tblCaseFeeInterest (Stores information about sources of interest for a casefee.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
    <ForeignKeyTable("tblCaseFeeInterestDisbursement", "CaseFeeInterestID", "tblCaseFeeInterestDisbursement", "CaseFeeInterestID", ParentLink:=True, CascadeSave:=True)>
    <Bindable(False)>
    <ListBindable(False)>
    <Browsable(False)>
    <Category("ForeignKeyParent")>
    Public Overridable Property ParentCaseFeeInterest() As cCaseFeeInterest
        Get
            ' Returns only what was assigned; reading it does not load the parent.
            Return _FKP_CaseFeeInterest
        End Get
        Set(ByVal value As cCaseFeeInterest)
            _FKP_CaseFeeInterest = value
        End Set
    End Property

#End Region

#Region " Dispose"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base disposal runs first, then the parent and global references are cleared, so the
        ' collection no longer keeps those objects reachable.
        MyBase.Dispose(disposing)
        _FKP_CaseFeeInterest = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
