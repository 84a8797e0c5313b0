Imports System.ComponentModel
Imports FENRIZA.Core
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Security.Permissions


''' <summary>
''' Collection of cCaseForeclosure objects for tblCaseForeclosure Table - (tblCaseForeclosure table has no MS_Description Extended Property)
''' </summary>
<Description("Collection of cCaseForeclosure objects for tblCaseForeclosure Table - (tblCaseForeclosure table has no MS_Description Extended Property)"), _
Serializable(), _
FENRIZATableInfo("tblCaseForeclosure", "(tblCaseForeclosure table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.ForeignClue, FENRIZATableInfo.eCollectionOrItem.Collection, SingleClassName:="cCaseForeclosure", CollectionClassName:="cCaseForeclosures", HasGlobalPointer:=True)> _
Public MustInherit Class cBaseCaseForeclosures
    Inherits FENRIZABaseClassCollection(Of cCaseForeclosure)

    ''' <summary>
    ''' Holds a global object only when it differs from the shared one. Nothing means
    ''' GlobalsShared is used.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property


    ''' <summary>
    ''' Shared or Nothing arguments leave the shared global and database in effect. Init runs
    ''' after both fields are set.
    ''' </summary>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()
        Return
    End Sub

    ''' <summary>
    ''' No database or global is set, so GlobalClass returns GlobalsShared.
    ''' </summary>
    Sub New()
        Init()
        Return
    End Sub
#Region " LOAD BY INDEXES "

    ''' <summary>
    ''' Load a collection based on the PK__tblCaseF__65A5AE8844E9D4A4 index on the CaseForeclosureID column (PRIMARY KEY)
    ''' </summary>
    <IndexInfoItem("PK__tblCaseF__65A5AE8844E9D4A4", "", True, True, True, "tblCaseForeclosure", "CaseForeclosureID"), _
    Description("Load a collection based on the PK__tblCaseF__65A5AE8844E9D4A4 index on the CaseForeclosureID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseForeclosureID(ByVal pCaseForeclosureID As Integer) As Integer
        ' The key is bound as a parameter. WITH (NOLOCK) lets this read see rows that other
        ' transactions have not committed.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseForeclosureID = @CaseForeclosureID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@CaseForeclosureID", pCaseForeclosureID))
        ' Primary key lookup, so at most one row can match. Returns whatever Load returns.
        LoadByCaseForeclosureID = Me.Load(cmd)
        cmd.Dispose()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK__tblCaseF__65A5AE8844E9D4A4 index on the CaseForeclosureID column (PRIMARY KEY)
    ''' </summary>
    <Description("Get an object in this collection based on the PK__tblCaseF__65A5AE8844E9D4A4 index on the CaseForeclosureID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseForeclosureID(ByVal pCaseForeclosureID As Integer) As cCaseForeclosure

        ' Searches only items already loaded, with no database query. Returns Nothing when no
        ' item matches, and the first match if several share the ID.
        Return (From rows As cCaseForeclosure In Me Where rows.CaseForeclosureID = pCaseForeclosureID).FirstOrDefault
    End Function
#End Region

    ''' <summary>
    ''' Plain holder that is Nothing unless whoever loads this collection as a child sets it.
    ''' Nothing here fills it from CaseID.
    ''' </summary>
    Protected _FKP_Case As cCase = Nothing

    ''' <summary>
    ''' Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Category("ForeignKeyParent"), ForeignKeyTable("tblCaseForeclosure", "CaseID", "tblCaseForeclosure", "CaseID", parentLink:=True, CascadeSave:=True), Bindable(False), Browsable(False), ListBindable(False)> _
    Public Overridable Property ParentCase() As cCase
        Get
            Return _FKP_Case
        End Get
        Set(ByVal value As cCase)
            ' Stores the reference only. Nothing is marked dirty and no event is raised.
            _FKP_Case = value
        End Set
    End Property

    ''' <summary>
    ''' Parent party for the PublisherPartyID column, per the attribute. It is Nothing unless
    ''' set by the loader.
    ''' </summary>
    Protected _FKP_Party As cParty = Nothing

    ''' <summary>
    ''' Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Category("ForeignKeyParent"), ForeignKeyTable("tblCaseForeclosure", "PublisherPartyID", "tblCaseForeclosure", "PartyID", parentLink:=True, CascadeSave:=True), Bindable(False), Browsable(False), ListBindable(False)> _
    Public Overridable Property ParentParty() As cParty
        Get
            Return _FKP_Party
        End Get
        Set(ByVal value As cParty)
            _FKP_Party = value
        End Set
    End Property





    ''' <summary>Deterministically dispose of the object instance.  Normally, it is not necessary to call this method due to the CLR's garbage collection.</summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Base cleanup runs first, then the parent references and the global are dropped.
        MyBase.Dispose(disposing)

        ' Standard Collection Foreign Parents First, and Single Item Foreign Parents since a collection basically represents many child relationships to the SAME parent.
        ' Foreign Key Item Parents, 1 foreign key from this class to 1 foreign class
        _FKP_Case = Nothing
        _FKP_Party = Nothing

        _GlobalClass = Nothing

    End Sub

End Class
