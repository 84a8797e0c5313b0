' Chooses which division a case goes to within a court type. Rows can be picked by the parity of a
' case sequence number, by a pattern match on the start of a last name, or by balancing assignment
' counters against each row's CaseLoadPercent. SetDivisionID works from the global lists instead,
' and it falls back to GlobalClass.SelectDivision when the judge does not map to exactly one
' division.
Imports System.ComponentModel

<Description("(tblCourtTypeDivision table has no MS_Description Extended Property) - Collection of cCourtTypeDivision objects for tblCourtTypeDivision Table")> _
Public Class cCourtTypeDivisions
   Inherits cBaseCourtTypeDivisions

#Region " Constructors "
   Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB, pGlobal)
   End Sub
   <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
   Public Sub New()
      MyBase.New()
   End Sub
#End Region

		''' <summary>
		''' Even numbers map to EvenOdd 1 and odd numbers map to 2 (for example, 7 Mod 2 + 1 = 2),
		''' and the first row with that value wins. A negative odd number gives 0, which matches
		''' only a row whose EvenOdd is 0.
		''' </summary>
		Default Public ReadOnly Property GetDivisionForCaseSequenceNumber(ByVal caseSequenceNumber As Integer) As cDivision
			Get
				Dim _evenOdd As Int16 = caseSequenceNumber Mod 2 + 1
				For Each t As cCourtTypeDivision In Me
					If t.EvenOdd = _evenOdd Then
						Return t.Division
					End If
				Next

				Return Nothing
			End Get
		End Property


		''' <summary>
		''' Tests the first NumberCharacters letters of the name against each row's AlphaValues
		''' pattern; a value of 0 counts as 1, and the length is clipped to the name. With 2
		''' characters, for example, "Smith" tests "Sm". The match is unanchored unless the pattern
		''' anchors itself, and an empty or Nothing name returns Nothing.
		''' </summary>
		Public ReadOnly Property GetDivisionByLastName(ByVal lastName As String) As cDivision
			Get
				For Each t As cCourtTypeDivision In Me
					Dim numberCharacters As Integer = t.NumberCharacters
					If numberCharacters = 0 Then numberCharacters = 1
					If lastName <> String.Empty Then
						If System.Text.RegularExpressions.Regex.IsMatch(lastName.Substring(0, Math.Min(numberCharacters, lastName.Length)), t.AlphaValues) Then
							Return t.Division
						End If
					End If
				Next

				Return Nothing
			End Get
		End Property

		''' <summary>
		''' Find a Court Type Division and Division to send a case to for a Judge w/o a Prosecutor
		''' </summary>
		''' <param name="incCount">Should the Assignment Counter for the found CTD be incremented?</param>
		''' <returns>A cDivision object</returns>
		''' <remarks>For use when the Case has a Judge ID assigned but a DivisionID hasn't been selected for the case</remarks>
		Public Function GetDivisionForJudgeAssignmentCounter(Optional ByVal incCount As Boolean = True) As cDivision
			' Picks the row whose share of all assignments sits furthest below its
			' CaseLoadPercent. With counters 3 and 1 (sum 4) and percents of 0.5 each, the scores
			' are ceiling((0.75-0.5)*100)=25 and ceiling((0.25-0.5)*100)=-25, so the second row
			' wins. Ties keep the earlier row, and an empty collection returns Nothing.
			Dim result As cDivision = Nothing
			Dim ctd As cCourtTypeDivision = Nothing
			Dim iSum As Integer = 0
			Dim iMinVal As Integer = Integer.MaxValue
			Dim iCalc As Integer = 0
			For Each t As cCourtTypeDivision In Me
				iSum += t.AssignmentCounter
			Next
			For Each ct As cCourtTypeDivision In Me
				If iSum > 0 Then
					iCalc = CInt(Math.Ceiling((ct.AssignmentCounter / iSum - ct.CaseLoadPercent) * 100))
				Else
					' When no row has been assigned yet, the row with the largest CaseLoadPercent
					' wins.
					iCalc = -(ct.CaseLoadPercent * 100)
				End If
				If iCalc < iMinVal Then
					ctd = ct
					iMinVal = iCalc
				End If
			Next
			If ctd IsNot Nothing Then
				If incCount Then
					' Saving right away means the next call already counts this assignment.
					ctd.AssignmentCounter += 1
					ctd.Save()
				End If
				result = ctd.Division
			End If
			Return result
		End Function

		''' <summary>
		''' Does nothing unless the case has a positive JudgeID. Candidate rows come from
		''' GlobalClass.CourtTypeDivisions rather than this instance: first by CaseTypeID, then by
		''' CourtTypeID if that finds none. The division is set directly only when exactly one
		''' matching division-judge entry exists.
		''' </summary>
		Public Sub SetDivisionID(ByVal pCase As cCase)
			If pCase IsNot Nothing AndAlso pCase.JudgeID > 0 Then
				' Locate the CourtTypeDivisions for the CaseTypeID AND CourtTypeID
				Dim _ctd As List(Of cCourtTypeDivision) = Nothing
				If pCase.CaseTypeID > 0 Then
					_ctd = (From c As cCourtTypeDivision In GlobalClass.CourtTypeDivisions
						    Where c.CaseTypeID = pCase.CaseTypeID).ToList
				End If
				If _ctd Is Nothing OrElse _ctd.Count <= 0 Then
					_ctd = (From c As cCourtTypeDivision In GlobalClass.CourtTypeDivisions
							Where c.CourtTypeID = pCase.CourtTypeID).ToList
				End If

				If _ctd IsNot Nothing Then
					Dim _divisionIDs As List(Of Integer) = _ctd.Select(Function(x) x.DivisionID).ToList
					Dim _dj As List(Of cDivisionJudge) = (From d As cDivisionJudge In GlobalClass.Divisions.SelectMany(Function(x) x.DivisionJudges) _
					  Where _divisionIDs.Contains(d.DivisionID) _
					  Where d.JudgeID = pCase.JudgeID).ToList
					If _dj.Count = 1 Then
						pCase.DivisionID = _dj(0).DivisionID
					Else
						GlobalClass.SelectDivision(pCase)
					End If
				End If
			End If
		End Sub
	End Class

	<Description("(tblCourtTypeDivision table has no MS_Description Extended Property) - Individual Row Class for the tblCourtTypeDivision Table")> _
	Public Class cCourtTypeDivision
		Inherits cBaseCourtTypeDivision

#Region " Constructors "
		Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
			MyBase.New(pDB, pGlobal)
		End Sub
		<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
		Public Sub New()
			MyBase.New()
		End Sub
#End Region

		''' <summary>
		''' Returns Nothing when DivisionID is not among the divisions in GlobalClass.Divisions.
		''' </summary>
		Public ReadOnly Property Division() As cDivision
			Get
				If GlobalClass.Divisions.Contains(Me.DivisionID) Then
					Return GlobalClass.Divisions.Item(Me.DivisionID)
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
