' Holds probation-condition rows that belong to a case charge or a charge recommendation, and
' fills itself from the table with single-column SELECT queries. Each LoadBy method builds its SQL
' from the inherited field list and table name and binds one parameter. It hands the command to
' the inherited Load, returns Load's result and then disposes the command. The GetBy methods only
' scan items already in the collection, so they find nothing until a load has filled it. Optional
' parent references and a per-instance global object are kept alongside the items, and Dispose
' clears all three.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable, FENRIZATableInfo("tblCaseChargeProbationCondition", "Stores which probation conditions are relevant to parent casecharge.", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.IsPartOfACollection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseChargeProbationCondition", CollectionClassName:="cCaseChargeProbationConditions", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
<System.ComponentModel.Description("Collection of cCaseChargeProbationCondition objects for tblCaseChargeProbationCondition Table - Stores which probation conditions are relevant to parent casecharge.")>
Public MustInherit Class cBaseCaseChargeProbationConditions
	Inherits SharedRemoting.FENRIZABaseClassCollection(Of cCaseChargeProbationCondition)

	''' <summary>
	''' Stays Nothing unless the constructor received a global that is not the shared one, which
	''' lets GlobalClass fall back to GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing ' this allows this level derived generated code to call any Global derived custom code
	Protected _FKP_CaseCharge As cCaseCharge = Nothing
	Protected _FKP_CaseChargeRecommendation As cCaseChargeRecommendation = Nothing


	''' <summary>
	''' Override of the _GlobalClass's cGlobal, allowing use of custom methods from this objects level.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' The per-instance global wins when present; otherwise every caller gets the shared
			' global, so this property never has to handle a missing field.
			If Not _GlobalClass Is Nothing Then Return _GlobalClass
			Return GlobalsShared
		End Get
	End Property

	''' <summary>Constructor with a database and a Global.</summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' A Nothing argument or the shared instance itself is not stored, so both cases end up
		' reading GlobalsShared through GlobalClass.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
		' The database is stored in _DB_ only when it is a real, non-shared instance.
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
		' Init runs after both fields above are assigned, so anything it reads from them sees this
		' constructor's values.
		Init()
	End Sub

	''' <summary>Provide a Parameterless Constructor that chains to the MyBase (Which allows calls without the _Global)</summary>
	Public Sub New()
		' No global is stored here, so GlobalClass will return GlobalsShared for collections built
		' this way.
		Init()
	End Sub


	<System.ComponentModel.Description("Load a collection based on the IX_tblCaseChargeProbationCondition_CaseChargeID index on the CaseChargeID column"), System.ComponentModel.Category("IndexBasedLoadBy"), IndexInfoItem("IX_tblCaseChargeProbationCondition_CaseChargeID", "", False, False, False, "tblCaseChargeProbationCondition", "CaseChargeID")>
	Public Overridable Function LoadByCaseChargeID(ByVal pCaseChargeID As Integer) As Integer
		' Only the field list and table name are concatenated; the key value is bound as a
		' parameter. WITH (NOLOCK) is a SQL Server hint that reads without shared locks, so rows
		' from uncommitted transactions can be returned.
		Dim lSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID"
		Dim lDBCmd As Common.DbCommand = _DB.GetCommand(lSql)
		lDBCmd.Parameters.Add(_DB.Param("@CaseChargeID", pCaseChargeID))
		' The function's result is whatever Load returns for this command; the command is disposed
		' only after Load has finished with it.
		LoadByCaseChargeID = Load(lDBCmd)
		lDBCmd.Dispose()
	End Function

	<System.ComponentModel.Description("Load a collection based on the IX_tblCaseChargeProbationCondition_CaseChargeRecommendationID index on the CaseChargeRecommendationID column"), System.ComponentModel.Category("IndexBasedLoadBy"), IndexInfoItem("IX_tblCaseChargeProbationCondition_CaseChargeRecommendationID", "", False, False, False, "tblCaseChargeProbationCondition", "CaseChargeRecommendationID")>
	Public Overridable Function LoadByCaseChargeRecommendationID(ByVal pCaseChargeRecommendationID As Integer) As Integer
		' Same pattern as LoadByCaseChargeID, filtering on the recommendation key instead.
		Dim lSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseChargeRecommendationID = @CaseChargeRecommendationID"
		Dim lDBCmd As Common.DbCommand = _DB.GetCommand(lSql)
		lDBCmd.Parameters.Add(_DB.Param("@CaseChargeRecommendationID", pCaseChargeRecommendationID))
		LoadByCaseChargeRecommendationID = Load(lDBCmd)
		lDBCmd.Dispose()
	End Function

	<System.ComponentModel.Description("Load a collection based on the IX_tblCaseChargeProbationCondition_ProbationConditionCode index on the ProbationConditionCode column"), System.ComponentModel.Category("IndexBasedLoadBy"), IndexInfoItem("IX_tblCaseChargeProbationCondition_ProbationConditionCode", "", False, False, False, "tblCaseChargeProbationCondition", "ProbationConditionCode")>
	Public Overridable Function LoadByProbationConditionCode(ByVal pProbationConditionCode As String) As Integer
		' Same pattern, but the key is a string code, so matching follows the database column's
		' collation.
		Dim lSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ProbationConditionCode = @ProbationConditionCode"
		Dim lDBCmd As Common.DbCommand = _DB.GetCommand(lSql)
		lDBCmd.Parameters.Add(_DB.Param("@ProbationConditionCode", pProbationConditionCode))
		LoadByProbationConditionCode = Load(lDBCmd)
		lDBCmd.Dispose()
	End Function

	<System.ComponentModel.Description("Load a collection based on the PK_tblCaseChargeProbationCondition index on the CaseChargeProbationConditionID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedLoadBy"), IndexInfoItem("PK_tblCaseChargeProbationCondition", "", True, True, True, "tblCaseChargeProbationCondition", "CaseChargeProbationConditionID")>
	Public Overridable Function LoadByCaseChargeProbationConditionID(ByVal pCaseChargeProbationConditionID As Integer) As Integer
		' Filters on the primary key, so at most one row can come back.
		Dim lSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseChargeProbationConditionID = @CaseChargeProbationConditionID"
		Dim lDBCmd As Common.DbCommand = _DB.GetCommand(lSql)
		lDBCmd.Parameters.Add(_DB.Param("@CaseChargeProbationConditionID", pCaseChargeProbationConditionID))
		LoadByCaseChargeProbationConditionID = Load(lDBCmd)
		lDBCmd.Dispose()
	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseChargeProbationCondition_CaseChargeID index on the CaseChargeID column"), System.ComponentModel.Category("IndexBasedGetBy")>
	Public Overridable Function GetByCaseChargeID(ByVal pCaseChargeID As Integer) As cCaseChargeProbationCondition
		' Linear scan in collection order that returns the first match or Nothing. After
		' LoadByCaseChargeID(42) brings back three rows, GetByCaseChargeID(42) returns the first
		' of them and GetByCaseChargeID(7) returns Nothing.
		Return (From cci As cCaseChargeProbationCondition In Me Where cci.CaseChargeID = pCaseChargeID).FirstOrDefault
	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseChargeProbationCondition_CaseChargeRecommendationID index on the CaseChargeRecommendationID column"), System.ComponentModel.Category("IndexBasedGetBy")>
	Public Overridable Function GetByCaseChargeRecommendationID(ByVal pCaseChargeRecommendationID As Integer) As cCaseChargeProbationCondition
		' Returns only the first loaded item with this recommendation key, even when several share
		' it.
		Return (From cci As cCaseChargeProbationCondition In Me Where cci.CaseChargeRecommendationID = pCaseChargeRecommendationID).FirstOrDefault
	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseChargeProbationCondition_ProbationConditionCode index on the ProbationConditionCode column"), System.ComponentModel.Category("IndexBasedGetBy")>
	Public Overridable Function GetByProbationConditionCode(ByVal pProbationConditionCode As String) As cCaseChargeProbationCondition
		' VB's = on strings follows the file's Option Compare setting (binary and case-sensitive
		' by default), which may match differently from the database lookup in
		' LoadByProbationConditionCode.
		Return (From cci As cCaseChargeProbationCondition In Me Where cci.ProbationConditionCode = pProbationConditionCode).FirstOrDefault
	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseChargeProbationCondition index on the CaseChargeProbationConditionID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedGetBy")>
	Public Overridable Function GetByCaseChargeProbationConditionID(ByVal pCaseChargeProbationConditionID As Integer) As cCaseChargeProbationCondition
		' The primary key is unique in the table, but this still scans every loaded item until it
		' finds a match.
		Return (From cci As cCaseChargeProbationCondition In Me Where cci.CaseChargeProbationConditionID = pCaseChargeProbationConditionID).FirstOrDefault
	End Function

	<System.ComponentModel.Description("Returns a Single cCaseCharge Item from tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), System.ComponentModel.Category("ForeignKeyParent"), System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), ForeignKeyTable("tblCaseChargeProbationCondition", "CaseChargeID", "tblCaseChargeProbationCondition", "CaseChargeID", ParentLink:=True, CascadeSave:=True)>
	Public Overridable Property ParentCaseCharge() As cCaseCharge
		Get
			' Nothing unless a caller has assigned a parent through the setter; loading by key
			' does not set it here.
			Return _FKP_CaseCharge
		End Get
		Set(ByVal value As cCaseCharge)
			' Only the reference is stored; the parent's own key is not checked against the items'
			' CaseChargeID.
			_FKP_CaseCharge = value
		End Set
	End Property

	<System.ComponentModel.Description("Returns a Single cCaseChargeRecommendation Item from tblCaseChargeRecommendation ((tblCaseChargeRecommendation table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), System.ComponentModel.Category("ForeignKeyParent"), System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), ForeignKeyTable("tblCaseChargeProbationCondition", "CaseChargeRecommendationID", "tblCaseChargeProbationCondition", "CaseChargeRecommendationID", ParentLink:=True, CascadeSave:=True)>
	Public Overridable Property ParentCaseChargeRecommendation() As cCaseChargeRecommendation
		Get
			' Like ParentCaseCharge, this stays Nothing until something assigns it.
			Return _FKP_CaseChargeRecommendation
		End Get
		Set(ByVal value As cCaseChargeRecommendation)
			' Only the reference is stored, with no check against the items'
			' CaseChargeRecommendationID.
			_FKP_CaseChargeRecommendation = value
		End Set
	End Property

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The base class disposes first; afterwards the references are dropped, not disposed, so
		' the parent objects and the global remain usable elsewhere.
		MyBase.Dispose(disposing)
		_FKP_CaseCharge = Nothing
		_FKP_CaseChargeRecommendation = Nothing
		' Clearing this makes any later GlobalClass read fall back to GlobalsShared.
		_GlobalClass = Nothing
	End Sub

End Class
