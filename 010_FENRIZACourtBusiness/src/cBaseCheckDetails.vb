''' <summary>
''' A base collection class for rows of tblCheckDetail, kept as cCheckDetail items. The LoadBy
''' methods fill it from the database: each builds a parameterized SELECT over one column, runs it
''' through the inherited Load, and returns whatever Load returns. The GetBy methods never touch the
''' database; they search only the items already loaded and return the first match or Nothing. Both
''' constructors finish by calling Init after the global and database references are settled. An
''' optional parent cCheck reference and a per-instance global object are held as state and released
''' on Dispose.
''' </summary>
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCheckDetail", "Contains detailed linking information about the reason a check was made out for.", SharedRemoting.Attributes.FENRIZATableInfo.eClassType.eCollectionClass, SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.eCollection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCheckDetail", CollectionClassName:="cCheckDetails", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCheckDetail objects for tblCheckDetail Table - Contains detailed linking information about the reason a check was made out for.")> _
Public MustInherit Class cBaseCheckDetails
    Inherits SharedRemoting.FENRIZABaseClassCollection(Of cCheckDetail)

    '<<< Local Full Object Pointer Variables for ForeignKeyParent Types >>>
    Protected _FKP_Check As cCheck = Nothing

    '<<< Local Copy of Global Class >>>
    Protected _GlobalClass As cGlobal = Nothing

#Region "GlobalClass"
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A global object stored by the constructor wins; otherwise the shared global is used,
            ' so callers never need to know which constructor ran.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                ' This is reached when the constructor got Nothing or the shared global itself,
                ' because in those cases nothing is stored in _GlobalClass.
                Return GlobalsShared
            End If
        End Get
    End Property
#End Region 'GlobalClass

#Region "Constructors"
    '<<< Constructor Requiring FENRIZADataBase >>>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB first, so the database is handed to the base before
        ' any local assignment happens.
        MyBase.New(pDB)
        'Engage global object (can be used in final classpart)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            ' The global is stored only when it differs from the shared one, which keeps
            ' _GlobalClass Nothing in the common case and lets GlobalClass fall back to
            ' GlobalsShared.
            _GlobalClass = pGlobal
        End If
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            ' The database is kept in _DB_ only when it is neither Nothing nor DataBaseShared,
            ' mirroring the rule used for the global object just above.
            _DB_ = pDB
        End If
        ' Init runs last, so anything it does can already see the chosen global object and
        ' database.
        Init()
    End Sub

    '<<< Default Constructor >>>
    Public Sub New()
        MyBase.New()
        ' This constructor stores no global or database, so GlobalClass returns GlobalsShared for
        ' an instance built this way.
        Init()
    End Sub
#End Region 'Constructors

#Region "LoadBy Methods - Agregrate"

#Region "IX_tblCheckDetail_BondID - BondID"
    <System.ComponentModel.Description("Load a collection based on the IX_tblCheckDetail_BondID index on the BondID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <SharedRemoting.Attributes.IndexInfoItem("IX_tblCheckDetail_BondID", "", False, False, False, "tblCheckDetail", "BondID")> _
    Public Overridable Function LoadByBondID(ByVal pBondID As Int32) As Int32

        ' The column list and table name come from the inherited helpers, so the query follows the
        ' item's field list; WITH (NOLOCK) is the SQL Server hint that reads without taking shared
        ' locks, so rows still being written by other transactions can appear.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & _
                               " WITH (NOLOCK) WHERE BondID = @BondID"
        Dim dbcmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        ' The key is passed as a parameter instead of being joined into the SQL text, so only the
        ' column name is fixed in the string.
        dbcmd.Parameters.Add(_DB.Param("@BondID", pBondID))
        ' Load executes the prepared command, and its Int32 result is handed straight back to the
        ' caller of LoadByBondID.
        Dim returnValue As Int32 = Load(dbcmd)
        ' The command is disposed as soon as Load returns, so it is not kept between calls; each
        ' LoadBy call builds a fresh one.
        dbcmd.Dispose()
        Return returnValue
    End Function
#End Region

#Region "IX_tblCheckDetail_CaseID - CaseID"
    <System.ComponentModel.Description("Load a collection based on the IX_tblCheckDetail_CaseID index on the CaseID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <SharedRemoting.Attributes.IndexInfoItem("IX_tblCheckDetail_CaseID", "", False, False, False, "tblCheckDetail", "CaseID")> _
    Public Overridable Function LoadByCaseID(ByVal pCaseID As Int32) As Int32

        ' Same query shape as LoadByBondID, filtered on CaseID; several rows may match, since this
        ' index is not marked unique.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & _
                               " WITH (NOLOCK) WHERE CaseID = @CaseID"
        Dim dbcmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        dbcmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
        Dim returnValue As Int32 = Load(dbcmd)
        dbcmd.Dispose()
        Return returnValue
    End Function
#End Region

#Region "IX_tblCheckDetail_CheckID - CheckID"
    <System.ComponentModel.Description("Load a collection based on the IX_tblCheckDetail_CheckID index on the CheckID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <SharedRemoting.Attributes.IndexInfoItem("IX_tblCheckDetail_CheckID", "", False, False, False, "tblCheckDetail", "CheckID")> _
    Public Overridable Function LoadByCheckID(ByVal pCheckID As Int32) As Int32

        ' Filters on CheckID, the column that links detail rows to a check, which is the same link
        ' ParentCheck describes.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & _
                               " WITH (NOLOCK) WHERE CheckID = @CheckID"
        Dim dbcmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        dbcmd.Parameters.Add(_DB.Param("@CheckID", pCheckID))
        Dim returnValue As Int32 = Load(dbcmd)
        dbcmd.Dispose()
        Return returnValue
    End Function
#End Region

#Region "IX_tblCheckDetail_OriginatingTransactionID - OriginatingTransactionID"
    <System.ComponentModel.Description("Load a collection based on the IX_tblCheckDetail_OriginatingTransactionID index on the OriginatingTransactionID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <SharedRemoting.Attributes.IndexInfoItem("IX_tblCheckDetail_OriginatingTransactionID", "", False, False, False, "tblCheckDetail", "OriginatingTransactionID")> _
    Public Overridable Function LoadByOriginatingTransactionID(ByVal pOriginatingTransactionID As Int32) As Int32

        ' Same pattern, filtered on OriginatingTransactionID.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & _
                               " WITH (NOLOCK) WHERE OriginatingTransactionID = @OriginatingTransactionID"
        Dim dbcmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        dbcmd.Parameters.Add(_DB.Param("@OriginatingTransactionID", pOriginatingTransactionID))
        Dim returnValue As Int32 = Load(dbcmd)
        dbcmd.Dispose()
        Return returnValue
    End Function
#End Region

#Region "IX_tblCheckDetail_RestitutionID - RestitutionDetailID"
    <System.ComponentModel.Description("Load a collection based on the IX_tblCheckDetail_RestitutionID index on the RestitutionDetailID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <SharedRemoting.Attributes.IndexInfoItem("IX_tblCheckDetail_RestitutionID", "", False, False, False, "tblCheckDetail", "RestitutionDetailID")> _
    Public Overridable Function LoadByRestitutionDetailID(ByVal pRestitutionDetailID As Int32) As Int32

        ' The column here is RestitutionDetailID, even though the index name says RestitutionID;
        ' the SQL and the parameter both use RestitutionDetailID.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & _
                               " WITH (NOLOCK) WHERE RestitutionDetailID = @RestitutionDetailID"
        Dim dbcmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        dbcmd.Parameters.Add(_DB.Param("@RestitutionDetailID", pRestitutionDetailID))
        Dim returnValue As Int32 = Load(dbcmd)
        dbcmd.Dispose()
        Return returnValue
    End Function
#End Region

#Region "PK_tblCheckDetail - CheckDetailID"
    <System.ComponentModel.Description("Load a collection based on the PK_tblCheckDetail index on the CheckDetailID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <SharedRemoting.Attributes.IndexInfoItem("PK_tblCheckDetail", "", True, True, True, "tblCheckDetail", "CheckDetailID")> _
    Public Overridable Function LoadByCheckDetailID(ByVal pCheckDetailID As Int32) As Int32

        ' The primary-key lookup uses the same Load path as the other LoadBy methods, so a single
        ' matching row still arrives as a collection.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & _
                               " WITH (NOLOCK) WHERE CheckDetailID = @CheckDetailID"
        Dim dbcmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        dbcmd.Parameters.Add(_DB.Param("@CheckDetailID", pCheckDetailID))
        Dim returnValue As Int32 = Load(dbcmd)
        dbcmd.Dispose()
        Return returnValue
    End Function
#End Region

#End Region 'LoadBy Methods - Agregrate

#Region "GetBy Methods"

#Region "IX_tblCheckDetail_BondID - BondID"
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCheckDetail_BondID index on the BondID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByBondID(ByVal pBondID As Int32) As cCheckDetail
        ' Only items already in the collection are searched. For example, after LoadByCheckID(5),
        ' GetByBondID(9) returns the first item with CheckID 5 and BondID 9, or Nothing if none of
        ' them has that bond.
        Return (From c As cCheckDetail In Me Where c.BondID = pBondID).FirstOrDefault()
    End Function
#End Region

#Region "IX_tblCheckDetail_CaseID - CaseID"
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCheckDetail_CaseID index on the CaseID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseID(ByVal pCaseID As Int32) As cCheckDetail
        ' When several loaded items share a CaseID, the first one in collection order is returned
        ' and the rest are ignored.
        Return (From c As cCheckDetail In Me Where c.CaseID = pCaseID).FirstOrDefault()
    End Function
#End Region

#Region "IX_tblCheckDetail_CheckID - CheckID"
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCheckDetail_CheckID index on the CheckID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCheckID(ByVal pCheckID As Int32) As cCheckDetail
        Return (From c As cCheckDetail In Me Where c.CheckID = pCheckID).FirstOrDefault()
    End Function
#End Region

#Region "IX_tblCheckDetail_OriginatingTransactionID - OriginatingTransactionID"
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCheckDetail_OriginatingTransactionID index on the OriginatingTransactionID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByOriginatingTransactionID(ByVal pOriginatingTransactionID As Int32) As cCheckDetail
        ' An empty collection gives Nothing, so callers must test the result before using it.
        Return (From c As cCheckDetail In Me Where c.OriginatingTransactionID = pOriginatingTransactionID).FirstOrDefault()
    End Function
#End Region

#Region "IX_tblCheckDetail_RestitutionID - RestitutionDetailID"
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCheckDetail_RestitutionID index on the RestitutionDetailID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByRestitutionDetailID(ByVal pRestitutionDetailID As Int32) As cCheckDetail
        ' This matches on the item's RestitutionDetailID property, the same column
        ' LoadByRestitutionDetailID queries.
        Return (From c As cCheckDetail In Me Where c.RestitutionDetailID = pRestitutionDetailID).FirstOrDefault()
    End Function
#End Region

#Region "PK_tblCheckDetail - CheckDetailID"
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCheckDetail index on the CheckDetailID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCheckDetailID(ByVal pCheckDetailID As Int32) As cCheckDetail
        ' The key is the primary key, so at most one loaded item should match, but the search is
        ' still a linear scan over the collection.
        Return (From c As cCheckDetail In Me Where c.CheckDetailID = pCheckDetailID).FirstOrDefault()
    End Function
#End Region

#End Region 'GetBy Methods

#Region "Parent(Parent) Full Object Properties"
    <System.ComponentModel.Description("Returns a Single cCheck Item from tblCheck (Contains data regarding Checks that will be printed or need to be made out.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <SharedRemoting.Attributes.ForeignKeyTable("tblCheckDetail", "CheckID", "tblCheckDetail", "CheckID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCheck() As cCheck
        Get
            ' Returns Nothing unless something has assigned the parent; no loading happens here.
            Return _FKP_Check
        End Get
        Set(ByVal value As cCheck)
            ' Only the reference is stored; the items' CheckID values are not changed to match the
            ' new parent.
            _FKP_Check = value
        End Set
    End Property
#End Region 'ParentCheck

#Region "Dispose Methods"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base collection is disposed first, and only then are the local references cleared.
        MyBase.Dispose(disposing)
        ' Dropping the parent and global references lets a disposed collection no longer hold
        ' those objects alive.
        _FKP_Check = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region 'Dispose Methods
End Class
