' Extends the division-judge row with in-memory counters used to balance case assignment across
' the judges held by a parent collection. UpdateCaseCount must run first: it counts this year's
' cases for the judge's division, judge, court type, case type and county branch. It then rounds
' that count and draws a tie-breaking random number from the parent's shared generator.
' SetCaseLoadPercent then divides by the parent's TotalRoundedCaseCount, and CaseLoadDifference
' compares that share with the configured CaseLoadPercent.
Imports System.ComponentModel
Imports FENRIZA.Court.BMDL
Imports FENRIZA.Court.BMTypes
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared

<Description("(tblDivisionJudge table has no MS_Description Extended Property) - Individual Row Class for the tblDivisionJudge Table")> _
Public Class cDivisionJudge
	Inherits cBaseDivisionJudge
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
           MyBase.New(pDB, pGlobal)
		'Do not initialize anything that is already initialized in table class
	End Sub
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		'Do not initialize anything that is already initialized in table class
	End Sub

	Public CaseCount As Integer = 0
	Public RoundedCaseCount As Integer = 0
	Public Sub UpdateCaseCount(ByVal piCourtTypeID As Integer, ByVal piCaseTypeID As Integer, Optional piCaseID As Integer = 0, Optional piCountyBranchID As Integer = 0)

		Dim _Today As Date = GlobalClass.Database.GetCurrentDateTime
		' The year window runs from January 1 through the whole of December 31 of the database's
		' current year, and a branch of 0 is matched literally.
		Dim mySQLStr As String = "SELECT COUNT(*) FROM tblCase WITH (NOLOCK) WHERE CourtTypeID=" & piCourtTypeID.ToString & " AND CaseTypeID = " & piCaseTypeID.ToString & " AND CaseOpenDate>='1/1/" & _Today.Year.ToString & "' AND CaseOpenDate<DateAdd(day,1,'12/31/" & _Today.Year.ToString & "') AND DivisionID = " & DivisionID.ToString & " AND JudgeID=" & JudgeID.ToString & " AND CountyBranchID=" & piCountyBranchID.ToString

		CaseCount = CInt(_DB.ExecuteScalar(mySQLStr))
		RoundedCaseCount = ElvaRo.Conversion.RoundUp(CaseCount, GlobalClass.Settings.JudgeAssignmentRoundFactor)
		RandomNumber = ParentDivisionJudges.RandomObj.NextDouble

	End Sub
	Public Sub SetCaseLoadPercent()
		' A raw count of zero gives 0 without dividing; otherwise 20 rounded cases out of a total
		' of 80 gives 0.25.
		If CaseCount = 0 Then
			CurrentCaseLoadPercent = 0D
		Else
			CurrentCaseLoadPercent = CDec(RoundedCaseCount / ParentDivisionJudges.TotalRoundedCaseCount)
		End If
	End Sub
	Public ReadOnly Property CaseLoadDifference() As Decimal
		Get
			Return CurrentCaseLoadPercent - CaseLoadPercent
		End Get
	End Property

	Public CurrentCaseLoadPercent As Decimal = 0D
	Public RandomNumber As Double
End Class
