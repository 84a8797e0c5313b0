' Base collection for the special sentence provisions that belong to a case charge sentence. Each
' LoadBy method fills the collection from tblCaseChargeSentenceSpecialSentenceProvision by
' filtering on one indexed column through the inherited Load. The GetBy methods then search the
' items already held in memory. Globals and the database connection can be overridden per
' instance, and an unset globals value falls back to the shared CourtDataLayer instance. The
' collection can keep a reference to its parent sentence, and that reference is released on
' dispose.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Utilities
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Drawing

<Serializable(), _
 FENRIZATableInfo("tblCaseChargeSentenceSpecialSentenceProvision", _
    "Stores information for the special sentence provisions for a record from tblCaseChargeSentence.", _
      FENRIZATableInfo.eClassType.Process, _
      FENRIZATableInfo.eCollectionOrItem.Collection, _
      ExcludeAudit:=False, ExcludeModify:=False, _
      SingleClassName:="cCaseChargeSentenceSpecialSentenceProvision", _
      CollectionClassName:="cCaseChargeSentenceSpecialSentenceProvisions", _
      HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
 Description("Collection of cCaseChargeSentenceSpecialSentenceProvision objects for tblCaseChargeSentenceSpecialSentenceProvision Table - Stores information for the special sentence provisions for a record from tblCaseChargeSentence.")> _
Public MustInherit Class cBaseCaseChargeSentenceSpecialSentenceProvisions
  Inherits FENRIZABaseClassCollection(Of cCaseChargeSentenceSpecialSentenceProvision)

#Region " Property Globals "
  'the Globals class for this class
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' The shared CourtDataLayer globals are read on every call while no instance override is stored,
  ''' so a change to the shared instance is picked up at once.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
     Get
        If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared
        Return _GlobalClass
     End Get
  End Property
#End Region

#Region " ForgienKeyParentReferences "
  ''' <summary>
  ''' Holds the parent sentence; it is Nothing until ParentCaseChargeSentence is assigned, and
  ''' Dispose sets it back to Nothing.
  ''' </summary>
  Protected _FKP_CaseChargeSentence As cCaseChargeSentence = Nothing
#End Region

#Region " New "
  ''' <summary>
  ''' create a new instance of this collection class
  ''' </summary>
  ''' <param name="pDB">An Instance of the FENRIZADataBase Class</param>
  ''' <param name="pGlobal">An instance of your global class (using class name forces your global class, don't use in you were overloading this)</param>
  ''' <remarks></remarks>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
     MyBase.New(pDB)
     ' A global that is the same object as the shared one is not stored, which leaves _GlobalClass
     ' as Nothing so that GlobalClass keeps following the shared instance.
     If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
     ' _DB_ is assigned only for a non-shared, non-Nothing database; otherwise it is left as the
     ' base constructor set it.
     If (Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing) Then _DB_ = pDB
     Init()
  End Sub

  ''' <summary>
  ''' create a new instance of this collection class
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub New()
     MyBase.New()
     ' Both constructors end with Init, so its setup runs whichever constructor is used.
     Init()
  End Sub
#End Region

#Region " Load by index methods "

  <IndexInfoItem("PK_tblCaseChargeSentenceSpecialSentenceProvision", "", True, True, True, "tblCaseChargeSentenceSpecialSentenceProvision", "CaseChargeSentenceSpecialSentenceProvisionID"), _
   Description("Load a collection based on the PK_tblCaseChargeSentenceSpecialSentenceProvision index on the CaseChargeSentenceSpecialSentenceProvisionID column (PRIMARY KEY)"), _
   Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseChargeSentenceSpecialSentenceProvisionID(ByVal pCaseChargeSentenceSpecialSentenceProvisionID As Integer) As Integer
     ' The column list and table name come from the class, while the key value is sent as a
     ' parameter rather than joined into the text. NOLOCK lets SQL Server read without waiting on
     ' locks, so rows from uncommitted transactions can appear. The function returns whatever
     ' Load(cmd) returns.
     Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CaseChargeSentenceSpecialSentenceProvisionID = @CaseChargeSentenceSpecialSentenceProvisionID"
     Dim cmd As System.Data.Common.DbCommand
     cmd = _DB.GetCommand(sSQL)
     cmd.Parameters.Add(_DB.Param("@CaseChargeSentenceSpecialSentenceProvisionID", pCaseChargeSentenceSpecialSentenceProvisionID))
     LoadByCaseChargeSentenceSpecialSentenceProvisionID = Load(cmd)
     ' The command is released once Load has consumed it.
     cmd.Dispose()
  End Function

  <IndexInfoItem("IX_tblCaseChargeSentenceSpecialSentenceProvision_CaseChargeSentenceID", "", False, False, False, "tblCaseChargeSentenceSpecialSentenceProvision", "CaseChargeSentenceID"), _
   Description("Load a collection based on the IX_tblCaseChargeSentenceSpecialSentenceProvision_CaseChargeSentenceID index on the CaseChargeSentenceID column"), _
   Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseChargeSentenceID(ByVal pCaseChargeSentenceID As Integer) As Integer
     ' Unlike the primary-key load, many provision rows can share one sentence id, so this is the
     ' normal way to load all provisions for a single sentence.
     Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CaseChargeSentenceID = @CaseChargeSentenceID"
     Dim cmd As System.Data.Common.DbCommand
     cmd = _DB.GetCommand(sSQL)
     cmd.Parameters.Add(_DB.Param("@CaseChargeSentenceID", pCaseChargeSentenceID))
     LoadByCaseChargeSentenceID = Load(cmd)
     cmd.Dispose()
  End Function

  <IndexInfoItem("IX_tblCaseChargeSentenceSpecialSentenceProvision_Sequence", "", False, False, False, "tblCaseChargeSentenceSpecialSentenceProvision", "Sequence"), _
   Description("Load a collection based on the IX_tblCaseChargeSentenceSpecialSentenceProvision_Sequence index on the Sequence column"), _
   Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadBySequence(ByVal pSequence As Integer) As Integer
     ' The filter is only on Sequence, so rows from every sentence with that sequence number are
     ' loaded, not just those of one parent.
     Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE Sequence = @Sequence"
     Dim cmd As System.Data.Common.DbCommand
     cmd = _DB.GetCommand(sSQL)
     cmd.Parameters.Add(_DB.Param("@Sequence", pSequence))
     LoadBySequence = Load(cmd)
     cmd.Dispose()
  End Function

  <IndexInfoItem("IX_tblCaseChargeSentenceSpecialSentenceProvision_SpecialSentenceProvision", "", False, False, False, "tblCaseChargeSentenceSpecialSentenceProvision", "SpecialSentenceProvision"), _
   Description("Load a collection based on the IX_tblCaseChargeSentenceSpecialSentenceProvision_SpecialSentenceProvision index on the SpecialSentenceProvision column"), _
   Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadBySpecialSentenceProvision(ByVal pSpecialSentenceProvision As String) As Integer
     ' The provision text is passed as a string parameter, so the match follows the database
     ' column's collation rather than VB string comparison.
     Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE SpecialSentenceProvision = @SpecialSentenceProvision"
     Dim cmd As System.Data.Common.DbCommand
     cmd = _DB.GetCommand(sSQL)
     cmd.Parameters.Add(_DB.Param("@SpecialSentenceProvision", pSpecialSentenceProvision))
     LoadBySpecialSentenceProvision = Load(cmd)
     cmd.Dispose()
  End Function

#End Region

#Region " GetBy Index Methods "

  <Description("Get an object in this collection based on the PK_tblCaseChargeSentenceSpecialSentenceProvision index on the CaseChargeSentenceSpecialSentenceProvisionID column (PRIMARY KEY)"), _
   Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseChargeSentenceSpecialSentenceProvisionID(ByVal pCaseChargeSentenceSpecialSentenceProvisionID As Integer) As cCaseChargeSentenceSpecialSentenceProvision
     ' Only items already in this collection are searched, and no database query is run; the field
     ' name must match the property or column name that GetItemByFieldValue looks up.
     Return GetItemByFieldValue("CaseChargeSentenceSpecialSentenceProvisionID", pCaseChargeSentenceSpecialSentenceProvisionID)
  End Function

  <Description("Get an object in this collection based on the IX_tblCaseChargeSentenceSpecialSentenceProvision_CaseChargeSentenceID index on the CaseChargeSentenceID column"), _
   Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseChargeSentenceID(ByVal pCaseChargeSentenceID As Integer) As cCaseChargeSentenceSpecialSentenceProvision
     ' A single item is returned even though several loaded provisions may share the sentence id,
     ' so use this only when one match is enough.
     Return GetItemByFieldValue("CaseChargeSentenceID", pCaseChargeSentenceID)
  End Function

  <Description("Get an object in this collection based on the IX_tblCaseChargeSentenceSpecialSentenceProvision_Sequence index on the Sequence column"), _
   Category("IndexBasedGetBy")> _
  Public Overridable Function GetBySequence(ByVal pSequence As Integer) As cCaseChargeSentenceSpecialSentenceProvision
     ' Sequence values are not limited to one parent here; if the collection holds provisions from
     ' several sentences, a match may come from any of them.
     Return GetItemByFieldValue("Sequence", pSequence)
  End Function

  <Description("Get an object in this collection based on the IX_tblCaseChargeSentenceSpecialSentenceProvision_SpecialSentenceProvision index on the SpecialSentenceProvision column"), _
   Category("IndexBasedGetBy")> _
  Public Overridable Function GetBySpecialSentenceProvision(ByVal pSpecialSentenceProvision As String) As cCaseChargeSentenceSpecialSentenceProvision
     ' The comparison follows GetItemByFieldValue's rules for strings, which can differ from the
     ' database match used by LoadBySpecialSentenceProvision.
     Return GetItemByFieldValue("SpecialSentenceProvision", pSpecialSentenceProvision)
  End Function

#End Region

#Region " Parent Properties "
  ''' <summary>
  ''' A plain get and set with no checks; assigning a parent does not change the
  ''' CaseChargeSentenceID of the items already in the collection.
  ''' </summary>
  <ForeignKeyTable("tblCaseChargeSentenceSpecialSentenceProvision", "CaseChargeSentenceID", "tblCaseChargeSentenceSpecialSentenceProvision", "CaseChargeSentenceID", ParentLink:=True, CascadeSave:=True), _
   Description("Returns a Single cCaseChargeSentence Item from tblCaseChargeSentence (Stores information about the sentencing for a case charge.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
   Category("ForeignKeyParent"), _
   Browsable(False), ListBindable(False), Bindable(False)> _
Public Overridable Property ParentCaseChargeSentence As cCaseChargeSentence
     Get
        Return _FKP_CaseChargeSentence
     End Get
     Set(ByVal pObject As cCaseChargeSentence)
        _FKP_CaseChargeSentence = pObject
     End Set
  End Property
#End Region

#Region " Clean up "
  ''' <summary>
  ''' The base dispose runs first, and then the parent and globals references are cleared so a
  ''' disposed collection does not keep those objects reachable.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
     MyBase.Dispose(disposing)
     _FKP_CaseChargeSentence = Nothing
     _GlobalClass = Nothing
  End Sub
#End Region

End Class
