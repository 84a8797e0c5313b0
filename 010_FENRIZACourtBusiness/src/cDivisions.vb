Imports System.Data.Common
Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection of cDivision objects for tblDivision. The table class cBaseDivisions holds the loaders;
''' this class picks the division a new case is assigned to.
''' </summary>
Public Class cDivisions
	Inherits cBaseDivisions

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub

	Private Shared ReadOnly _random As New Random()

	''' <summary>
	''' Picks the division for a new case among the divisions of this collection that have a target
	''' share (TargetCaseLoadPercent above 0) and serve the case's county branch (a division with
	''' CountyBranchID 0 serves every branch). Each division's share of this year's cases of the court
	''' type and case type (the case itself left out) is compared with its target, and the pick is
	''' random, weighted by how far each division is below its target; when none is below, by the
	''' targets. Nothing when no division qualifies.
	''' </summary>
	Public Function GetAutoAssignDivision(ByVal pCourtTypeID As Integer, ByVal pCaseTypeID As Integer, ByVal pCaseID As Integer, ByVal pCountyBranchID As Integer) As cDivision
		Dim candidates As New List(Of cDivision)
		For Each d As cDivision In Me
			If d.TargetCaseLoadPercent > 0 AndAlso (d.CountyBranchID = 0 OrElse d.CountyBranchID = pCountyBranchID) Then candidates.Add(d)
		Next
		If candidates.Count = 0 Then Return Nothing
		If candidates.Count = 1 Then Return candidates(0)

		Dim counts As New Dictionary(Of Integer, Integer)
		Dim total As Integer = 0
		Dim yearStart As New Date(_DB.GetCurrentDateTime.Year, 1, 1)
		Dim cmd As DbCommand = _DB.GetCommand("SELECT DivisionID, COUNT(*) FROM tblCase WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID AND CaseTypeID = @CaseTypeID AND CaseOpenDate >= @YearStart AND CaseOpenDate < @NextYearStart AND CaseID <> @CaseID GROUP BY DivisionID")
		cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
		cmd.Parameters.Add(_DB.Param("@CaseTypeID", pCaseTypeID))
		cmd.Parameters.Add(_DB.Param("@YearStart", yearStart))
		cmd.Parameters.Add(_DB.Param("@NextYearStart", yearStart.AddYears(1)))
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		Using reader As DbDataReader = _DB.GetDataReader(cmd)
			While reader.Read()
				If Not reader.IsDBNull(0) Then
					counts(reader.GetInt32(0)) = reader.GetInt32(1)
					total += reader.GetInt32(1)
				End If
			End While
		End Using
		cmd.Dispose()

		Dim targetTotal As Decimal = candidates.Sum(Function(d) d.TargetCaseLoadPercent)
		Dim weights As New List(Of Double)
		For Each d As cDivision In candidates
			Dim actual As Decimal = If(total = 0, 0D, CDec(If(counts.ContainsKey(d.DivisionID), counts(d.DivisionID), 0)) / total)
			weights.Add(Math.Max(0.0, CDbl(d.TargetCaseLoadPercent / targetTotal - actual)))
		Next
		If weights.Sum() <= 0 Then weights = candidates.Select(Function(d) CDbl(d.TargetCaseLoadPercent)).ToList()

		Dim pick As Double = _random.NextDouble() * weights.Sum()
		For i As Integer = 0 To candidates.Count - 1
			pick -= weights(i)
			If pick < 0 Then Return candidates(i)
		Next
		Return candidates(candidates.Count - 1)
	End Function

End Class
