Imports System.ComponentModel
Imports FENRIZA.Utilities
Imports FENRIZA.SharedRemoting.Utilities
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports System.Data.SqlClient
Imports System.Data.Common

''' <summary>
''' This is the DBObject Class File for cBaseCaseProcessActions.  Links ProcessActions (ie, warrants) to cases and stores other process action information.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseProcessAction", "Links ProcessActions (ie, warrants) to cases and stores other process action information.", _
   FENRIZATableInfo.eClassType.BaseCollectionClass, FENRIZATableInfo.eCollectionOrItem.Collection, _
   ExcludeAudit:=False, _
   ExcludeModify:=False, _
   SingleClassName:="cCaseProcessAction", _
   CollectionClassName:="cCaseProcessActions", _
   HasGlobalPointer:=True, _
   IsAdminClass:=False, _
   IsSettingsClass:=False _
   )> _
<Description("Collection of cCaseProcessAction objects for tblCaseProcessAction Table - Links ProcessActions (ie, warrants) to cases and stores other process action information.")> _
Public MustInherit Class cBaseCaseProcessActions
  Inherits FENRIZABaseClassCollection(Of cCaseProcessAction)

#Region "Structures"

#End Region

#Region "Variables"

  ''' <summary>
  ''' Nothing here means GlobalClass returns GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  Protected _FKP_Case As cCase = Nothing
  ''' <summary>
  ''' Each party field holds the parent for a different column of tblCaseProcessAction that points
  ''' into tblParty, so the four can refer to different parties.
  ''' </summary>
  Protected _FKP_PartyFromArrestPartyAgencyID As cParty = Nothing
  Protected _FKP_PartyFromPartyJudgeID As cParty = Nothing
  Protected _FKP_PartyFromExecuteAgencyPartyID As cParty = Nothing
  Protected _FKP_PartyFromIssuedToPartyID As cParty = Nothing

#End Region

#Region "Properties"

#End Region

#Region "Constructor/Destructor"

  ''' <summary>
  ''' Create a new instance of this collection
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' A caller's global is kept only when it differs from the shared one. Passing the shared
    ' global, or Nothing, leaves the field empty so GlobalClass resolves to GlobalsShared each
    ' time it is read.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
    ' When pDB is Nothing or is the shared database, _DB_ keeps whatever the base constructor left
    ' in it.
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    ' Init runs after the global and database fields are assigned, so anything Init reads from
    ' them is already set.
    Init()
  End Sub

  ''' <summary>
  ''' With no arguments, the global and database are left to their defaults, so GlobalClass returns
  ''' GlobalsShared.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    Init()
  End Sub

#End Region

#Region "Basic Methods"

  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' This is read at call time, so a collection built without its own global follows any later
      ' change to GlobalsShared. After Dispose it also falls back to GlobalsShared.
      Return If(_GlobalClass IsNot Nothing, _GlobalClass, GlobalsShared)
    End Get
  End Property

#End Region

#Region "IndexBasedLoadBy"

  <IndexInfoItem("IX_tblCaseProcessAction_CaseID", "", False, False, False, "tblCaseProcessAction", "CaseID")> _
  <Category("IndexBasedLoadBy")> _
  <Description("Load a collection based on the IX_tblCaseProcessAction_CaseID index on the CaseID column")> _
  Public Overridable Function LoadByCaseID(ByVal pCaseID As Integer) As Integer
    ' WITH (NOLOCK) reads without taking shared locks, so rows from uncommitted transactions can
    ' appear. Only the key value is sent as a parameter; the field list and table name come from
    ' this class.
    Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
    Dim Cmd As DbCommand = _DB.GetCommand(SQL)
    Cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
    LoadByCaseID = Load(Cmd)
    Cmd.Dispose()
  End Function

  <IndexInfoItem("IX_tblCaseProcessAction_IssuedToPartyID", "", False, False, False, "tblCaseProcessAction", "IssuedToPartyID")> _
  <Category("IndexBasedLoadBy")> _
  <Description("Load a collection based on the IX_tblCaseProcessAction_IssuedToPartyID index on the IssuedToPartyID column")> _
  Public Overridable Function LoadByIssuedToPartyID(ByVal pIssuedToPartyID As Integer) As Integer
    Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE IssuedToPartyID = @IssuedToPartyID"
    Dim Cmd As DbCommand = _DB.GetCommand(SQL)
    Cmd.Parameters.Add(_DB.Param("@IssuedToPartyID", pIssuedToPartyID))
    LoadByIssuedToPartyID = Load(Cmd)
    Cmd.Dispose()
  End Function

  <IndexInfoItem("IX_tblCaseProcessAction_Web_CaseProcessActions", "", False, False, False, "tblCaseProcessAction", "CaseID,CaseProcessActionID,ProcessActionTypeID")> _
  <Category("IndexBasedLoadBy")> _
  <Description("Load a collection based on the IX_tblCaseProcessAction_Web_CaseProcessActions index on the CaseID,CaseProcessActionID,ProcessActionTypeID columns")> _
  Public Overridable Function LoadByCaseIDCaseProcessActionIDProcessActionTypeID(ByVal pCaseID As Integer, ByVal pCaseProcessActionID As Integer, ByVal pProcessActionTypeID As Integer) As Integer
    ' Because CaseProcessActionID is the primary key, this yields at most one row, and none when
    ' the other two keys disagree with that row. For example, (5, 12, 3) loads nothing if action
    ' 12 belongs to case 7 or has type 4.
    Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID AND CaseProcessActionID = @CaseProcessActionID AND ProcessActionTypeID = @ProcessActionTypeID"
    Dim Cmd As DbCommand = _DB.GetCommand(SQL)
    Cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
    Cmd.Parameters.Add(_DB.Param("@CaseProcessActionID", pCaseProcessActionID))
    Cmd.Parameters.Add(_DB.Param("@ProcessActionTypeID", pProcessActionTypeID))
    LoadByCaseIDCaseProcessActionIDProcessActionTypeID = Load(Cmd)
    Cmd.Dispose()
  End Function

  <IndexInfoItem("PK_tblCaseProcessAction", "", True, True, True, "tblCaseProcessAction", "CaseProcessActionID")> _
  <Category("IndexBasedLoadBy")> _
  <Description("Load a collection based on the PK_tblCaseProcessAction index on the CaseProcessActionID column (PRIMARY KEY)")> _
  Public Overridable Function LoadByCaseProcessActionID(ByVal pCaseProcessActionID As Integer) As Integer
    ' This filters on the primary key, so it loads zero or one row.
    Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseProcessActionID = @CaseProcessActionID"
    Dim Cmd As DbCommand = _DB.GetCommand(SQL)
    Cmd.Parameters.Add(_DB.Param("@CaseProcessActionID", pCaseProcessActionID))
    LoadByCaseProcessActionID = Load(Cmd)
    Cmd.Dispose()
  End Function

#End Region

#Region "IndexBasedGetBy"

  <Category("IndexBasedGetBy")> _
  <Description("Get an object in this collection based on the IX_tblCaseProcessAction_CaseID index on the CaseID column")> _
  Public Overridable Function GetByCaseID(ByVal pCaseID As Integer) As cCaseProcessAction
    ' This searches only items already in memory and never queries the database. Several actions
    ' can share one CaseID, so only the first in collection order is returned. It returns Nothing
    ' when there is no match.
    Return (From cpa As cCaseProcessAction In Me Where cpa.CaseID = pCaseID).FirstOrDefault
  End Function

  <Category("IndexBasedGetBy")> _
  <Description("Get an object in this collection based on the IX_tblCaseProcessAction_IssuedToPartyID index on the IssuedToPartyID column")> _
  Public Overridable Function GetByIssuedToPartyID(ByVal pIssuedToPartyID As Integer) As cCaseProcessAction
    ' This returns only the first in-memory match, since one party can be issued many actions. It
    ' returns Nothing if no loaded item matches, even when a row exists in the table.
    Return (From cpa As cCaseProcessAction In Me Where cpa.IssuedToPartyID = pIssuedToPartyID).FirstOrDefault
  End Function

  <Category("IndexBasedGetBy")> _
  <Description("Get an object in this collection based on the IX_tblCaseProcessAction_Web_CaseProcessActions index on the CaseID,CaseProcessActionID,ProcessActionTypeID columns")> _
  Public Overridable Function GetByCaseIDCaseProcessActionIDProcessActionTypeID(ByVal pCaseID As Integer, ByVal pCaseProcessActionID As Integer, ByVal pProcessActionTypeID As Integer) As cCaseProcessAction
    ' All three keys must match the same item. A match on CaseID alone is not enough.
    Return (From cpa As cCaseProcessAction In Me _
        Where cpa.CaseID = pCaseID AndAlso _
         cpa.CaseProcessActionID = pCaseProcessActionID AndAlso _
         cpa.ProcessActionTypeID = pProcessActionTypeID).FirstOrDefault
  End Function

  <Category("IndexBasedGetBy")> _
  <Description("Get an object in this collection based on the PK_tblCaseProcessAction index on the CaseProcessActionID column (PRIMARY KEY)")> _
  Public Overridable Function GetByCaseProcessActionID(ByVal pCaseProcessActionID As Integer) As cCaseProcessAction
    ' This returns Nothing when the action exists in the table but has not been loaded into this
    ' collection.
    Return (From cpa As cCaseProcessAction In Me Where cpa.CaseProcessActionID = pCaseProcessActionID).FirstOrDefault
  End Function

#End Region

#Region "ForeignKeyParent"

  ''' <summary>
  ''' If found, this will be the single cCase object found based on the child column CaseID in this collection.
  ''' Keep in mind, that this value will only be populated when the collection is derived
  ''' from the parent table into child tables record.  If this collection was loaded on its
  ''' own (ie, found from a request from the child) then Nothing will be returned here.
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  <ForeignKeyTable("tblCaseProcessAction", "CaseID", "tblCaseProcessAction", "CaseID", ParentLink:=True, CascadeSave:=True)> _
  <Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <Browsable(False)> _
  <Category("ForeignKeyParent")> _
  <Bindable(False)> _
  <ListBindable(False)> _
  Public Overridable Property ParentCase() As cCase
    Get
      Return _FKP_Case
    End Get
    Set(ByVal value As cCase)
      _FKP_Case = value
    End Set
  End Property

  ''' <summary>
  ''' If found, this will be the single cParty object found based on the child column ArrestPartyAgencyID in this collection.
  ''' Keep in mind, that this value will only be populated when the collection is derived
  ''' from the parent table into child tables record.  If this collection was loaded on its
  ''' own (ie, found from a request from the child) then Nothing will be returned here.
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  <ForeignKeyTable("tblCaseProcessAction", "ArrestPartyAgencyID", "tblCaseProcessAction", "PartyID", ParentLink:=True, CascadeSave:=True)> _
  <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <Browsable(False)> _
  <Category("ForeignKeyParent")> _
  <Bindable(False)> _
  <ListBindable(False)> _
  Public Overridable Property ParentPartyFromArrestPartyAgencyID() As cParty
    Get
      Return _FKP_PartyFromArrestPartyAgencyID
    End Get
    Set(ByVal value As cParty)
      _FKP_PartyFromArrestPartyAgencyID = value
    End Set
  End Property

  ''' <summary>
  ''' If found, this will be the single cParty object found based on the child column PartyJudgeID in this collection.
  ''' Keep in mind, that this value will only be populated when the collection is derived
  ''' from the parent table into child tables record.  If this collection was loaded on its
  ''' own (ie, found from a request from the child) then Nothing will be returned here.
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  <ForeignKeyTable("tblCaseProcessAction", "PartyJudgeID", "tblCaseProcessAction", "PartyID", ParentLink:=True, CascadeSave:=True)> _
  <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <Browsable(False)> _
  <Category("ForeignKeyParent")> _
  <Bindable(False)> _
  <ListBindable(False)> _
  Public Overridable Property ParentPartyFromPartyJudgeID() As cParty
    Get
      Return _FKP_PartyFromPartyJudgeID
    End Get
    Set(ByVal value As cParty)
      _FKP_PartyFromPartyJudgeID = value
    End Set
  End Property

  ''' <summary>
  ''' If found, this will be the single cParty object found based on the child column ExecuteAgencyPartyID in this collection.
  ''' Keep in mind, that this value will only be populated when the collection is derived
  ''' from the parent table into child tables record.  If this collection was loaded on its
  ''' own (ie, found from a request from the child) then Nothing will be returned here.
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  <ForeignKeyTable("tblCaseProcessAction", "ExecuteAgencyPartyID", "tblCaseProcessAction", "PartyID", ParentLink:=True, CascadeSave:=True)> _
  <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <Browsable(False)> _
  <Category("ForeignKeyParent")> _
  <Bindable(False)> _
  <ListBindable(False)> _
  Public Overridable Property ParentPartyFromExecuteAgencyPartyID() As cParty
    Get
      Return _FKP_PartyFromExecuteAgencyPartyID
    End Get
    Set(ByVal value As cParty)
      _FKP_PartyFromExecuteAgencyPartyID = value
    End Set
  End Property

  ''' <summary>
  ''' If found, this will be the single cParty object found based on the child column IssuedToPartyID in this collection.
  ''' Keep in mind, that this value will only be populated when the collection is derived
  ''' from the parent table into child tables record.  If this collection was loaded on its
  ''' own (ie, found from a request from the child) then Nothing will be returned here.
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  <ForeignKeyTable("tblCaseProcessAction", "IssuedToPartyID", "tblCaseProcessAction", "PartyID", ParentLink:=True, CascadeSave:=True)> _
  <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <Browsable(False)> _
  <Category("ForeignKeyParent")> _
  <Bindable(False)> _
  <ListBindable(False)> _
  Public Overridable Property ParentPartyFromIssuedToPartyID() As cParty
    Get
      Return _FKP_PartyFromIssuedToPartyID
    End Get
    Set(ByVal value As cParty)
      _FKP_PartyFromIssuedToPartyID = value
    End Set
  End Property

#End Region

#Region "Dispose"

  ''' <summary>
  ''' The base class is disposed first, then the references to parent objects and the global are
  ''' dropped. This happens whether or not disposing is True, so the collection no longer holds its
  ''' parents.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _FKP_Case = Nothing
    _FKP_PartyFromArrestPartyAgencyID = Nothing
    _FKP_PartyFromPartyJudgeID = Nothing
    _FKP_PartyFromExecuteAgencyPartyID = Nothing
    _FKP_PartyFromIssuedToPartyID = Nothing
    _GlobalClass = Nothing
  End Sub

#End Region

End Class
