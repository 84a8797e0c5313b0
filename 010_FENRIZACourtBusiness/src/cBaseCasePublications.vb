' Base collection for tblCasePublication rows that holds cCasePublication items, carries optional
' parent Case and Party links, and resolves a per-instance or shared global object. The
' constructor stores a database and global only when they differ from the shared ones, then calls
' Init. LoadByCasePublicationID fills the collection from a parameterised primary-key query.
' GetByCasePublicationID searches items that are already loaded. Dispose clears the parent and
' global references after base disposal.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

<Serializable(),
 FENRIZATableInfo("tblCasePublication", "Stores case publication information.", FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePublication", CollectionClassName:="cCasePublications", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False),
 Description("Collection of cCasePublication objects for tblCasePublication Table - Stores case publication information.")>
Public MustInherit Class cBaseCasePublications
  Inherits FENRIZABaseClassCollection(Of cCasePublication)

#Region "Class Variables"
  ''' <summary>
  ''' Set only by the constructor, and only for a non-shared global; while it is Nothing,
  ''' GlobalClass falls back to GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  '  Declare Parent Member Variables
  Protected _FKP_Case As cCase = Nothing
  ''' <summary>
  ''' Both parent links stay Nothing until someone assigns ParentCase or ParentParty.
  ''' </summary>
  Protected _FKP_Party As cParty = Nothing
#Region "Global Properties"

  ''' <summary>
  ''' Returns the instance global if one was stored, otherwise GlobalsShared, so it is never Nothing
  ''' because of this class alone.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If Not _GlobalClass Is Nothing Then
        Return _GlobalClass
      Else
        Return GlobalsShared
      End If
    End Get
  End Property

#End Region
#End Region

#Region "Constructors"

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Passing GlobalsShared or Nothing leaves _GlobalClass empty, which gives the same result
    ' through GlobalClass.
    If (Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared) Then _GlobalClass = pGlobal
    ' _DB_ is overridden only for a non-null database that is not DataBaseShared; Init runs after
    ' both fields are settled.
    If (Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing) Then _DB_ = pDB
    Init()
  End Sub

  ''' <summary>
  ''' With no arguments nothing is overridden, so GlobalClass resolves to GlobalsShared.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    Init()
  End Sub

#End Region

#Region "Collection Loading"

  <IndexInfoItem("PK_tblCasePublication", "", True, True, True, "tblCasePublication", "CasePublicationID")>
  <Description("Load a collection based on the PK_tblCasePublication index on the CasePublicationID column (PRIMARY KEY)"),
   Category("IndexBasedLoadBy")>
  Public Overridable Function LoadByCasePublicationID(ByVal pCasePublicationID As Integer) As Integer
    Dim sSQL As String
    ' The column list and table name come from the class's own metadata; the ID goes in as a
    ' parameter. The NOLOCK hint reads without shared locks and can return uncommitted rows.
    sSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CasePublicationID = @CasePublicationID"
    Dim cmd As DbCommand
    cmd = _DB.GetCommand(sSQL)
    cmd.Parameters.Add(_DB.Param("@CasePublicationID", pCasePublicationID))
    ' The function's result is whatever Load returns for this command; the command is disposed
    ' afterwards.
    LoadByCasePublicationID = Load(cmd)
    cmd.Dispose()
  End Function

#End Region

#Region "Collection Get Functions"
  <Description("Get an object in this collection based on the PK_tblCasePublication index on the CasePublicationID column (PRIMARY KEY)"),
   Category("IndexBasedGetBy")>
  Public Overridable Function GetByCasePublicationID(ByVal pCasePublicationID As Integer) As cCasePublication
    ' A linear scan over the items already loaded, with no database access; it returns Nothing
    ' when nothing matches and the first item if the ID repeats.
    Return (From x As cCasePublication In Me
            Where x.CasePublicationID = pCasePublicationID).FirstOrDefault
  End Function

#End Region

#Region "Object Properties"


#End Region

#Region "Parent Object Properties"

  ''' <summary>
  ''' The setter accepts any cCase without checks; the attribute ties CaseID and marks CascadeSave.
  ''' </summary>
  <Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
   Category("ForeignKeyParent"), _
   Browsable(False), _
   ListBindable(False), _
   Bindable(False), _
   ForeignKeyTable("tblCasePublication", "CaseID", "tblCasePublication", "CaseID", ParentLink:=True, CascadeSave:=True)> _
  Public Overridable Property ParentCase() As cCase
    Get
      '  Declare Parent Property Get
      Return _FKP_Case
    End Get
    Set(ByVal Value As cCase)
      _FKP_Case = Value
    End Set
  End Property

  ''' <summary>
  ''' Per its attribute, this links the collection's PublisherPartyID to the party's PartyID.
  ''' </summary>
  <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
   Category("ForeignKeyParent"), _
   Browsable(False), _
   ListBindable(False), _
   Bindable(False), _
   ForeignKeyTable("tblCasePublication", "PublisherPartyID", "tblCasePublication", "PartyID", ParentLink:=True, CascadeSave:=True)> _
  Public Overridable Property ParentParty() As cParty
    Get
      '  Declare Parent Property Get
      Return _FKP_Party
    End Get
    Set(ByVal Value As cParty)
      _FKP_Party = Value
    End Set
  End Property


#End Region

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    '  Set Parent Objects to Nothing
    _FKP_Case = Nothing
    ' Clearing the parents and global after base disposal keeps this collection from holding them
    ' reachable.
    _FKP_Party = Nothing
    _GlobalClass = Nothing
  End Sub

#Region "Custom Code : Partial Methods, Property OverRides, etc"


#End Region

End Class
