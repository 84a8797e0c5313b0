' Abstract base collection of case judge assignment history items, holding an optional
' per-instance global context and database that fall back to shared ones. Items are loaded from
' tblCaseJudgeAssignmentHistory by a parameterized primary-key query through the inherited Load.
' GetByCaseJudgeAssignmentHistoryID then searches the already loaded items by that column. Dispose
' clears the global reference after base disposal.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

''' <summary>
'''    <para>Collection of cCaseJudgeAssignmentHistory objects for tblCaseJudgeAssignmentHistory Table - (tblCaseJudgeAssignmentHistory table has no MS_Description Extended Property)</para> 
''' </summary>
<FENRIZATableInfo("tblCaseJudgeAssignmentHistory", "(tblCaseJudgeAssignmentHistory table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, , , "cCaseJudgeAssignmentHistory", "cCaseJudgeAssignmentHistorys", , True)> _
<Description("Collection of cCaseJudgeAssignmentHistory objects for tblCaseJudgeAssignmentHistory Table - (tblCaseJudgeAssignmentHistory table has no MS_Description Extended Property)")> _
<Serializable()> _
Public MustInherit Class cBaseCaseJudgeAssignmentHistorys	
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of Global.FENRIZA.Court.Business.cCaseJudgeAssignmentHistory)

    Protected _GlobalClass As Global.FENRIZA.Court.Business.cGlobal

	Public ReadOnly Property GlobalClass() As Global.FENRIZA.Court.Business.cGlobal
		Get
			' A null field means the constructor got nothing or the shared instance itself, so the
			' shared global context is returned instead.
			If _GlobalClass Is Nothing Then
                Return Global.FENRIZA.Court.Business.CourtDataLayer.GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As Global.FENRIZA.Court.Business.cGlobal)
		MyBase.New(pDB)
		_GlobalClass = Nothing
		' Only a non-null context that differs from the shared one is stored, so sharing is
		' expressed by leaving the field null.
		If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is Global.FENRIZA.Court.Business.CourtDataLayer.GlobalsShared) Then
			_GlobalClass = pGlobal
		End If
		' _DB_ is set only for a non-null database other than the shared one; otherwise it keeps
		' what the base constructor left.
		If (Not pDB Is Global.FENRIZA.Court.Business.CourtDataLayer.DataBaseShared) AndAlso (Not pDB Is Nothing) Then
			_DB_ = pDB
		End If
		' Init runs last, after the global context and database are settled.
		Init()
	End Sub

	Public Sub New()
		MyBase.New()
		_GlobalClass = Nothing
		Init()
	End Sub

	<IndexInfoItem("PK_tblCaseJudgeAssignmentHistory", "", True, True, True, "tblCaseJudgeAssignmentHistory", "CaseJudgeAssignmentHistoryID")> _
	<Description("Load a collection based on the PK_tblCaseJudgeAssignmentHistory index on the CaseJudgeAssignmentHistoryID column (PRIMARY KEY)")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseJudgeAssignmentHistoryID(ByVal pCaseJudgeAssignmentHistoryID As Int32) As Integer
		' WITH (NOLOCK) reads without taking shared locks, so uncommitted rows can be returned;
		' the ID is bound as a parameter, not concatenated.
		Dim mStrQuery As String = "SELECT " + GetCSVListofDBFields() + " FROM " + GetTableName + " WITH (NOLOCK) WHERE CaseJudgeAssignmentHistoryID = @CaseJudgeAssignmentHistoryID"
		Dim mlngResults As Integer
		Dim pDBComm As Common.DbCommand

		pDBComm = _DB.GetCommand(mStrQuery)
		pDBComm.Parameters.Add(_DB.Param("@CaseJudgeAssignmentHistoryID", pCaseJudgeAssignmentHistoryID))
		mlngResults = Load(pDBComm)
		pDBComm.Dispose()

		Return mlngResults
	End Function

	<Description("Get an object in this collection based on the PK_tblCaseJudgeAssignmentHistory index on the CaseJudgeAssignmentHistoryID column (PRIMARY KEY)")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseJudgeAssignmentHistoryID(ByVal pCaseJudgeAssignmentHistoryID As Int32) As Global.FENRIZA.Court.Business.cCaseJudgeAssignmentHistory
		' Matches only items already in the collection, so a load must have filled it first.
		Return GetItemByFieldValue("CaseJudgeAssignmentHistoryID", pCaseJudgeAssignmentHistoryID)
	End Function

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' Base disposal runs first; once the field is cleared, GlobalClass falls back to the
		' shared context.
		_GlobalClass = Nothing
	End Sub

End Class
