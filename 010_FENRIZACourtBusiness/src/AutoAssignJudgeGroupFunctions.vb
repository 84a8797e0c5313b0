' Picks the judge group that gets a new case automatically. It resolves related case type IDs, or
' else court type IDs, then has each item count its judge's cases for the current year and draw a
' random number. It totals the counts, turns each item's rounded count into a share of that total,
' and sorts. Items reach the collection's totals and shared Random through
' ParentAutoAssignJudgeGroups, so every item must run UpdateCaseCount before any runs
' SetCaseLoadPercent.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo.Conversion

<System.ComponentModel.Description("(tblAutoAssignJudgeGroup table has no MS_Description Extended Property) - Collection of cAutoAssignJudgeGroup objects for tblAutoAssignJudgeGroup Table")> Public Class cAutoAssignJudgeGroups : Inherits cBaseAutoAssignJudgeGroups

  ''' <summary>
  ''' Sums over all items, reset at the start of each GetAutoAssignJudgeGroupID call; the rounded
  ''' total is the divisor in SetCaseLoadPercent.
  ''' </summary>
  Public TotalCaseCount As Integer
  Public TotalRoundedCaseCount As Integer


  ''' <summary>
  ''' Created fresh for each assignment call and read by every item in UpdateCaseCount for its
  ''' tie-break number.
  ''' </summary>
  Public RandomObj As Random

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub
  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    'do not use this constructor.. it is to be used by Serializer only
  End Sub

  Public Function GetAutoAssignJudgeGroupID(ByRef CaseObject As cCase) As Integer
    RandomObj = New Random
    TotalCaseCount = 0
    TotalRoundedCaseCount = 0

    Dim CourtTypeIDs As String = String.Empty
    Dim CaseTypeIDs As String = String.Empty

    If Not CaseObject.CaseType Is Nothing AndAlso CaseObject.CaseType.AutoAssignJudgeGroup.Trim.Length > 0 Then
      CaseTypeIDs = CaseObject.CaseType.CaseTypesInJudgeAssignGroup(CaseObject.CaseType.AutoAssignJudgeGroup)
    End If

    ' Court type grouping is a fallback, used only when the case type yields no related IDs.
    If CaseTypeIDs.Trim.Length = 0 AndAlso (Not CaseObject.CourtType Is Nothing) Then
      CourtTypeIDs = CaseObject.CourtType.CourtTypesInJudgeAssignGroup(CaseObject.CourtType.AutoAssignJudgeGroup)
    End If

    '2. and then calculate the difference from the Case Load percent, lowest of which will win the assignment

    For Each JG As cAutoAssignJudgeGroup In Me
      'get the case count for each judge based on the shared criteria of 
      JG.UpdateCaseCount(CourtTypeIDs, CaseTypeIDs)

      TotalCaseCount += JG.CaseCount
      TotalRoundedCaseCount += JG.RoundedCaseCount
    Next

    '1. calculate the case load percent for each judge 
    For Each JG As cAutoAssignJudgeGroup In Me
      JG.SetCaseLoadPercent()
    Next

    ' The random draw breaks ties between equal differences. Example: rounded counts 20 and 30
    ' give shares 0.4 and 0.6; with targets of 0.5 each, the differences are -0.1 and 0.1, so the
    ' first judge comes first.
    Sort("CaseLoadDifference,RandomNumber")


    Dim Recused As Boolean = False

    For Each JG As cAutoAssignJudgeGroup In Me
      ' Groups with a target load of zero are never chosen. A judge recused from any party on the
      ' case is passed over for the next one in sort order. If every group is skipped, the
      ' function ends and returns 0, the Integer default.
      If JG.CaseLoadPercent > 0 Then
        Recused = False
        For Each CP As cCaseParty In CaseObject.CaseParties
          If Not Me.GlobalClass.PartyJudges.Item(JG.JudgeID).PartyRecusals.GetByRecusalPartyID(CP.PartyID) Is Nothing Then
            Recused = True
            Exit For
          End If
        Next
        If Not Recused Then
          'we found a judge who was not recused, this is our winner, stop looking..
          Return JG.AutoAssignJudgeGroupID
        End If
      End If
    Next
  End Function

End Class

<System.ComponentModel.Description("(tblAutoAssignJudgeGroup table has no MS_Description Extended Property) - Individual Row Class for the tblAutoAssignJudgeGroup Table")> Public Class cAutoAssignJudgeGroup : Inherits cBaseAutoAssignJudgeGroup
  Public CaseCount As Integer = 0
  Public RoundedCaseCount As Integer = 0
  Public CurrentCaseLoadPercent As Decimal = 0
  Public RandomNumber As Double

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub
  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    'do not use this constructor.. it is to be used by Serializer only
  End Sub

  Public Sub UpdateCaseCount(ByVal CourtTypeIDs As String, ByVal CaseTypeIDs As String)
    CaseCount = 0
    RoundedCaseCount = 0

    Dim sb As New System.Text.StringBuilder
    sb.Append("SELECT COUNT(*) FROM tblCase WITH (NOLOCK) WHERE CaseOpenYear=" & GlobalClass.Database.GetCurrentDateTime.Year.ToString)

    If CourtTypeIDs.Trim.Length > 0 Then
      sb.Append(" AND CourtTypeID IN (" & CourtTypeIDs & ")")
    End If
    If CaseTypeIDs.Trim.Length > 0 Then
      sb.Append(" AND CaseTypeID IN (" & CaseTypeIDs & ")")
    End If
    sb.Append(" AND JudgeID=" & JudgeID.ToString)

    ' Counts the cases opened in the database's current year for this judge, limited by whichever
    ' ID lists are non-empty.
    CaseCount = CIntFromObj(_DB.ExecuteScalar(sb.ToString))
    RoundedCaseCount = RoundUp(CaseCount, GlobalClass.Settings.JudgeAssignmentRoundFactor)
    ' Reads the parent's Random, so the parent must have set RandomObj first.
    RandomNumber = ParentAutoAssignJudgeGroups.RandomObj.NextDouble
  End Sub

  Public Sub SetCaseLoadPercent()
    ' A judge with no cases gets a share of 0 without dividing, so the difference is minus the
    ' target.
    If CaseCount = 0 Then
      CurrentCaseLoadPercent = 0
    Else
      CurrentCaseLoadPercent = CDec(RoundedCaseCount / ParentAutoAssignJudgeGroups.TotalRoundedCaseCount)
    End If
  End Sub

  Public ReadOnly Property CaseLoadDifference As Decimal
    Get
      Return CurrentCaseLoadPercent - CaseLoadPercent
    End Get
  End Property


End Class
