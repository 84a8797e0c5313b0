Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' (tblCasePetitionCaseProcessAction table has no MS_Description Extended Property)
''' Auto generated base class for the cCasePetitionCaseProcessActions collection class which represents a collection of cCasePetitionCaseProcessAction items for the tCasePetitionCaseProcessAction table.
''' Generated on 3/21/2014
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCasePetitionCaseProcessAction", "(tblCasePetitionCaseProcessAction table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.SingleItemClass, FENRIZATableInfo.eCollectionOrItem.Group, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePetitionCaseProcessAction", CollectionClassName:="cCasePetitionCaseProcessActions", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<ComponentModel.Description("Collection of cCasePetitionCaseProcessAction objects for tblCasePetitionCaseProcessAction Table - (tblCasePetitionCaseProcessAction table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCasePetitionCaseProcessActions
    Inherits FENRIZABaseClassCollection(Of cCasePetitionCaseProcessAction)

#Region "Declarations"

    'Global Class Pointer
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Returns a typed reference to the global class
    ''' </summary>
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' Same fallback as the item classes: Nothing means use CourtDataLayer.GlobalsShared.
            Return If(_GlobalClass Is Nothing, FENRIZA.Court.Business.CourtDataLayer.GlobalsShared, _GlobalClass)
        End Get
    End Property

    'Foreign Key Direct Parents (if any)
    Protected _FKP_CasePetition As cCasePetition = Nothing
    ''' <summary>
    ''' These parent references are set only through ParentCasePetition and ParentCaseProcessAction.
    ''' Otherwise they stay Nothing.
    ''' </summary>
    Protected _FKP_CaseProcessAction As cCaseProcessAction = Nothing

#End Region

#Region "New Sub Declaration"

    ''' <summary>
    ''' New Subb, assigns defaults to private variables.
    ''' </summary>
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        ' The global and database pointers are stored only when they differ from the shared
        ' defaults, so passing the shared instances behaves like the parameterless constructor.
        MyBase.New(pDB)

        'Store off Global Class Pointer if not the default global class.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is FENRIZA.Court.Business.CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal

        'If the DB is passed, set it.
        If pDB IsNot Nothing AndAlso Not pDB Is FENRIZA.Court.Business.CourtDataLayer.DataBaseShared Then _DB_ = pDB

        'Call Init, which you can use to initialize anything else, or add other foreign fill classes.
        Init()
    End Sub

    ''' <summary>
    ''' Leaves _GlobalClass as Nothing, so GlobalClass resolves to the shared global.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'Call Init, which you can use to initialize anything else, or add other foreign fill classes.
        Init()
    End Sub

#End Region

#Region "Load By Index Methods"

    ''' <summary>
    ''' Load a collection based on the PK_tblCasePetitionProcessAction index on the CasePetitionCaseProcessActionID column (PRIMARY KEY)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCasePetitionProcessAction", "", True, True, True, "tblCasePetitionCaseProcessAction", "CasePetitionCaseProcessActionID")> _
    <ComponentModel.Description("Load a collection based on the PK_tblCasePetitionProcessAction index on the CasePetitionCaseProcessActionID column (PRIMARY KEY)")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByCasePetitionCaseProcessActionID(pCasePetitionCaseProcessActionID As Integer) As Integer
        ' The key value goes in as a parameter, not as SQL text. The WITH (NOLOCK) hint reads
        ' without shared locks, so rows from uncommitted transactions can be returned. Filtering
        ' on the primary key yields at most one row.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" _
                               & " WHERE CasePetitionCaseProcessActionID = @CasePetitionCaseProcessActionID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@CasePetitionCaseProcessActionID", pCasePetitionCaseProcessActionID))
        ' Returns whatever Me.Load reports for the command.
        LoadByCasePetitionCaseProcessActionID = Me.Load(cmd)
        cmd.Dispose()
    End Function

    '''<summary>
    ''' Get an object in this collection based on the PK_tblCasePetitionProcessAction index on the CasePetitionCaseProcessActionID column (PRIMARY KEY)
    ''' </summary>
    <ComponentModel.Description("Get an object in this collection based on the PK_tblCasePetitionProcessAction index on the CasePetitionCaseProcessActionID column (PRIMARY KEY)")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
Public Overridable Function GetByCasePetitionCaseProcessActionID(pCasePetitionCaseProcessActionID As Integer) As cCasePetitionCaseProcessAction
        ' Searches only the items already in memory and does not query the database. Returns
        ' Nothing when no item matches, and the first match if several share the key.
        Return (From item As cCasePetitionCaseProcessAction In Me Where item.CasePetitionCaseProcessActionID = pCasePetitionCaseProcessActionID).FirstOrDefault
    End Function
#End Region

#Region " Public Properties "

    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCasePetitionCaseProcessAction", "CasePetitionID", "tblCasePetitionCaseProcessAction", "CasePetitionID", ParentLink:=True, CascadeSave:=True)> _
    <ComponentModel.Description("Returns a Single cCasePetition Item from tblCasePetition (Stores dates for filings (eg. AdoptionHearing, Judicial Review).) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ComponentModel.Bindable(False)> _
    <ComponentModel.ListBindable(False)> _
    <ComponentModel.Browsable(False)> _
    <ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCasePetition() As cCasePetition
        Get
            ' Nothing unless a caller assigned the parent, for example when the collection was
            ' loaded as a child.
            Return _FKP_CasePetition
        End Get
        Set(ByVal value As cCasePetition)
            _FKP_CasePetition = value
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCasePetitionCaseProcessAction", "CaseProcessActionID", "tblCasePetitionCaseProcessAction", "CaseProcessActionID", ParentLink:=True, CascadeSave:=True)> _
    <ComponentModel.Description("Returns a Single cCaseProcessAction Item from tblCaseProcessAction (Links ProcessActions (ie, warrants) to cases and stores other process action information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ComponentModel.Bindable(False)> _
    <ComponentModel.ListBindable(False)> _
    <ComponentModel.Browsable(False)> _
    <ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCaseProcessAction() As cCaseProcessAction
        Get
            Return _FKP_CaseProcessAction
        End Get
        Set(ByVal value As cCaseProcessAction)
            _FKP_CaseProcessAction = value
        End Set
    End Property
#End Region

#Region " Overrides to handle global shared setting "

    ''' <summary>
    ''' Ensures proper behavior of Global for cloned items.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The base disposes first, then the parent references and the global pointer are dropped,
        ' so GlobalClass falls back to the shared global.
        _FKP_CasePetition = Nothing
        _FKP_CaseProcessAction = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
