Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' -----------------------------------------------------------------------------
''' Project	 : CourtDataLayer
''' Namespace: FENRIZA.Court.Business
''' Class	 : cBaseCasePartyRelationships
''' -----------------------------------------------------------------------------
''' <summary>Collection of <see cref="cCasePartyRelationship">cCasePartyRelationship</see> objects for tblCasePartyRelationship Table - Creates relationships between case parties on the same case, i.e. parent case party record to child case party record within the same case.</summary>
''' <remarks>
''' </remarks>
''' <example>Dim oCasePartyRelationshipCollection As New cCasePartyRelationships(pcDatabase, pcGlobals)</example>
''' <history>Filled 2006-05-22</history>
<Serializable(), FENRIZATableInfo("tblCasePartyRelationship", _
  "Creates relationships between case parties on the same case, i.e. parent case party record to child case party record within the same case.", _
  FENRIZATableInfo.eClassType.Collection, _
  FENRIZATableInfo.eCollectionOrItem.Collection, _
  ExcludeAudit:=False, ExcludeModify:=False, _
  SingleClassName:="cCasePartyRelationship", CollectionClassName:="cCasePartyRelationships", _
  HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False) _
  , Description("Collection of cCasePartyRelationship objects for tblCasePartyRelationship Table - Creates relationships between case parties on the same case, i.e. parent case party record to child case party record within the same case.")> _
Public MustInherit Class cBaseCasePartyRelationships
       Inherits FENRIZABaseClassCollection(Of cCasePartyRelationship)


#Disable Warning BC30284 ' Property cannot be declared 'Overrides' because it does not override a 'Public' property in a base class.
#Disable Warning BC31087 ' Method cannot be declared 'Overrides' because it does not override a method in a base class.

#Region " Class Level Declarations "
       Protected _GlobalClass As cGlobal = Nothing

       ''' <summary>
       ''' There are two parent fields because both CasePartyID and RelatedCasePartyID refer to a
       ''' tblCaseParty row.
       ''' </summary>
       Protected _FKP_CasePartyFromCasePartyID As cCaseParty = Nothing
       Protected _FKP_CasePartyFromRelatedCasePartyID As cCaseParty = Nothing

#End Region

#Region " New() "

       Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
           MyBase.New(pDB)
           ' A global is stored only when it differs from the shared instance. Otherwise the
           ' field stays Nothing and GlobalClass falls back to CourtDataLayer.GlobalsShared, so
           ' this collection never holds its own reference to the shared global.
           If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
           ' _DB_ is overwritten only for a database that is neither Nothing nor the shared one.
           ' In every other case it keeps whatever MyBase.New(pDB) left there.
           If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
           Init()
       End Sub

       ''' <summary>This routine is used ONLY BY .net SERIALIZATION TO SERIALIZE ONLY WHAT WE WANT</summary>
       Public Sub New()
           MyBase.New()
           ' Nothing is set here, so GlobalClass returns CourtDataLayer.GlobalsShared until
           ' something else supplies a global.
           Init()
       End Sub

#End Region

#Region " Public Properties "

       ''' <summary>
       ''' Returns the instance global when one was given, and CourtDataLayer.GlobalsShared
       ''' otherwise.
       ''' </summary>
       Public ReadOnly Property GlobalClass() As cGlobal
           Get
               If _GlobalClass IsNot Nothing Then
                   Return _GlobalClass
               Else
                   Return CourtDataLayer.GlobalsShared
               End If
           End Get
       End Property

#End Region

#Region " Public Methods - Custom "

#End Region

#Region " Public Methods - Overridden Methods "

#End Region

#Region " PK_tblCasePartyRelationship loader "

       ''' -------------------------------------------------------------------------------------
       ''' Procedure:	LoadByCasePartyRelationshipID
       ''' Description:Load a collection based on the PK_tblCasePartyRelationship index on the CasePartyRelationshipID column (PRIMARY KEY)
       ''' Revision History: Initial Version
       ''' -------------------------------------------------------------------------------------
       <IndexInfoItem("PK_tblCasePartyRelationship", "", True, True, True, _
       "tblCasePartyRelationship", "CasePartyRelationshipID")>
       <Description("Load a collection based on the PK_tblCasePartyRelationship index on the CasePartyRelationshipID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")>
       Public Overridable Function LoadByCasePartyRelationshipID( _
         pCasePartyRelationshipID As Int32 _
       ) As Integer

           Const METHOD_NAME As String = "LoadByCasePartyRelationshipID"
           ' Only the column list and table name are built into the text. The ID goes in as the
           ' @CasePartyRelationshipID parameter. WITH (NOLOCK) reads without taking shared locks,
           ' so rows from uncommitted transactions can be returned.
           Dim ls_Sql As String = "SELECT " + GetCSVListofDBFields() + " FROM " + GetTableName + " WITH (NOLOCK) " +
             "WHERE " +
             "CasePartyRelationshipID = @CasePartyRelationshipID"

           Dim loDBCommand As DbCommand = MyBase._DB.GetCommand(ls_Sql)
           loDBCommand.Parameters.Add(MyBase._DB.Param("@CasePartyRelationshipID", pCasePartyRelationshipID))
           ' Whatever Load reports is passed back to the caller unchanged.
           Dim ret As Integer = Load(loDBCommand)
           loDBCommand.Dispose()
           Return ret
       End Function
       ''' -------------------------------------------------------------------------------------
       ''' Procedure:	GetByCasePartyRelationshipID
       ''' Description:Get an object in this collection based on the PK_tblCasePartyRelationship index on the CasePartyRelationshipID column (PRIMARY KEY)
       ''' Revision History: Initial Version
       ''' -------------------------------------------------------------------------------------
       <Description("Get an object in this collection based on the PK_tblCasePartyRelationship index on the CasePartyRelationshipID column (PRIMARY KEY)"), Category("IndexBasedGetBy")>
       Public Overridable Function GetByCasePartyRelationshipID( _
         pCasePartyRelationshipID As Int32 _
       ) As cCasePartyRelationship
           ' DirectCast lets Nothing through as Nothing. It throws InvalidCastException if the
           ' found object is not a cCasePartyRelationship.
           Return DirectCast(GetItemByFieldValue("CasePartyRelationshipID", pCasePartyRelationshipID), cCasePartyRelationship)

       End Function

#End Region

#Region " Shared FKP_Parent Properties "

       <Description("Returns a Single cCaseParty Item from tblCaseParty (Links parties to cases and stores other caseparty information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"),
 ForeignKeyTable("tblCasePartyRelationship", "CasePartyID", "tblCasePartyRelationship", "CasePartyID", ParentLink:=True, CascadeSave:=True)>
 <Bindable(False), ListBindable(False), Browsable(False)>
 <Category("ForeignKeyParent")>
       Public Overridable Property ParentCasePartyFromCasePartyID() As cCaseParty
           Get
               ' Stays Nothing unless a caller assigns it, for example when this collection is
               ' loaded as a child.
               Return _FKP_CasePartyFromCasePartyID
           End Get
           Set(value As cCaseParty)
               ' This is a plain assignment, with no loading or check that the party matches
               ' CasePartyID.
               _FKP_CasePartyFromCasePartyID = value
           End Set
       End Property

       <Description("Returns a Single cCaseParty Item from tblCaseParty (Links parties to cases and stores other caseparty information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"),
 ForeignKeyTable("tblCasePartyRelationship", "RelatedCasePartyID", "tblCasePartyRelationship", "CasePartyID", ParentLink:=True, CascadeSave:=True)>
 <Bindable(False), ListBindable(False), Browsable(False)>
 <Category("ForeignKeyParent")>
       Public Overridable Property ParentCasePartyFromRelatedCasePartyID() As cCaseParty
           Get
               ' Stays Nothing unless a caller assigns it.
               Return _FKP_CasePartyFromRelatedCasePartyID
           End Get
           Set(value As cCaseParty)
               ' This is a plain assignment, with no check against RelatedCasePartyID.
               _FKP_CasePartyFromRelatedCasePartyID = value
           End Set
       End Property

#End Region

#Region " IDisposable Support "

       Protected Overrides Sub Dispose(disposing As Boolean)
           ' The base disposal runs first. The parent and global references are then cleared so
           ' this collection no longer keeps them reachable.
           MyBase.Dispose(disposing)
           _FKP_CasePartyFromCasePartyID = Nothing
           _FKP_CasePartyFromRelatedCasePartyID = Nothing
           _GlobalClass = Nothing
       End Sub

#End Region

#Region " Extensions "

#End Region

#Region " Protected Methods "

#End Region

#Disable Warning BC30284 ' Property cannot be declared 'Overrides' because it does not override a 'Public' property in a base class.
#Disable Warning BC31087 ' Method cannot be declared 'Overrides' because it does not override a method in a base class.

   End Class
