Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' The judges of a court type who may hear a recusal (cCourtTypeJudges.CourtTypeRecusalHearingJudges),
''' read from tblCourtTypeJudge and tblParty on the FakeSqlServer.
''' </summary>
Public Class RecusalJudgeTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  ''' <summary>
  ''' A data layer on the fake server's connection string, acting as the user with PartyID 9.
  ''' </summary>
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
  End Sub

  <Fact>
  Public Sub AnActiveRecusalJudgeIsReturnedUsable()
    ' One tblCourtTypeJudge row: judge 7 on court type 5, marked as a recusal hearing judge.
    _srv.AddResult("FROM tblCourtTypeJudge", RowOf(GetType(cCourtTypeJudge), New Dictionary(Of String, Object) From {
      {"CourtTypeJudgeID", 3}, {"CourtTypeID", 5}, {"JudgeID", 7}, {"RecusalHearingJudge", True}, {"AllowAutoAssign", True}}))
    ' win_PartyByID_2_4 is answered with party 7 marked active.
    _srv.AddResult("win_PartyByID_2_4", RowOf(GetType(cParty), New Dictionary(Of String, Object) From {{"PartyID", 7}, {"Active", True}}))

    ' The collection is built with Nothing as its second argument.
    Dim judges As cParties = New cCourtTypeJudges(_db, Nothing).CourtTypeRecusalHearingJudges(5)

    Dim judge As cParty = Assert.Single(judges)
    Assert.Equal(7, judge.PartyID)
    ' The judge handed back must still be usable and not disposed.
    Assert.False(judge.IsDisposed)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
