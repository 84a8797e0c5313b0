' Keeps an in-memory list of sentence provision rows for case charges, filled from the database by
' one query per indexed column. Each LoadBy method builds a parameterised SELECT from the
' collection's own column list and table name, and passes it to the inherited Load. Each GetBy
' method then searches only the rows already loaded. The constructor records a database and
' cGlobal only when they differ from the shared ones, and GlobalClass falls back to the shared
' cGlobal. Two parent references can be attached from outside, and Dispose clears them.
Imports System
Imports System.Data.Common
Imports System.Linq
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports System.ComponentModel

''' <summary>Collection of cCaseChargeSentenceProvision objects for tblCaseChargeSentenceProvision Table - Stores information
''' regarding sentence provisions for a casecharge.</summary>
''' <remarks>The implementing class for this Abstract Base Class is cCaseChargeSentenceProvisions</remarks>
<Serializable(), FENRIZATableInfo("tblCaseChargeSentenceProvision", "Stores information regarding sentence provisions for a casecharge.", FENRIZATableInfo.eClassType.ClassType, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseChargeSentenceProvision", CollectionClassName:="cCaseChargeSentenceProvisions", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
Description("Collection of cCaseChargeSentenceProvision objects for tblCaseChargeSentenceProvision Table - Stores information regarding sentence provisions for a casecharge.")> _
Public MustInherit Class cBaseCaseChargeSentenceProvisions
  Inherits FENRIZABaseClassCollection(Of cCaseChargeSentenceProvision)

#Region " Private Variables "
  ''' <summary>
  ''' Set only to a cGlobal other than the shared one; while it is Nothing, GlobalClass returns
  ''' CourtDataLayer.GlobalsShared instead.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' Both parent references are assigned only through ParentCaseCharge and
  ''' ParentCaseChargeRecommendation and are cleared by Dispose.
  ''' </summary>
  Protected _FKP_CaseCharge As cCaseCharge = Nothing
  Protected _FKP_CaseChargeRecommendation As cCaseChargeRecommendation = Nothing
#End Region

#Region " Constructors and Other Standard Functions "
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' The shared instance is read on every access rather than stored, so replacing
      ' CourtDataLayer.GlobalsShared affects every collection built without its own cGlobal.
      If _GlobalClass Is Nothing Then
        Return CourtDataLayer.GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property


  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Passing Nothing or the shared cGlobal leaves the field empty; either way GlobalClass then
    ' returns the shared instance.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
      _GlobalClass = pGlobal
    End If
    ' Likewise _DB_ is assigned only for a non-null database other than the shared one, after the
    ' base constructor has already received pDB.
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
      _DB_ = pDB
    End If
    ' Init runs last, once the cGlobal and database fields are settled.
    Init()
  End Sub

  '''<Summary>Overloaded Constructor, only used when code calls New() *without* passing a cDataBase object
  '''</Summary>
  Public Sub New()
    ' No database or cGlobal is recorded here, so GlobalClass always resolves to the shared
    ' instance for a collection built this way.
    MyBase.New()
    Init()
  End Sub

  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    ' The parent references are dropped after base disposal, together with the stored cGlobal.
    _FKP_CaseCharge = Nothing
    _FKP_CaseChargeRecommendation = Nothing
    _GlobalClass = Nothing
  End Sub

#End Region

#Region " Paged Keyed Load Function(s) "

#Region " Index Load Functions "
#Region " Single Index Load Function(s) "

  <Description("Load a collection based on the IX_tblCaseChargeSentenceProvision_CaseChargeID index on the CaseChargeID column"), _
  Category("IndexBasedLoadBy"), _
  IndexInfoItem("IX_tblCaseChargeSentenceProvision_CaseChargeID", "", False, False, False, "tblCaseChargeSentenceProvision", "CaseChargeID")> _
  Public Overridable Function LoadByCaseChargeID(ByVal pCaseChargeID As [Int32]) As [Int32]
    ' Every LoadBy method builds this same query shape: the collection's column list and table
    ' name, filtered on one column through a named parameter. It then hands the command to Load
    ' and returns whatever Load returns.
    Dim sSQL As [String] = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID"
    Dim Command As DbCommand = _DB.GetCommand(sSQL)
    Command.Parameters.Add(_DB.Param("@CaseChargeID", pCaseChargeID))
    Dim rValue As [Int32] = Load(Command)
    ' The command is disposed once Load has returned.
    Command.Dispose()
    Return rValue
  End Function

  <Description("Load a collection based on the IX_tblCaseChargeSentenceProvision_CaseChargeRecommendationID index on the CaseChargeRecommendationID column"), _
  Category("IndexBasedLoadBy"), _
  IndexInfoItem("IX_tblCaseChargeSentenceProvision_CaseChargeRecommendationID", "", False, False, False, "tblCaseChargeSentenceProvision", "CaseChargeRecommendationID")> _
  Public Overridable Function LoadByCaseChargeRecommendationID(ByVal pCaseChargeRecommendationID As [Int32]) As [Int32]
    Dim sSQL As [String] = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseChargeRecommendationID = @CaseChargeRecommendationID"
    Dim Command As DbCommand = _DB.GetCommand(sSQL)
    Command.Parameters.Add(_DB.Param("@CaseChargeRecommendationID", pCaseChargeRecommendationID))
    Dim rValue As [Int32] = Load(Command)
    Command.Dispose()
    Return rValue
  End Function

  <Description("Load a collection based on the IX_tblCaseChargeSentenceProvision_SentenceProvision index on the SentenceProvision column"), _
  Category("IndexBasedLoadBy"), _
  IndexInfoItem("IX_tblCaseChargeSentenceProvision_SentenceProvision", "", False, False, False, "tblCaseChargeSentenceProvision", "SentenceProvision")> _
  Public Overridable Function LoadBySentenceProvision(ByVal pSentenceProvision As [String]) As [Int32]
    ' The string key is bound as a parameter like the integer keys, so its text is never spliced
    ' into the SQL.
    Dim sSQL As [String] = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE SentenceProvision = @SentenceProvision"
    Dim Command As DbCommand = _DB.GetCommand(sSQL)
    Command.Parameters.Add(_DB.Param("@SentenceProvision", pSentenceProvision))
    Dim rValue As [Int32] = Load(Command)
    Command.Dispose()
    Return rValue
  End Function

  <Description("Load a collection based on the IX_tblCaseChargeSentenceProvision_Sequence index on the Sequence column"), _
  Category("IndexBasedLoadBy"), _
  IndexInfoItem("IX_tblCaseChargeSentenceProvision_Sequence", "", False, False, False, "tblCaseChargeSentenceProvision", "Sequence")> _
  Public Overridable Function LoadBySequence(ByVal pSequence As [Int32]) As [Int32]
    Dim sSQL As [String] = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE Sequence = @Sequence"
    Dim Command As DbCommand = _DB.GetCommand(sSQL)
    Command.Parameters.Add(_DB.Param("@Sequence", pSequence))
    Dim rValue As [Int32] = Load(Command)
    Command.Dispose()
    Return rValue
  End Function


#End Region

#Region " Multiple Index Load Function(s) "

  <Description("Load a collection based on the PK_tblCaseChargeSentenceProvision index on the CaseChargeSentenceProvisionID column (PRIMARY KEY)"), _
  Category("IndexBasedLoadBy"), _
  IndexInfoItem("PK_tblCaseChargeSentenceProvision", "", True, True, True, "tblCaseChargeSentenceProvision", "CaseChargeSentenceProvisionID")> _
  Public Overridable Function LoadByCaseChargeSentenceProvisionID(ByVal pCaseChargeSentenceProvisionID As [Int32]) As [Int32]
    ' Filtering on the primary key column can match at most one row.
    Dim sSQL As [String] = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseChargeSentenceProvisionID = @CaseChargeSentenceProvisionID"
    Dim Command As DbCommand = _DB.GetCommand(sSQL)
    Command.Parameters.Add(_DB.Param("@CaseChargeSentenceProvisionID", pCaseChargeSentenceProvisionID))
    Dim rValue As [Int32] = Load(Command)
    Command.Dispose()
    Return rValue
  End Function

#End Region
#End Region
#End Region

#Region " IDataBind Get By Index Functions "

  <Description("Get an object in this collection based on the IX_tblCaseChargeSentenceProvision_CaseChargeID index on the CaseChargeID column"), _
  Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseChargeID(ByVal pCaseChargeID As [Int32]) As cCaseChargeSentenceProvision
    ' Scans the items already in memory without querying the database and returns the first match
    ' in enumeration order, or Nothing. With two loaded items both having CaseChargeID 7, the
    ' earlier one is returned.
    Return (From item As cCaseChargeSentenceProvision In Me Where item.CaseChargeID = pCaseChargeID).FirstOrDefault
  End Function

  <Description("Get an object in this collection based on the IX_tblCaseChargeSentenceProvision_CaseChargeRecommendationID index on the CaseChargeRecommendationID column"), _
  Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseChargeRecommendationID(ByVal pCaseChargeRecommendationID As [Int32]) As cCaseChargeSentenceProvision
    ' Only rows already loaded are searched, so after LoadByCaseChargeID the result depends on
    ' which recommendation IDs those rows carry.
    Return (From item As cCaseChargeSentenceProvision In Me Where item.CaseChargeRecommendationID = pCaseChargeRecommendationID).FirstOrDefault
  End Function

  <Description("Get an object in this collection based on the IX_tblCaseChargeSentenceProvision_SentenceProvision index on the SentenceProvision column"), _
  Category("IndexBasedGetBy")> _
  Public Overridable Function GetBySentenceProvision(ByVal pSentenceProvision As [String]) As cCaseChargeSentenceProvision
    ' VB's `=` on strings treats Nothing and "" as equal, so passing either finds an item whose
    ' SentenceProvision is empty or Nothing.
    Return (From item As cCaseChargeSentenceProvision In Me Where item.SentenceProvision = pSentenceProvision).FirstOrDefault
  End Function

  <Description("Get an object in this collection based on the IX_tblCaseChargeSentenceProvision_Sequence index on the Sequence column"), _
  Category("IndexBasedGetBy")> _
  Public Overridable Function GetBySequence(ByVal pSequence As [Int32]) As cCaseChargeSentenceProvision
    ' The first item with a matching Sequence wins, even when items from different case charges
    ' share that number.
    Return (From item As cCaseChargeSentenceProvision In Me Where item.Sequence = pSequence).FirstOrDefault
  End Function

  <Description("Get an object in this collection based on the PK_tblCaseChargeSentenceProvision index on the CaseChargeSentenceProvisionID column (PRIMARY KEY)"), _
  Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseChargeSentenceProvisionID(ByVal pCaseChargeSentenceProvisionID As [Int32]) As cCaseChargeSentenceProvision
    ' Even for the primary key this searches only loaded items; an ID that was never loaded gives
    ' Nothing rather than triggering a query.
    Return (From item As cCaseChargeSentenceProvision In Me Where item.CaseChargeSentenceProvisionID = pCaseChargeSentenceProvisionID).FirstOrDefault
  End Function
#End Region

#Region " Populate Parent Item Code "
  <Description("Returns a Single cCaseCharge Item from tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
  ForeignKeyTable("tblCaseChargeSentenceProvision", "CaseChargeID", "tblCaseChargeSentenceProvision", "CaseChargeID", ParentLink:=True, CascadeSave:=True), _
  Category("ForeignKeyParent"), Bindable(False), ListBindable(False), Browsable(False)> _
  Public Overridable Property ParentCaseCharge() As cCaseCharge
    Get
      ' This is a plain stored reference that nothing here loads, so it stays Nothing until a
      ' caller assigns it.
      Return _FKP_CaseCharge
    End Get
    Set(ByVal value As cCaseCharge)
      _FKP_CaseCharge = value
    End Set
  End Property

  <Description("Returns a Single cCaseChargeRecommendation Item from tblCaseChargeRecommendation ((tblCaseChargeRecommendation table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
  ForeignKeyTable("tblCaseChargeSentenceProvision", "CaseChargeRecommendationID", "tblCaseChargeSentenceProvision", "CaseChargeRecommendationID", ParentLink:=True, CascadeSave:=True), _
  Category("ForeignKeyParent"), Bindable(False), ListBindable(False), Browsable(False)> _
  Public Overridable Property ParentCaseChargeRecommendation() As cCaseChargeRecommendation
    Get
      ' Independent of ParentCaseCharge; setting one leaves the other unchanged.
      Return _FKP_CaseChargeRecommendation
    End Get
    Set(ByVal value As cCaseChargeRecommendation)
      _FKP_CaseChargeRecommendation = value
    End Set
  End Property

#End Region

End Class ' End Class cBaseCaseChargeSentenceProvisions 
