Imports System.ComponentModel

<Description("(tblCaseJudgeAssignmentHistory table has no MS_Description Extended Property) - Collection of cCaseJudgeAssignmentHistory objects for tblCaseJudgeAssignmentHistory Table")> _
Public Class cCaseJudgeAssignmentHistorys
  Inherits cBaseCaseJudgeAssignmentHistorys

#Region "Constructor"

  Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Sub New()
    MyBase.New()
  End Sub

#End Region
  Public Shared Function ForCase(ByVal caseId As Int32) As cCaseJudgeAssignmentHistorys
    Dim jahForCase = New cCaseJudgeAssignmentHistorys(Nothing, Nothing)
    jahForCase.LoadProcedure("win_JudgeAssignmentHistoryForCase_2_4", "@CaseID", caseId)
    Return jahForCase
  End Function

  Public Shared Function ForCaseByJudge(ByVal caseId As Int32, ByVal judgeId As Int32) As cCaseJudgeAssignmentHistory
    ' Parameters go as name/value pairs, in order, to the list overload of LoadProcedure, which
    ' here loads a single row object rather than a collection.
    Dim parameters = New List(Of KeyValuePair(Of String, Object))
    parameters.Add(New KeyValuePair(Of String, Object)("@CaseID", caseId))
    parameters.Add(New KeyValuePair(Of String, Object)("@JudgeID", judgeId))
    Dim jahForCaseByJudge = New cCaseJudgeAssignmentHistory(Nothing, Nothing)
    jahForCaseByJudge.LoadProcedure("win_JudgeAssignmentHistoryForCaseByJudge_2_4", parameters)
    Return jahForCaseByJudge
  End Function

End Class

<Description("(tblCaseJudgeAssignmentHistory table has no MS_Description Extended Property) - Individual Row Class for the tblCaseJudgeAssignmentHistory Table")> _
Public Class cCaseJudgeAssignmentHistory
  Inherits cBaseCaseJudgeAssignmentHistory
  ''' <summary>
  ''' Caches for the resolved names: Nothing means not yet resolved, so each lookup runs at most
  ''' once after it succeeds.
  ''' </summary>
  Private _judgeDisplayName As String = Nothing
  Private _modifiedByDisplayName As String = Nothing

#Region "Constructor"

  Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Sub New()
    MyBase.New()
  End Sub

#End Region

  Public ReadOnly Property JudgeDisplayName As String
    Get
      Dim judge As cParty
      ' Lookup happens only when nothing is cached and the ID is positive; for example, a _JudgeID
      ' of 0 returns Nothing without touching the database.
      If _judgeDisplayName Is Nothing AndAlso _JudgeID > 0 Then
        judge = New cParty(GlobalClass.Database, GlobalClass)
        judge.Load(_JudgeID)
        ' The name is cached only if the loaded party's ID matches; when no party is found the
        ' cache stays Nothing and the next call queries again.
        If judge.PartyID = _JudgeID Then
          _judgeDisplayName = judge.ToString()
        End If
        ' The temporary party is disposed once its display text has been read.
        judge.Dispose()
        judge = Nothing
      End If
      Return _judgeDisplayName
    End Get
  End Property

  Public ReadOnly Property ModifiedByDisplayName As String
    Get
      Dim judge As cParty
      ' The modifying user's ID is looked up as a party ID, using the same cache-and-verify
      ' pattern as JudgeDisplayName.
      If _modifiedByDisplayName Is Nothing AndAlso _ModifyByUserID > 0 Then
        judge = New cParty(GlobalClass.Database, GlobalClass)
        judge.Load(_ModifyByUserID)
        If judge.PartyID = _ModifyByUserID Then
          _modifiedByDisplayName = judge.ToString()
        End If
        judge.Dispose()
        judge = Nothing
      End If
      Return _modifiedByDisplayName
    End Get
  End Property

End Class
