Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' Assignment by counter: the next case goes to the judge (cDivisionJudges) or court type division
''' (cCourtTypeDivisions) furthest below its CaseLoadPercent share, read from the FakeSqlServer.
''' </summary>
Public Class AssignmentCounterTests
  Implements IDisposable

  ''' <summary>
  ''' xUnit creates a new instance for each test, so each test gets its own FakeSqlServer and its
  ''' own registered results, and Dispose releases them.
  ''' </summary>
  Private ReadOnly _srv As New FakeSqlServer()

  ''' <summary>
  ''' Starts from an empty table with the columns of rowType and copies in the single row that RowOf
  ''' builds for each dictionary. With no dictionaries, the table has no rows.
  ''' </summary>
  Private Shared Function Rows(ByVal rowType As Type, ParamArray ByVal values As Dictionary(Of String, Object)()) As DataTable
    Dim t As DataTable = NoRowsOf(rowType)
    For Each v In values
      t.ImportRow(RowOf(rowType, v).Rows(0))
    Next
    Return t
  End Function

  <Fact>
  Public Sub WithNoCountsYetTheJudgeWithTheLargestShareGetsTheCase()
    ' The key is a fragment of the SQL text that the Load below sends. Shares of 0, 0.25 and 0.75
    ' add up to 1, and no AssignmentCounter is given.
    _srv.AddResult("FROM tblDivisionJudge", Rows(GetType(cDivisionJudge),
      New Dictionary(Of String, Object) From {{"DivisionJudgeID", 1}, {"JudgeID", 11}, {"CaseLoadPercent", 0D}},
      New Dictionary(Of String, Object) From {{"DivisionJudgeID", 2}, {"JudgeID", 12}, {"CaseLoadPercent", 0.25D}},
      New Dictionary(Of String, Object) From {{"DivisionJudgeID", 3}, {"JudgeID", 13}, {"CaseLoadPercent", 0.75D}}))
    Using db As New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
      Dim judges As New cDivisionJudges(db, Nothing)
      judges.Load("SELECT * FROM tblDivisionJudge")
      ' All three loaded judges go into the not-recused list before the counter is asked, so each
      ' one is a candidate.
      judges.DivisionJudgesNotRecused.AddRange(judges)

      ' With every count at zero, being furthest below the share means having the largest share:
      ' judge 13 at 75 percent beats 25 and 0.
      Assert.Equal(13, judges.GetDivisionJudgeIDFromAssignmentCounter(False))
    End Using
  End Sub

  <Fact>
  Public Sub TheDivisionFurthestBelowItsShareGetsTheCase()
    ' Gives the fake the setting rows for "Court", with an empty dictionary of values, ahead of
    ' g.Load.
    Dim settings As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    _srv.AddResult("FROM [tblDivision]", Rows(GetType(cDivision),
      New Dictionary(Of String, Object) From {{"DivisionID", 2}},
      New Dictionary(Of String, Object) From {{"DivisionID", 3}},
      New Dictionary(Of String, Object) From {{"DivisionID", 4}}))
    ' Globals come from a data layer over the same fake, so g.Database sends its queries to _srv.
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    Dim ctds As New cCourtTypeDivisions(g.Database, g)

    ' No counts yet: the largest share (division 4) is first.
    _srv.AddResult("FROM tblCourtTypeDivision", Rows(GetType(cCourtTypeDivision),
      New Dictionary(Of String, Object) From {{"CourtTypeDivisionID", 1}, {"DivisionID", 2}, {"CaseLoadPercent", 0D}},
      New Dictionary(Of String, Object) From {{"CourtTypeDivisionID", 2}, {"DivisionID", 3}, {"CaseLoadPercent", 0.3D}},
      New Dictionary(Of String, Object) From {{"CourtTypeDivisionID", 3}, {"DivisionID", 4}, {"CaseLoadPercent", 0.7D}}))
    ctds.Load("SELECT * FROM tblCourtTypeDivision")
    ' 0.7 is the largest share, so division 4 is picked while no counts exist.
    Assert.Equal(4, ctds.GetDivisionForJudgeAssignmentCounter(False).DivisionID)

    ' 2, 1 and 7 of 10 cases against shares of 20, 30 and 50 percent: division 3 is 20 points
    ' below its share, division 2 is at it.
    ctds.Clear()
    ' The same key is registered again after Clear, and the next Load must return these rows for
    ' the second pick to change.
    _srv.AddResult("FROM tblCourtTypeDivision", Rows(GetType(cCourtTypeDivision),
      New Dictionary(Of String, Object) From {{"CourtTypeDivisionID", 1}, {"DivisionID", 2}, {"CaseLoadPercent", 0.2D}, {"AssignmentCounter", 2}},
      New Dictionary(Of String, Object) From {{"CourtTypeDivisionID", 2}, {"DivisionID", 3}, {"CaseLoadPercent", 0.3D}, {"AssignmentCounter", 1}},
      New Dictionary(Of String, Object) From {{"CourtTypeDivisionID", 3}, {"DivisionID", 4}, {"CaseLoadPercent", 0.5D}, {"AssignmentCounter", 7}}))
    ctds.Load("SELECT * FROM tblCourtTypeDivision")
    ' Division 4 holds 7 of 10 cases, 70 percent against a 50 percent share, so although its share
    ' is the largest it is passed over.
    Assert.Equal(3, ctds.GetDivisionForJudgeAssignmentCounter(False).DivisionID)
  End Sub

  <Fact>
  Public Sub TheDefendantAttorneyWithTheFewestOpenDefenceCasesIsAutoAssigned()
    _srv.AddResult("FROM tblAutoAssignAttorneyGroup", Rows(GetType(cAutoAssignAttorneyGroup),
      New Dictionary(Of String, Object) From {{"AutoAssignAttorneyGroupID", 1}, {"AutoAssignGroupCode", "PD"}, {"AttorneyID", 7}},
      New Dictionary(Of String, Object) From {{"AutoAssignAttorneyGroupID", 2}, {"AutoAssignGroupCode", "PD"}, {"AttorneyID", 12}}))
    ' Attorney 7 defends 5 open cases and 12 none; as plaintiff attorneys 12 has 9 and 7 none.
    For Each kv In New Dictionary(Of String, Integer) From {{"DefendantAttorneyID=7 ", 5}, {"DefendantAttorneyID=12 ", 0}, {"PlaintiffAttorneyID=7 ", 0}, {"PlaintiffAttorneyID=12 ", 9}}
      ' A one-cell table with an unnamed Integer column acts as the single-number answer to a
      ' count query whose text contains the key.
      Dim count As New DataTable()
      count.Columns.Add("", GetType(Integer))
      count.Rows.Add(kv.Value)
      _srv.AddResult(kv.Key, count)
    Next
    Using db As New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
      Dim groups As New cAutoAssignAttorneyGroups(db, Nothing)
      groups.Load("SELECT * FROM tblAutoAssignAttorneyGroup")

      ' Attorney 12 has the fewest open defence cases (0 against 5) and wins even though 12 has 9
      ' plaintiff cases, so the plaintiff counts don't decide a defendant-attorney pick.
      Assert.Equal(12, groups.GetAutoAssignAttorneyID(5, "PD", enumAttorneyType.DefendantAttorney, 2024))
    End Using
  End Sub

  ''' <summary>
  ''' Releases this test's fake server.
  ''' </summary>
  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
