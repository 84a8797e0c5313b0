''' <summary>
''' Collection of cCaseRearrest objects for tblCaseRearrest Table - Stores information related to Case Rearrests
''' </summary>
''' <remarks></remarks>
<Serializable, SharedRemoting.Attributes.FENRIZATableInfo("tblCaseRearrest", "Stores information related to Case Rearrests", SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseRearrest", CollectionClassName:="cCaseRearrests", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), ComponentModel.Description("Collection of cCaseRearrest objects for tblCaseRearrest Table - Stores information related to Case Rearrests")> _
Public MustInherit Class cBaseCaseRearrests
    Inherits SharedRemoting.FENRIZABaseClassCollection(Of cCaseRearrest)

#Region " Public Properties "
    Protected _GlobalClass As cGlobal = Nothing 'Used to store a reference to the global object associated with this table

    ''' <summary>
    ''' Returns a cGlobal object, if this class was not instantiated with a pointer to a global object list, then the default GlobalClass will be returned.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A null _GlobalClass means no per-instance global was supplied, so callers always
            ' get a usable cGlobal rather than Nothing.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property
#End Region
#Region " Constructors / Desctructor / Init "
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The shared global is never stored here; keeping _GlobalClass Nothing in that case
        ' sends the getter to GlobalsShared, so both paths resolve to the same object.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' A null or shared database leaves _DB_ as the base constructor set it; only a
        ' distinct database replaces it for this instance.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after the global and database are chosen, so anything it does sees this
        ' instance's values rather than the shared ones.
        Init()
    End Sub
    Public Sub New()
        MyBase.New()
        Init()
    End Sub
#End Region
#Region " Standard Index Based Loaders / Getters "
    ''' <summary>
    ''' Load a collection based on the IX_tblCaseRearrest_CaseID index on the CaseID column
    ''' </summary>
    ''' <param name="pCaseID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseRearrest_CaseID", "", False, False, False, "tblCaseRearrest", "CaseID"), ComponentModel.Description("Load a collection based on the IX_tblCaseRearrest_CaseID index on the CaseID column"), ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseID(ByVal pCaseID As Integer) As Integer
        Dim strSQL As String
        'tblCaseRearrest
        strSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
        Dim pDBC As Common.DbCommand = _DB.GetCommand(strSQL)

        'tblCaseRearrest
        pDBC.Parameters.Add(_DB.Param("@CaseID", pCaseID))
        ' The base Load result is handed back to the caller unchanged, and the command is
        ' released only after Load returns.
        Dim iRetVal As Integer = MyBase.Load(pDBC)
        pDBC.Dispose()

        Return iRetVal

    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblCaseRearrest_CaseProcessActionID index on the CaseProcessActionID column
    ''' </summary>
    ''' <param name="pCaseProcessActionID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseRearrest_CaseProcessActionID", "", False, False, False, "tblCaseRearrest", "CaseProcessActionID"), ComponentModel.Description("Load a collection based on the IX_tblCaseRearrest_CaseProcessActionID index on the CaseProcessActionID column"), ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseProcessActionID(ByVal pCaseProcessActionID As Integer) As Integer
        Dim strSQL As String
        'tblCaseRearrest
        strSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseProcessActionID = @CaseProcessActionID"
        Dim pDBC As Common.DbCommand = _DB.GetCommand(strSQL)

        'tblCaseRearrest
        pDBC.Parameters.Add(_DB.Param("@CaseProcessActionID", pCaseProcessActionID))
        Dim iRetVal As Integer = MyBase.Load(pDBC)
        pDBC.Dispose()

        Return iRetVal

    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblCaseRearrest_CaseReopenID index on the CaseReopenID column
    ''' </summary>
    ''' <param name="pCaseReopenID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseRearrest_CaseReopenID", "", False, False, False, "tblCaseRearrest", "CaseReopenID"), ComponentModel.Description("Load a collection based on the IX_tblCaseRearrest_CaseReopenID index on the CaseReopenID column"), ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseReopenID(ByVal pCaseReopenID As Integer) As Integer
        Dim strSQL As String
        'tblCaseRearrest
        strSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseReopenID = @CaseReopenID"
        Dim pDBC As Common.DbCommand = _DB.GetCommand(strSQL)

        'tblCaseRearrest
        pDBC.Parameters.Add(_DB.Param("@CaseReopenID", pCaseReopenID))
        Dim iRetVal As Integer = MyBase.Load(pDBC)
        pDBC.Dispose()

        Return iRetVal

    End Function
    ''' <summary>
    ''' Load a collection based on the PK_tblCaseRearrest index on the CaseRearrestID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseRearrestID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseRearrest", "", True, True, True, "tblCaseRearrest", "CaseRearrestID"), ComponentModel.Description("Load a collection based on the PK_tblCaseRearrest index on the CaseRearrestID column (PRIMARY KEY)"), ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseRearrestID(ByVal pCaseRearrestID As Integer) As Integer
        Dim strSQL As String
        'tblCaseRearrest
        strSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseRearrestID = @CaseRearrestID"
        Dim pDBC As Common.DbCommand = _DB.GetCommand(strSQL)

        'tblCaseRearrest
        pDBC.Parameters.Add(_DB.Param("@CaseRearrestID", pCaseRearrestID))
        Dim iRetVal As Integer = MyBase.Load(pDBC)
        pDBC.Dispose()

        Return iRetVal

    End Function
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseRearrest_CaseID index on the CaseID column
    ''' </summary>
    ''' <param name="pCaseID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ComponentModel.Description("Get an object in this collection based on the IX_tblCaseRearrest_CaseID index on the CaseID column"), ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseID(ByVal pCaseID As Integer) As cCaseRearrest
        ' The search covers only items already in this collection; call a LoadBy method first
        ' or nothing is found. A case can have several rearrests, but only one cCaseRearrest
        ' is returned.
        Return Me.GetItemByFieldValue("CaseID", pCaseID)
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseRearrest_CaseProcessActionID index on the CaseProcessActionID column
    ''' </summary>
    ''' <param name="pCaseProcessActionID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ComponentModel.Description("Get an object in this collection based on the IX_tblCaseRearrest_CaseProcessActionID index on the CaseProcessActionID column"), ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseProcessActionID(ByVal pCaseProcessActionID As Integer) As cCaseRearrest
        ' Searches loaded items only; with several matching rearrests a single item is
        ' returned.
        Return Me.GetItemByFieldValue("CaseProcessActionID", pCaseProcessActionID)
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseRearrest_CaseReopenID index on the CaseReopenID column
    ''' </summary>
    ''' <param name="pCaseReopenID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ComponentModel.Description("Get an object in this collection based on the IX_tblCaseRearrest_CaseReopenID index on the CaseReopenID column"), ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseReopenID(ByVal pCaseReopenID As Integer) As cCaseRearrest
        ' Searches loaded items only; with several matching rearrests a single item is
        ' returned.
        Return Me.GetItemByFieldValue("CaseReopenID", pCaseReopenID)
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCaseRearrest index on the CaseRearrestID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseRearrestID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ComponentModel.Description("Get an object in this collection based on the PK_tblCaseRearrest index on the CaseRearrestID column (PRIMARY KEY)"), ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseRearrestID(ByVal pCaseRearrestID As Integer) As cCaseRearrest
        ' Searches loaded items only; the primary key makes at most one match possible.
        Return Me.GetItemByFieldValue("CaseRearrestID", pCaseRearrestID)
    End Function
#End Region
#Region " FK Parent Property Returns "
    ''' <summary>
    ''' Returns a single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value></value>
    ''' <remarks>FK to tblCase_tblCaseRearrest_FK1</remarks>
    <SharedRemoting.Attributes.ForeignKeyTable("tblCaseRearrest", "CaseID", "tblCaseRearrest", "CaseID", ParentLink:=True, CascadeSave:=True), ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), ComponentModel.Category("ForeignKeyParent")> Public Overridable Property ParentCase() As cCase
        Get
            ' This stays Nothing unless the collection was loaded as a child of a case or the
            ' property was set directly.
            Return _FKP_Case
        End Get
        Set(ByVal value As cCase)
            _FKP_Case = value
        End Set
    End Property
    Protected _FKP_Case As cCase = Nothing
#End Region
#Region " Code Generated Dispose "
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base dispose runs first. Clearing the references afterwards stops this
        ' collection from keeping the parent case and a non-shared global alive.
        MyBase.Dispose(disposing)
        _FKP_Case = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region


End Class
