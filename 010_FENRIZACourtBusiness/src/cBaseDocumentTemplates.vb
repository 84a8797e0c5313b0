' Abstract base for a collection of cDocumentTemplate items read from the DocumentTemplate table.
' The parameterized constructor keeps a global object and a database only when they differ from
' the shared ones, then calls Init. LoadById builds a parameterized SELECT from the collection's
' own field list and table name and passes the command to the inherited Load, while GetById only
' searches items already held in memory. Two parent references, an action and a work queue type,
' are plain settable fields that Dispose clears along with the global object.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>Collection of cDocumentTemplate objects for DocumentTemplate Table - (DocumentTemplate table has no MS_Description Extended Property)</summary>
''' <remarks>Inherits from FENRIZABaseClassCollection(Of cDocumentTemplate)</remarks>
<FENRIZATableInfo("DocumentTemplate", "(DocumentTemplate table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Template, _
    FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, _
    SingleClassName:="cDocumentTemplate", CollectionClassName:="cDocumentTemplates", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cDocumentTemplate objects for DocumentTemplate Table - " & _
    "(DocumentTemplate table has no MS_Description Extended Property)")> _
<Serializable> Public MustInherit Class cBaseDocumentTemplates
    Inherits FENRIZABaseClassCollection(Of cDocumentTemplate)

    ''' <summary>
    ''' Set only when the constructor receives a global object other than GlobalsShared; while it is
    ''' Nothing, GlobalClass returns the shared instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Protected _FKP_Action As cAction = Nothing
    Protected _FKP_WorkQueueType As cWorkQueueType = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to GlobalsShared whenever no separate global object was stored.
            If _GlobalClass Is Nothing Then Return GlobalsShared Else Return _GlobalClass
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing GlobalsShared or Nothing leaves _GlobalClass empty, so GlobalClass keeps
        ' following the shared instance.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is assigned only for a database that is neither Nothing nor DataBaseShared; Init
        ' runs after both assignments, so it sees them.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        Call Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Call Init()
    End Sub

    <Description("Load a collection based on the PK_DocumentTemplate index on the Id column (PRIMARY KEY)")> _
    <IndexInfoItem("PK_DocumentTemplate", "", True, True, True, "DocumentTemplate", "Id")> _
    <Category("IndexBasedLoadBy")> Public Overridable Function LoadById(ByVal pId As Integer) As Integer
        ' WITH (NOLOCK) reads without taking shared locks, so rows that other transactions are
        ' changing can be returned uncommitted.
        Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & _
            " WITH (NOLOCK) WHERE Id = @Id"

        Dim cmd As DbCommand = Me._DB.GetCommand(sSQL)
        cmd.Parameters.Add(Me._DB.Param("@Id", pId))
        ' The function returns Load's integer result, and the command is disposed once Load has
        ' returned.
        LoadById = Load(cmd)
        cmd.Dispose()
    End Function

    <Description("Get an object in this collection based on the PK_DocumentTemplate index on the Id column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> Public Overridable Function GetById(ByVal pId As Integer) As cDocumentTemplate
        ' Only items already in this collection are searched, and Nothing comes back when none
        ' match; for example, GetById(5) on a freshly created collection gives Nothing until
        ' LoadById(5) or another load brings that row in.
        GetById = (From x As cDocumentTemplate In Me Where x.ID = pId).FirstOrDefault
    End Function

#Region "Foreign Key Parent Objects"

    <ForeignKeyTable("DocumentTemplate", "ActionID", "DocumentTemplate", "ActionID", _
        ParentLink:=True, CascadeSave:=True)> _
    <Browsable(False), _
        Bindable(False), _
        ListBindable(False), _
        Description("Returns a Single cAction Item from tblAction " & _
            "(TblAction is used to configure actions that are available for case lists within Benchmark.  " & _
            "The Description will be the text displayed in the List Actions drop down after opening a case list.  " & _
            "Actions taken by the list action selected are configured in tblActionTask.) " & _
            "based on the parent loaded from this Collection, " & _
            "Will be nothing if not loaded as a child!"), _
        Category("ForeignKeyParent")> _
    Public Overridable Property ParentAction() As cAction
        Get
            ' Returns only what a caller assigned; nothing is loaded from the database here.
            Return _FKP_Action
        End Get
        Set(ByVal value As cAction)
            _FKP_Action = value
        End Set
    End Property

    <ForeignKeyTable("DocumentTemplate", "WorkQueueTypeID", "DocumentTemplate", "WorkQueueTypeID", _
        ParentLink:=True, CascadeSave:=True)> _
    <Browsable(False), _
        Bindable(False), _
        ListBindable(False), _
        Description("Returns a Single cWorkQueueType Item from tblWorkQueueType " & _
            "((tblWorkQueueType table has no MS_Description Extended Property)) " & _
            "based on the parent loaded from this Collection, " & _
            "Will be nothing if not loaded as a child!"), _
        Category("ForeignKeyParent")> _
    Public Overridable Property ParentWorkQueueType() As cWorkQueueType
        Get
            Return _FKP_WorkQueueType
        End Get
        Set(ByVal value As cWorkQueueType)
            _FKP_WorkQueueType = value
        End Set
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The parent and global references are cleared after the base class has disposed.
        Me._FKP_Action = Nothing
        Me._FKP_WorkQueueType = Nothing
        Me._GlobalClass = Nothing
    End Sub

#End Region 'Parent Object

End Class
