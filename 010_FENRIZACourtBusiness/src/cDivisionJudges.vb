Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Web.HttpContext
Imports ElvaRo
Imports jalraTia

''' -----------------------------------------------------------------------------
''' Collection:      cDivisionJudges
''' Date Generated: 12/28/2012
''' -----------------------------------------------------------------------------
<Description("(tblDivisionJudge table has no MS_Description Extended Property) - Collection of cDivisionJudge objects for tblDivisionJudge Table")> _
Public Class cDivisionJudges
  Inherits cBaseDivisionJudges

#Region "Constructor/Parameterized Constructor"
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
  End Sub

#End Region

#Region "Judge Assignment"

  ''' <summary>
  ''' Reset at the start of each GetDivisionJudgeID call and left holding that call's figures
  ''' afterwards.
  ''' </summary>
  Public TotalCaseCount As Integer
  Public TotalRoundedCaseCount As Integer
  Public RandomObj As Random

  Private _divisionJudgesRecused As New List(Of cDivisionJudge)
  Private _divisionJudgesNotRecused As New List(Of cDivisionJudge)

  ''' <summary>
  ''' Picks the first not-recused judge with a positive CaseLoadPercent after sorting by
  ''' CaseLoadDifference, then RandomNumber. Returns DivisionJudgeID, or 0 when none qualifies, an
  ''' empty collection included.
  ''' </summary>
  Public Function GetDivisionJudgeID(ByRef CaseObject As cCase) As Integer

    RandomObj = New Random

    TotalCaseCount = 0
    TotalRoundedCaseCount = 0
    ' Counts are refreshed for every judge, recused or not, before any percent is set, so the
    ' totals span the whole collection.
    For Each DivisionJudgeObj As cDivisionJudge In Me 'Loop Through Division Judges
      DivisionJudgeObj.UpdateCaseCount(CaseObject.CourtTypeID, CaseObject.CaseTypeID, CaseObject.CaseID, CaseObject.CountyBranchID)
      TotalCaseCount += DivisionJudgeObj.CaseCount 'Get The Total Case Count
      TotalRoundedCaseCount += DivisionJudgeObj.RoundedCaseCount 'Get The Total Rounded Case Count
    Next

    'Loop through Not Recused judges to get CaseLoadPercent
    For Each DivisionJudgeObj As cDivisionJudge In DivisionJudgesNotRecused
      'Set the Percent of Cases Not Recused Collection each Division Judge should get 
      DivisionJudgeObj.SetCaseLoadPercent()
    Next

    'Sort the DivisionJudges Collection by the CaseLoadDifference & RandomNumber
    Me.Sort("CaseLoadDifference,RandomNumber")

    'Loop Through the Not Recused Judges in the DivisionJudges Collection
    For Each DivisionJudgeObj As cDivisionJudge In Me
      ' And evaluates both sides; the first match in sort order wins, so the sort decides ties.
      If (DivisionJudgesNotRecused.Contains(DivisionJudgeObj) = True) And (DivisionJudgeObj.CaseLoadPercent > 0) Then
        Return DivisionJudgeObj.DivisionJudgeID
      End If
    Next

    Return 0

  End Function


#End Region

#Region "Recusal"

  Public ReadOnly Property DivisionJudgesRecused As List(Of cDivisionJudge)
    Get
      If _divisionJudgesRecused Is Nothing Then
        _divisionJudgesRecused = New List(Of cDivisionJudge)
      End If
      Return _divisionJudgesRecused
    End Get
  End Property

  ''' <summary>
  ''' Empty when nobody is recused; two recusals read "Recusals: &lt;first name&gt;, &lt;second
  ''' name&gt;" using display names.
  ''' </summary>
  Public ReadOnly Property RecusalText() As String
    Get
      Dim sb As New Text.StringBuilder()
      For Each di As cDivisionJudge In DivisionJudgesRecused
        sb.AppendFormat("{0}{1}", If(sb.Length = 0, "Recusals: ", ", "), GlobalClass.PartyJudges(di.JudgeID).DisplayName)
      Next

      Return sb.ToString()
    End Get
  End Property

  ''' <summary>
  ''' Matches on JudgeID, not DivisionJudgeID, and stops at the first hit.
  ''' </summary>
  Public Function RecusedJudgesContains(ByVal judgID As Integer) As Boolean
    RecusedJudgesContains = False

    For Each di As cDivisionJudge In DivisionJudgesRecused
      If di.JudgeID = judgID Then
        RecusedJudgesContains = True
        Exit For
      End If
    Next

  End Function

  Public ReadOnly Property DivisionJudgesNotRecused As List(Of cDivisionJudge)
    Get
      If Me._divisionJudgesNotRecused Is Nothing Then
        Me._divisionJudgesNotRecused = New List(Of cDivisionJudge)
      End If
      Return Me._divisionJudgesNotRecused
    End Get
  End Property

#End Region

#Region "Load Percent By Assigment Counter"

  ''' <summary>
  ''' Use the Case Load Percent By Assignment Counter (instead of by case type and district)
  ''' </summary>
  ''' <param name="incCount"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function GetDivisionJudgeIDFromAssignmentCounter(Optional incCount As Boolean = True) As Integer


    GetDivisionJudgeIDFromAssignmentCounter = 0

    Dim judgeWithLowestPercent As cDivisionJudge = Nothing

    Dim countSum As Integer = 0 ' This is the total across all judges in the court
    ' With the strict < below, the first judge always becomes the candidate and a tie keeps the
    ' earlier one.
    Dim lowestPercent As Integer = Integer.MaxValue
    Dim judgePercent As Integer = 0


    'If couts for all judges is zero use the percentage based assigment else use the count based assignment
    For Each divJudge As cDivisionJudge In Me 'The division judge collection is all of the judges in the current court (i.e. County Court)
      ' countSum covers recused judges too, while only not-recused judges are scored below.
      countSum += divJudge.AssignmentCounter
    Next

    For Each judge As cDivisionJudge In Me.DivisionJudgesNotRecused
      'get the percent count
      If countSum <= 0 Then
        ' Convert.ToInt32 rounds half to even and the result is negated so the largest share scores
        ' lowest: a CaseLoadPercent of 0.125 gives -12, 0.25 gives -25.
        judgePercent = -Convert.ToInt32(judge.CaseLoadPercent * 100D)
      Else
        'Use the count for the judge to calculate the count sum percentage the judge contributes
        'and then subtract the percentage that the judge represents which is the load percent
        judgePercent = CInt(Math.Ceiling(((CDbl(ElvaRo.Conversion.RoundUp(judge.AssignmentCounter, Me.GlobalClass.Settings.JudgeAssignmentRoundFactor)) / CDbl(countSum)) - Convert.ToDouble(judge.CaseLoadPercent)) * 100))
      End If


      ' Count-based example: a rounded counter of 30 out of a countSum of 100 with
      ' CaseLoadPercent 0.25 gives 5; a judge below target goes negative and wins.
      If judgePercent < lowestPercent Then
        judgeWithLowestPercent = judge
        lowestPercent = judgePercent

      End If

    Next

    'The judge with the lowest percent gets the next assignment
    If judgeWithLowestPercent IsNot Nothing Then
      ' With incCount False the pick is only a preview: the counter is neither changed nor
      ' saved.
      If incCount Then
        judgeWithLowestPercent.AssignmentCounter += 1
        'Save the updated count. If this call should ever be put within a transaction this save method
        'will need to be change to accept a db connection (so the save can participate in the transation.
        judgeWithLowestPercent.Save()
      End If

      ' Returns JudgeID, whereas GetDivisionJudgeID returns DivisionJudgeID.
      Return judgeWithLowestPercent.JudgeID

    End If

    Return 0

  End Function

#End Region

End Class
