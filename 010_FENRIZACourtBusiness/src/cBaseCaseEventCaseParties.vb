Imports System.ComponentModel
Imports System.Data.SqlClient
Imports FENRIZA.Utilities
Imports System.Runtime.Serialization.Formatters.Binary
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of tblCaseEventCaseParty rows. LoadBy methods query the database; GetBy methods
''' search only rows already loaded.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCaseEventCaseParty", "Links CaseParty participants to a CaseEvent record", FENRIZATableInfo.eClassType.eTable, FENRIZATableInfo.eCollectionOrItem.eCollection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseEventCaseParty", CollectionClassName:="cCaseEventCaseParties", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCaseEventCaseParty objects for tblCaseEventCaseParty Table - Links CaseParty participants to a CaseEvent record")> _
Public MustInherit Class cBaseCaseEventCaseParties
    Inherits FENRIZABaseClassCollection(Of cCaseEventCaseParty)

#Region "VB CodeGen - Protected Variables for GlobalPointer, FK Parent Pointers (if any)"

    ' **** These are Protected variables and Properties that should be ok in most usual CodeGens,
    ' but THEY MAY HAVE TO BE EDITED OR RE-ENTERED to match any manual changes

    ' jjjjj GlobalPointer 
    Protected _GlobalClass As cGlobal = Nothing

    ' lllll Foreign Key Parents 
    ' 2 FK Parents 
    Protected _FKP_CaseEvent As cCaseEvent = Nothing
    Protected _FKP_CaseParty As cCaseParty = Nothing

    ' kkkkk GlobalShared or CallContext Style (for SharedRemoting)
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A global is stored only when the constructor got one other than the shared one.
            ' Otherwise, and after Dispose, the shared global is read at each call.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
#End Region

#Region "VB CodeGen - Sub New() - Includes extra Properties only for SharedRemoting"


    ' Used as the New() constructor for the collection
    ' iiiii Collection Constructor for JUST the collection
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Nothing or the shared global leaves _GlobalClass empty, so GlobalClass follows the
        ' shared value.
        If Not (pGlobal Is Nothing OrElse pGlobal Is CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
        ' Nothing or the shared database leaves _DB_ as the base constructor set it.
        If Not (pDB Is CourtDataLayer.DataBaseShared OrElse pDB Is Nothing) Then _DB_ = pDB
        ' Init is overridable and runs after both assignments, so an override sees the stored
        ' global and database.
        Init()
    End Sub

    ' Used for SharedRemoting in the ServerManagers and WebGateways
    ' iiiii Collection Constructor for JUST the collection
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

#End Region

#Region "Code for LoadBys on Primary Key (unless IsDeleted) and Is Primary Key"

    ' Code for the Primary Key columns of the table EXCEPT the IsDeleted Flagged column (usually a unique single record, but possibly a collection)
    ' kkkkk Load By Primary Key Column(s) 
    ' Returns a count of how many rows were loaded (hopefully 0 or 1, but possibly more if data is corrupt!)
    <IndexInfoItem("PK_tblCaseEventCaseParty", "", True, True, True, "tblCaseEventCaseParty", "CaseEventCasePartyID"), Description("Load a collection based on the PK_tblCaseEventCaseParty index on the CaseEventCasePartyID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseEventCasePartyID(ByVal pCaseEventCasePartyID As Int32) As Int32
        ' The ID is bound as a parameter, and only the column list and table name are
        ' concatenated. WITH (NOLOCK) reads without shared locks, so uncommitted rows can be
        ' returned.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseEventCasePartyID = @CaseEventCasePartyID"
        Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sSQL)
        cmd.Parameters.Add(MyBase._DB.Param("@CaseEventCasePartyID", pCaseEventCasePartyID))
        ' 0 when the ID is absent, and above 1 only if the key is not unique in the data.
        Dim iCount As Int32 = Load(cmd)
        cmd.Dispose()
        Return iCount
    End Function

#End Region

'Custom Code Section

#Region "VB CodeGen - Get By Primary Key - If only one column"

    'ITEMGETBY - Single Primary Key
    ' kkkkk Primary Key - GetBy 
    <Description("Get an object in this collection based on the PK_tblCaseEventCaseParty index on the CaseEventCasePartyID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseEventCasePartyID(ByVal pCaseEventCasePartyID As Int32) As cCaseEventCaseParty
        ' No database query. Returns Nothing when no loaded item matches, and the first match
        ' if several share the ID.
        Return Me.Where(Function(x) x.CaseEventCasePartyID = pCaseEventCasePartyID).FirstOrDefault()
    End Function

#End Region


#Region "VB CodeGen - Code for ParentSingleItem (or _FKP_) Properties - for Foreign Keys to Parents"

    ' kkkkk Single Parent Items based on Foreign Key 
    <Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent"), Description("Returns a Single cCaseEvent Item from tblCaseEvent (Links events to cases and stores other case event information such as hearings.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblCaseEventCaseParty", "CaseEventID", "tblCaseEventCaseParty", "CaseEventID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentCaseEvent() As cCaseEvent
        Get
            ' Holds only what a caller assigned, and is Nothing until set and after Dispose.
            Return _FKP_CaseEvent
        End Get
        Set(ByVal value As cCaseEvent)
            _FKP_CaseEvent = value
        End Set
    End Property

    <Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent"), Description("Returns a Single cCaseParty Item from tblCaseParty (Links parties to cases and stores other caseparty information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblCaseEventCaseParty", "CasePartyID", "tblCaseEventCaseParty", "CasePartyID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentCaseParty() As cCaseParty
        Get
            Return _FKP_CaseParty
        End Get
        Set(ByVal value As cCaseParty)
            _FKP_CaseParty = value
        End Set
    End Property

#End Region

#Region "VB CodeGen - Code for Dispose() - Make sure all 'Parent' type Items and Disposable GlobalPointers and Disposable pointers are set to Nothing in the Dispose code"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base cleanup runs first. The references are then dropped so this collection no
        ' longer keeps them reachable.
        MyBase.Dispose(disposing)

        ' kkkkk Dispose Foreign Single Parents 
        _FKP_CaseEvent = Nothing
        _FKP_CaseParty = Nothing

        ' kkkkk Dispose Global Pointer 
        _GlobalClass = Nothing

    End Sub
#End Region

End Class
