Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Common


''' <summary>
''' Collection of cCaseFileTrail objects for tblCaseFileTrail Table - Table keeps track of the movement of the physical case files.
''' </summary>
''' <remarks>
''' </remarks>
'''    Table keeps track of the movement of the physical case files.
'''    CREATE TABLE [dbo].[tblCaseFileTrail](
'''    	[CaseFileTrailID] [int] IDENTITY(1,1) NOT NULL,
'''    	[CaseID] [int] NOT NULL,
'''    	[FromCaseFileLocationID] [int] NULL,
'''    	[ToCaseFileLocationID] [int] NOT NULL,
'''    	[CheckInDate] [datetime] NOT NULL,
'''    	[CheckInEmployeeID] [int] NOT NULL,
'''    	[CheckInNotes] [varchar](100) NULL,
'''    	[CheckOutDate] [datetime] NULL,
'''    	[CheckOutEmployeeID] [int] NULL,
'''    	[ExpectedCheckInDate] [datetime] NULL,
'''     CONSTRAINT [PK_tblCaseFileTrail] PRIMARY KEY CLUSTERED 
'''    (
'''    	[CaseFileTrailID] ASC
'''    ) With (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
'''    ) ON [PRIMARY]
<Serializable(), _
FENRIZATableInfo("tblCaseFileTrail", "Table keeps track of the movement of the physical case files.", FENRIZATableInfo.eClassType.ClassTable, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseFileTrail",  _
    CollectionClassName:="cCaseFileTrails", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
Description("Collection of cCaseFileTrail objects for tblCaseFileTrail Table - Table keeps track of the movement of the physical case files.")>  _
Public MustInherit Class cBaseCaseFileTrails
    Inherits FENRIZABaseClassCollection(Of cCaseFileTrail)

    ''' <summary>
    ''' Nothing means "use GlobalsShared". The constructor stores a global here only when it is a
    ''' different instance, so GlobalClass follows the shared global by default.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' The From and To location parents have the same type, so each foreign key column keeps its
    ''' own field. Swapping them would swap the source and destination of a move.
    ''' </summary>
    Protected _FKP_CaseFileLocationFromFromCaseFileLocationID As cCaseFileLocation = Nothing
    Protected _FKP_Case As cCase = Nothing
    Protected _FKP_CaseFileLocationFromToCaseFileLocationID As cCaseFileLocation = Nothing


    ''' <summary>
    ''' Returns the value of the global class that the business layer is connected to.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' This falls back on every read rather than caching, so a cleared field (for example
            ' after Dispose) again resolves to GlobalsShared.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    ''' <summary>
    ''' Subs should use New(ByVal pDB as FENRIZADataBase) unless forms layer has a variable to pass through.
    ''' </summary>
    ''' <param name="pDB"></param>
    ''' <param name="pGlobal"></param>
    ''' <remarks>
    '''   Changed to always call the Init Function
    '''   Date Last Reviewed - 2/6/2008
    '''   Date Last Updated - 6/19/2008
    ''' </remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.new(pDB)
        ' Passing GlobalsShared itself leaves the field Nothing, which gives the same behaviour as
        ' passing Nothing.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The database is stored only when it is neither Nothing nor the shared database.
        ' Otherwise it is left as the base constructor set it from pDB.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If
        ' Both constructors call Init last, so Init can rely on the global and database fields
        ' already being set.
        Call Init()

    End Sub

    ''' <summary>
    ''' Subs should use New(ByVal pDB as FENRIZADataBase) unless forms layer has a variable to pass through.
    ''' </summary>
    ''' <remarks>
    '''   Changed to always call the Init Function
    '''   Date Last Reviewed - 2/6/2008
    '''   Date Last Updated - 6/19/2008
    ''' </remarks>
    Public Sub New()
        MyBase.new()
        Call Init()
    End Sub

    ''' <summary>
    ''' Load a collection based on the PK_tblCaseFileTrail index on the CaseFileTrailID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseFileTrailID"></param>
    ''' <returns></returns>
    ''' <remarks>
    '''   Date Last Reviewed - NEVER - TEMPLATE
    '''   Date Last Updated - NEVER - TEMPLATE
    ''' </remarks>
    <IndexInfoItem("PK_tblCaseFileTrail", "", True, True, True, "tblCaseFileTrail", "CaseFileTrailID"), _
     Category("IndexBasedLoadBy"), Description("Load a collection based on the PK_tblCaseFileTrail index on the CaseFileTrailID column (PRIMARY KEY)")> _
    Overridable Function LoadByCaseFileTrailID(ByVal pCaseFileTrailID As Integer) As Integer

        ' Only the field list and table name are concatenated, and both come from this class. The
        ' ID goes in as a parameter. NOLOCK lets the read skip waiting on locks, at the cost of
        ' possibly seeing uncommitted rows.
        Dim lSQL As String = _
          "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseFileTrailID = @CaseFileTrailID"
        Dim lCMD As System.Data.Common.DbCommand = _DB.GetCommand(lSQL)
        lCMD.Parameters.Add(_DB.Param("@CaseFileTrailID", pCaseFileTrailID))
        ' The result is whatever Load returns for this command. As CaseFileTrailID is the primary
        ' key, at most one row can match.
        LoadByCaseFileTrailID = Load(lCMD)
        lCMD.Dispose()

    End Function


    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCaseFileTrail index on the CaseFileTrailID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseFileTrailID"></param>
    ''' <returns></returns>
    ''' <remarks>
    '''   Date Last Reviewed - NEVER - TEMPLATE
    '''   Date Last Updated - NEVER - TEMPLATE
    ''' </remarks>
    <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the PK_tblCaseFileTrail index on the CaseFileTrailID column (PRIMARY KEY)")> _
    Overridable Function GetByCaseFileTrailID(ByVal pCaseFileTrailID As Integer) As cCaseFileTrail

        ' This looks up items by their CaseFileTrailID field value. Unlike LoadByCaseFileTrailID,
        ' it builds no database command here.
        GetByCaseFileTrailID = GetItemByFieldValue("CaseFileTrailID", pCaseFileTrailID)

    End Function

    ''' <summary>
    ''' Returns a Single cCaseFileLocation Item from tblCaseFileLocation (Table contains all of the locations that a physical case file may exist or be moved to.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ForeignKeyTable("tblCaseFileTrail", "FromCaseFileLocationID", "tblCaseFileTrail", "CaseFileLocationID", ParentLink:=True, CascadeSave:=True), _
     Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent"), _
     Description("Returns a Single cCaseFileLocation Item from tblCaseFileLocation (Table contains all of the locations that a physical case file may exist or be moved to.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    Public Overridable Property ParentCaseFileLocationFromFromCaseFileLocationID() As cCaseFileLocation
        Get
            ' This stays Nothing unless a caller assigns it, for example when the collection is
            ' loaded as a child.
            Return _FKP_CaseFileLocationFromFromCaseFileLocationID
        End Get
        Set(ByVal Value As cCaseFileLocation)
            _FKP_CaseFileLocationFromFromCaseFileLocationID = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ForeignKeyTable("tblCaseFileTrail", "CaseID", "tblCaseFileTrail", "CaseID", ParentLink:=True, CascadeSave:=True), _
    Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent"), _
    Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    Public Overridable Property ParentCase() As cCase
        Get
            Return _FKP_Case
        End Get
        Set(ByVal Value As cCase)
            _FKP_Case = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns a Single cCaseFileLocation Item from tblCaseFileLocation (Table contains all of the locations that a physical case file may exist or be moved to.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ForeignKeyTable("tblCaseFileTrail", "ToCaseFileLocationID", "tblCaseFileTrail", "CaseFileLocationID", ParentLink:=True, CascadeSave:=True), _
    Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent"), _
    Description("Returns a Single cCaseFileLocation Item from tblCaseFileLocation (Table contains all of the locations that a physical case file may exist or be moved to.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    Public Overridable Property ParentCaseFileLocationFromToCaseFileLocationID() As cCaseFileLocation
        Get
            Return _FKP_CaseFileLocationFromToCaseFileLocationID
        End Get
        Set(ByVal Value As cCaseFileLocation)
            _FKP_CaseFileLocationFromToCaseFileLocationID = Value
        End Set
    End Property

    ''' <summary>
    ''' The base class is disposed first, then the parent links and the global are cleared. After
    ''' disposal, GlobalClass reports GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        MyBase.Dispose(disposing)

        ' Clearing these drops this collection's references to the parent case and locations. The
        ' parent objects themselves are not disposed here.
        _FKP_CaseFileLocationFromFromCaseFileLocationID = Nothing
        _FKP_Case = Nothing
        _FKP_CaseFileLocationFromToCaseFileLocationID = Nothing
        _GlobalClass = Nothing
    End Sub


End Class
