Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
''' <summary>
''' Collection of cCaseChargeSpecialSentenceProvision objects for tblCaseChargeSpecialSentenceProvision Table - Stores information regarding special sentence provisions for a casecharge.
''' </summary>
''' <remarks></remarks>
<Serializable(), _
FENRIZATableInfo("tblCaseChargeSpecialSentenceProvision", "Stores information regarding special sentence provisions for a casecharge.", FENRIZATableInfo.eClassType.CLASS_ONLY, FENRIZATableInfo.eCollectionOrItem.NONE, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseChargeSpecialSentenceProvision", CollectionClassName:="cCaseChargeSpecialSentenceProvisions", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
ComponentModel.Description("Collection of cCaseChargeSpecialSentenceProvision objects for tblCaseChargeSpecialSentenceProvision Table - Stores information regarding special sentence provisions for a casecharge.")> _
Public MustInherit Class cBaseCaseChargeSpecialSentenceProvisions
  Inherits FENRIZABaseClassCollection(Of cCaseChargeSpecialSentenceProvision)
  Protected _GlobalClass As cGlobal = Nothing 'Banker's maintained pointer set to the common global
  ''' <summary>
  ''' Banker's maintained pointer set to the common global
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' When no separate global was given, _GlobalClass stays Nothing and every read falls back to
      ' GlobalsShared. After Dispose it falls back again, because Dispose clears the field.
      Return If(_GlobalClass, GlobalsShared)
    End Get
  End Property
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Only a non-shared global is stored. Passing Nothing or GlobalsShared itself leaves the field
    ' empty, so later reads follow GlobalsShared rather than a copy captured here.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
    ' The base constructor has already received pDB. _DB_ is assigned only when pDB is neither
    ' Nothing nor DataBaseShared.
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    ' Init runs after both pointer fields are assigned. Moving it above them would run Init while
    ' they are still Nothing.
    Init()
  End Sub
  ''' <summary>
  ''' Initialize an original instance.  If you use this to create an object to add to this collection *AFTER* creation AND BEFORE filling then you *MUST* set the DB_
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub New()
    ' No database or global is stored here, so GlobalClass returns GlobalsShared until this object
    ' is disposed.
    Init()
  End Sub

  ''' <summary>
  ''' Load a collection based on the IX_tblCaseChargeSpecialSentenceProvision_CaseChargeID index on the CaseChargeID column
  ''' </summary>
  ''' <param name="pCaseChargeID"></param>
  ''' <returns>Number of records loaded, -1 (@@FENRIZA_CANCELLED) on Cancel</returns>
  ''' <remarks></remarks>
  <IndexInfoItem("IX_tblCaseChargeSpecialSentenceProvision_CaseChargeID", "", False, False, False, "tblCaseChargeSpecialSentenceProvision", "CaseChargeID")>
  <ComponentModel.Description("Load a collection based on the IX_tblCaseChargeSpecialSentenceProvision_CaseChargeID index on the CaseChargeID column")> _
  <ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseChargeID(ByVal pCaseChargeID As Integer) As Integer
    ' WITH (NOLOCK) is a SQL Server hint that reads without shared locks. Rows from transactions
    ' not yet committed can be loaded, and rows being moved can be missed or read twice. The field
    ' list and table name come from the class, and the key value goes in as a parameter rather
    ' than into the text.
    Dim cSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID"

    Dim cmd As Common.DbCommand = _DB.GetCommand(cSQL)
    Try
      cmd.Parameters.Add(_DB.Param("@CaseChargeID", pCaseChargeID))

      ' Load's result is returned unchanged: the record count, or -1 when cancelled. Callers that
      ' add counts must check for -1 first.
      LoadByCaseChargeID = Load(cmd)
    Finally
      ' The command is disposed whether or not Load throws.
      cmd.Dispose()
    End Try
  End Function

  ''' <summary>
  ''' Load a collection based on the IX_tblCaseChargeSpecialSentenceProvision_CaseChargeRecommendationID index on the CaseChargeRecommendationID column
  ''' </summary>
  ''' <param name="pCaseChargeRecommendationID"></param>
  ''' <returns>Number of records loaded, -1 (@@FENRIZA_CANCELLED) on Cancel</returns>
  ''' <remarks></remarks>
  <IndexInfoItem("IX_tblCaseChargeSpecialSentenceProvision_CaseChargeRecommendationID", "", False, False, False, "tblCaseChargeSpecialSentenceProvision", "CaseChargeRecommendationID")>
  <ComponentModel.Description("Load a collection based on the IX_tblCaseChargeSpecialSentenceProvision_CaseChargeRecommendationID index on the CaseChargeRecommendationID column")> _
  <ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseChargeRecommendationID(ByVal pCaseChargeRecommendationID As Integer) As Integer
    Dim cSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseChargeRecommendationID = @CaseChargeRecommendationID"

    Dim cmd As Common.DbCommand = _DB.GetCommand(cSQL)
    Try
      cmd.Parameters.Add(_DB.Param("@CaseChargeRecommendationID", pCaseChargeRecommendationID))

      LoadByCaseChargeRecommendationID = Load(cmd)
    Finally
      cmd.Dispose()
    End Try
  End Function

  ''' <summary>
  ''' Load a collection based on the IX_tblCaseChargeSpecialSentenceProvision_Sequence index on the Sequence column
  ''' </summary>
  ''' <param name="pSequence"></param>
  ''' <returns>Number of records loaded, -1 (@@FENRIZA_CANCELLED) on Cancel</returns>
  ''' <remarks></remarks>
  <IndexInfoItem("IX_tblCaseChargeSpecialSentenceProvision_Sequence", "", False, False, False, "tblCaseChargeSpecialSentenceProvision", "Sequence")>
  <ComponentModel.Description("Load a collection based on the IX_tblCaseChargeSpecialSentenceProvision_Sequence index on the Sequence column")> _
  <ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadBySequence(ByVal pSequence As Integer) As Integer
    ' Sequence is matched across the whole table, not within one charge. This load can return rows
    ' belonging to many different charges.
    Dim cSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE Sequence = @Sequence"

    Dim cmd As Common.DbCommand = _DB.GetCommand(cSQL)
    Try
      cmd.Parameters.Add(_DB.Param("@Sequence", pSequence))

      LoadBySequence = Load(cmd)
    Finally
      cmd.Dispose()
    End Try
  End Function

  ''' <summary>
  ''' Load a collection based on the IX_tblCaseChargeSpecialSentenceProvision_SpecialSentenceProvision index on the SpecialSentenceProvision column
  ''' </summary>
  ''' <param name="pSpecialSentenceProvision"></param>
  ''' <returns>Number of records loaded, -1 (@@FENRIZA_CANCELLED) on Cancel</returns>
  ''' <remarks></remarks>
  <IndexInfoItem("IX_tblCaseChargeSpecialSentenceProvision_SpecialSentenceProvision", "", False, False, False, "tblCaseChargeSpecialSentenceProvision", "SpecialSentenceProvision")>
  <ComponentModel.Description("Load a collection based on the IX_tblCaseChargeSpecialSentenceProvision_SpecialSentenceProvision index on the SpecialSentenceProvision column")> _
  <ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadBySpecialSentenceProvision(ByVal pSpecialSentenceProvision As String) As Integer
    ' The comparison is done by SQL Server under the column's collation. That collation decides
    ' case and trailing-space matching here, which may differ from GetBySpecialSentenceProvision.
    Dim cSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE SpecialSentenceProvision = @SpecialSentenceProvision"

    Dim cmd As Common.DbCommand = _DB.GetCommand(cSQL)
    Try
      cmd.Parameters.Add(_DB.Param("@SpecialSentenceProvision", pSpecialSentenceProvision))

      LoadBySpecialSentenceProvision = Load(cmd)
    Finally
      cmd.Dispose()
    End Try
  End Function

  ''' <summary>
  ''' Load a collection based on the PK_tblCaseChargeSpecialSentenceProvision index on the CaseChargeSpecialSentenceProvisionID column (PRIMARY KEY)
  ''' </summary>
  ''' <param name="pCaseChargeSpecialSentenceProvisionID"></param>
  ''' <returns>Number of records loaded, -1 (@@FENRIZA_CANCELLED) on Cancel</returns>
  ''' <remarks></remarks>
  <IndexInfoItem("PK_tblCaseChargeSpecialSentenceProvision", "", True, True, True, "tblCaseChargeSpecialSentenceProvision", "CaseChargeSpecialSentenceProvisionID")>
  <ComponentModel.Description("Load a collection based on the PK_tblCaseChargeSpecialSentenceProvision index on the CaseChargeSpecialSentenceProvisionID column (PRIMARY KEY)")> _
  <ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseChargeSpecialSentenceProvisionID(ByVal pCaseChargeSpecialSentenceProvisionID As Integer) As Integer
    ' This is the primary key column, so at most one row can come back. The return value is
    ' therefore 0, 1, or -1 on cancel.
    Dim cSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseChargeSpecialSentenceProvisionID = @CaseChargeSpecialSentenceProvisionID"

    Dim cmd As Common.DbCommand = _DB.GetCommand(cSQL)
    Try
      cmd.Parameters.Add(_DB.Param("@CaseChargeSpecialSentenceProvisionID", pCaseChargeSpecialSentenceProvisionID))

      LoadByCaseChargeSpecialSentenceProvisionID = Load(cmd)
    Finally
      cmd.Dispose()
    End Try
  End Function

  ''' <summary>
  ''' Get an object in this collection based on the IX_tblCaseChargeSpecialSentenceProvision_CaseChargeID index on the CaseChargeID column
  ''' </summary>
  ''' <param name="pCaseChargeID"></param>
  ''' <returns>Object if found, otherwise nothing</returns>
  ''' <remarks></remarks>
  <ComponentModel.Description("Get an object in this collection based on the IX_tblCaseChargeSpecialSentenceProvision_CaseChargeID index on the CaseChargeID column")> _
  <ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseChargeID(ByVal pCaseChargeID As Integer) As cCaseChargeSpecialSentenceProvision
    ' This is a linear scan of the loaded items with no index kept. Several items can share a
    ' CaseChargeID; only the first in collection order is returned, and Nothing when there is no
    ' match or the collection is empty.
    Return (From cTmp In Me Where cTmp.CaseChargeID = pCaseChargeID).FirstOrDefault
  End Function

  ''' <summary>
  ''' Get an object in this collection based on the IX_tblCaseChargeSpecialSentenceProvision_CaseChargeRecommendationID index on the CaseChargeRecommendationID column
  ''' </summary>
  ''' <param name="pCaseChargeRecommendationID"></param>
  ''' <returns>Object if found, otherwise nothing</returns>
  ''' <remarks></remarks>
  <ComponentModel.Description("Get an object in this collection based on the IX_tblCaseChargeSpecialSentenceProvision_CaseChargeRecommendationID index on the CaseChargeRecommendationID column")> _
  <ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseChargeRecommendationID(ByVal pCaseChargeRecommendationID As Integer) As cCaseChargeSpecialSentenceProvision
    ' As with GetByCaseChargeID, only the first match in collection order is returned.
    Return (From cTmp In Me Where cTmp.CaseChargeRecommendationID = pCaseChargeRecommendationID).FirstOrDefault
  End Function

  ''' <summary>
  ''' Get an object in this collection based on the IX_tblCaseChargeSpecialSentenceProvision_Sequence index on the Sequence column
  ''' </summary>
  ''' <param name="pSequence"></param>
  ''' <returns>Object if found, otherwise nothing</returns>
  ''' <remarks></remarks>
  <ComponentModel.Description("Get an object in this collection based on the IX_tblCaseChargeSpecialSentenceProvision_Sequence index on the Sequence column")> _
  <ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetBySequence(ByVal pSequence As Integer) As cCaseChargeSpecialSentenceProvision
    ' Sequence is not limited to one charge, so the first match may belong to any charge present
    ' in the collection.
    Return (From cTmp In Me Where cTmp.Sequence = pSequence).FirstOrDefault
  End Function

  ''' <summary>
  ''' Get an object in this collection based on the IX_tblCaseChargeSpecialSentenceProvision_SpecialSentenceProvision index on the SpecialSentenceProvision column
  ''' </summary>
  ''' <param name="pSpecialSentenceProvision"></param>
  ''' <returns>Object if found, otherwise nothing</returns>
  ''' <remarks></remarks>
  <ComponentModel.Description("Get an object in this collection based on the IX_tblCaseChargeSpecialSentenceProvision_SpecialSentenceProvision index on the SpecialSentenceProvision column")> _
  <ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetBySpecialSentenceProvision(ByVal pSpecialSentenceProvision As String) As cCaseChargeSpecialSentenceProvision
    ' This uses Visual Basic string equality under the file's Option Compare setting, where
    ' Nothing and "" compare equal. It can match items that LoadBySpecialSentenceProvision would
    ' not, and the reverse.
    Return (From cTmp In Me Where cTmp.SpecialSentenceProvision = pSpecialSentenceProvision).FirstOrDefault
  End Function

  ''' <summary>
  ''' Get an object in this collection based on the PK_tblCaseChargeSpecialSentenceProvision index on the CaseChargeSpecialSentenceProvisionID column (PRIMARY KEY)
  ''' </summary>
  ''' <param name="pCaseChargeSpecialSentenceProvisionID"></param>
  ''' <returns>Object if found, otherwise nothing</returns>
  ''' <remarks></remarks>
  <ComponentModel.Description("Get an object in this collection based on the PK_tblCaseChargeSpecialSentenceProvision index on the CaseChargeSpecialSentenceProvisionID column (PRIMARY KEY)")> _
  <ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseChargeSpecialSentenceProvisionID(ByVal pCaseChargeSpecialSentenceProvisionID As Integer) As cCaseChargeSpecialSentenceProvision
    ' Only the items already in memory are searched. The key is unique in the table, but that does
    ' not stop items with equal IDs being present in the collection.
    Return (From cTmp In Me Where cTmp.CaseChargeSpecialSentenceProvisionID = pCaseChargeSpecialSentenceProvisionID).FirstOrDefault
  End Function

  ''' <summary>
  ''' Returns a Single cCaseCharge Item from tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
  ''' </summary>
  ''' <remarks></remarks>
  <ComponentModel.Description("Returns a Single cCaseCharge Item from tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <ForeignKeyTable("tblCaseChargeSpecialSentenceProvision", "CaseChargeID", "tblCaseChargeSpecialSentenceProvision", "CaseChargeID", ParentLink:=True, CascadeSave:=True)> _
  <ComponentModel.Bindable(False)> _
  <ComponentModel.ListBindable(False)> _
  <ComponentModel.Browsable(False)> _
  <ComponentModel.Category("ForeignKeyParent")> _
  Public Overridable Property ParentCaseCharge() As cCaseCharge
    Get
      ' This returns whatever was last assigned; the value is not looked up from CaseChargeID. It
      ' stays Nothing unless a loader or caller sets it.
      Return _FKP_CaseCharge
    End Get
    Set(ByVal value As cCaseCharge)
      ' Setting this does not change CaseChargeID on any contained item. The link and the item
      ' keys can disagree if they are set separately.
      _FKP_CaseCharge = value
    End Set
  End Property
  Protected _FKP_CaseCharge As cCaseCharge = Nothing

  ''' <summary>
  ''' Returns a Single cCaseChargeRecommendation Item from tblCaseChargeRecommendation ((tblCaseChargeRecommendation table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
  ''' </summary>
  ''' <remarks></remarks>
  <ComponentModel.Description("Returns a Single cCaseChargeRecommendation Item from tblCaseChargeRecommendation ((tblCaseChargeRecommendation table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <ForeignKeyTable("tblCaseChargeSpecialSentenceProvision", "CaseChargeRecommendationID", "tblCaseChargeSpecialSentenceProvision", "CaseChargeRecommendationID", ParentLink:=True, CascadeSave:=True)> _
  <ComponentModel.Bindable(False)> _
  <ComponentModel.ListBindable(False)> _
  <ComponentModel.Browsable(False)> _
  <ComponentModel.Category("ForeignKeyParent")> _
  Public Overridable Property ParentCaseChargeRecommendation() As cCaseChargeRecommendation
    Get
      Return _FKP_CaseChargeRecommendation
    End Get
    Set(ByVal value As cCaseChargeRecommendation)
      ' Like ParentCaseCharge, this only stores the reference and does not touch
      ' CaseChargeRecommendationID on the items.
      _FKP_CaseChargeRecommendation = value
    End Set
  End Property
  Protected _FKP_CaseChargeRecommendation As cCaseChargeRecommendation = Nothing

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The base class is disposed first, while the parent and global references are still in place.
    MyBase.Dispose(disposing)
    ' Clearing the parent links and the global means a disposed collection no longer keeps those
    ' objects reachable. After this, GlobalClass returns GlobalsShared and both parent properties
    ' return Nothing.
    _FKP_CaseCharge = Nothing
    _FKP_CaseChargeRecommendation = Nothing
    _GlobalClass = Nothing
  End Sub

End Class
