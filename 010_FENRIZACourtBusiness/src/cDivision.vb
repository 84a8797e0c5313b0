Imports FENRIZA.SharedRemoting

''' <summary>
''' Row class for tblDivision. The table class cBaseDivision holds the fields; this class picks the
''' judge of a new case among the division's judges.
''' </summary>
Public Class cDivision
	Inherits cBaseDivision

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.")> _
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' The share of the cases of a court type or case type this division should get; the court type
	''' and case type loaders copy it from their division link rows.
	''' </summary>
	Public Property TargetCaseLoadPercent As Decimal = 0D

	''' <summary>
	''' Picks the judge for the case from the division's judges and returns the JudgeID, 0 when none
	''' is picked. A division with one judge always gets that judge. Otherwise AssignJudgeMethod
	''' decides: 0 (manual) picks none, 2 (case load percentage) picks the judge furthest below his
	''' share, and the other methods take the judge with the lowest assignment count, counting the
	''' assignment when pIncrementCount is True.
	''' </summary>
	Public Function GetJudgeID(ByVal pCase As cCase, ByVal pIncrementCount As Boolean) As Integer
		Dim judges As cDivisionJudges = Me.DivisionJudges
		If judges Is Nothing OrElse judges.Count = 0 Then Return 0
		If judges.Count = 1 Then Return judges.Items(0).JudgeID

		Dim divisionJudgeID As Integer = 0
		Select Case CType(AssignJudgeMethod, enumAssignJudgeMethod)
			Case enumAssignJudgeMethod.None
				Return 0
			Case enumAssignJudgeMethod.GetJudgeFromDivision
				divisionJudgeID = judges.GetDivisionJudgeID(pCase)
			Case Else
				divisionJudgeID = judges.GetDivisionJudgeIDFromAssignmentCounter(pIncrementCount)
		End Select

		Dim divisionJudge As cDivisionJudge = judges.GetByDivisionJudgeID(divisionJudgeID)
		If divisionJudge Is Nothing Then Return 0
		Return divisionJudge.JudgeID
	End Function

End Class
