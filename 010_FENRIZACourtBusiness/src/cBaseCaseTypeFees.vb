Option Compare Binary
Imports System.Data.SqlClient
Imports System.Data.Common
Imports FENRIZA.SharedRemoting

''' <summary>
''' Contains default fees per case type that should be added to a case during case creation.
''' </summary>
''' <remarks>
''' Collection of cCaseTypeFee objects for tblCaseTypeFee Table - Contains default fees per case type that should be added to a case during case creation.
''' </remarks>
<Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseTypeFee", "Contains default fees per case type that should be added to a case during case creation.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Normal, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseTypeFee", CollectionClassName:="cCaseTypeFees", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
ComponentModel.Description("Collection of cCaseTypeFee objects for tblCaseTypeFee Table - Contains default fees per case type that should be added to a case during case creation.")> _
Public MustInherit Class cBaseCaseTypeFees
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseTypeFee)

#Region " Class Instance Variables "
    Protected _GlobalClass As cGlobal = Nothing
    Protected _FKP_CaseType As cCaseType = Nothing
    Protected _FKP_Fee As cFee = Nothing
#End Region

    ''' <summary>
    ''' Global Class for this collection, or the shared Global Class if none was passed in.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' _GlobalClass is only ever set to a non-shared instance. This therefore falls back to
            ' GlobalsShared when no global was passed, when Nothing was passed, or when the shared
            ' instance itself was passed.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " Constructors "
    ''' <summary>
    ''' Primary Constructor For class that takes the DataBase object and the Global Class as arguments.
    ''' </summary>
    ''' <param name="pDB">DataBase Object</param>
    ''' <param name="pGlobal">Global Class</param>
    ''' <remarks>Shouldn't be called directly, Create Through cGlobal!</remarks>
    Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The shared global is never stored here, so a collection built with it keeps reading
        ' GlobalsShared through GlobalClass instead of holding its own reference.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is assigned only for a database other than DataBaseShared. A shared or Nothing pDB
        ' leaves _DB_ as the base constructor left it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after both assignments, so it already sees the passed database and global.
        Init()
    End Sub
    ''' <summary>
    ''' Warning Empty Constructor.  Always Pass in DBObject and Global Class
    ''' </summary>
    ''' <remarks>Do Not use this constructor!!!!</remarks>
    Public Sub New()
        ' This leaves _GlobalClass Nothing, so GlobalClass resolves to GlobalsShared.
        Init()
    End Sub
#End Region

#Region " Public Class Properties "
    ''' <summary>
    ''' Load a collection based on the PK_tblCaseTypeFee index on the CaseTypeFeeID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseTypeFeeID">Int32</param>
    ''' <remarks>Adds to existing items already in collection!</remarks>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseTypeFee", "", True, True, True, "tblCaseTypeFee", "CaseTypeFeeID"), ComponentModel.Description("Load a collection based on the PK_tblCaseTypeFee index on the CaseTypeFeeID column (PRIMARY KEY)"), ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseTypeFeeID(ByVal pCaseTypeFeeID As Int32) As Integer
        ' The column list and table name are concatenated into the text, but the key value goes in
        ' as a parameter. NOLOCK reads without taking shared locks, so rows from uncommitted
        ' transactions can come back.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseTypeFeeID = @CaseTypeFeeID"
        Dim cmd As DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@CaseTypeFeeID", pCaseTypeFeeID))
        ' Load appends to the items already held, and its return value is passed back unchanged.
        Dim iReturn As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return iReturn
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCaseTypeFee index on the CaseTypeFeeID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseTypeFeeID">Int32</param>
    ''' <returns>cCaseTypeFee or Nothing</returns>
    <ComponentModel.Description("Get an object in this collection based on the PK_tblCaseTypeFee index on the CaseTypeFeeID column (PRIMARY KEY)"), ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseTypeFeeID(ByVal pCaseTypeFeeID As Int32) As cCaseTypeFee
        ' This matches on the CaseTypeFeeID field of items in this collection, so it finds only
        ' what an earlier load brought in.
        Return GetItemByFieldValue("CaseTypeFeeID", pCaseTypeFeeID)
    End Function
#End Region

#Region " Parent Properties "
    ''' <summary>
    ''' Returns a Single cCaseType Item from tblCaseType (Stores case type information.  Not to be confused with Court Types!) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <returns>cCaseType or Nothing</returns>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseTypeFee", "CaseTypeID", "tblCaseTypeFee", "CaseTypeID", ParentLink:=True, CascadeSave:=True), ComponentModel.Description("Returns a Single cCaseType Item from tblCaseType (Stores case type information.  Not to be confused with Court Types!) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ComponentModel.Category("ForeignKeyParent"), ComponentModel.Browsable(False), ComponentModel.ListBindable(False), ComponentModel.Bindable(False)> _
    Public Overridable Property ParentCaseType() As cCaseType
        Get
            ' Nothing here loads the parent. It stays Nothing until a caller sets it when loading
            ' this collection as a child.
            Return _FKP_CaseType
        End Get
        Set(ByVal value As cCaseType)
            _FKP_CaseType = value
        End Set
    End Property
    ''' <summary>
    ''' Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <returns>cFee or Nothing</returns>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseTypeFee", "FeeID", "tblCaseTypeFee", "FeeID", ParentLink:=True, CascadeSave:=True), ComponentModel.Description("Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ComponentModel.Category("ForeignKeyParent"), ComponentModel.Browsable(False), ComponentModel.ListBindable(False), ComponentModel.Bindable(False)> _
    Public Overridable Property ParentFee() As cFee
        Get
            Return _FKP_Fee
        End Get
        Set(ByVal value As cFee)
            _FKP_Fee = value
        End Set
    End Property
#End Region

#Region " DeAllocation "
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first. The parent and global references are then only dropped, not
        ' disposed.
        MyBase.Dispose(disposing)
        _FKP_CaseType = Nothing
        _FKP_Fee = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
