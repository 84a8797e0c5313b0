Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' The reopen periods of a case (cCaseReopenAndReopenCloseHistory) built from its reopens:
''' method 1 merges overlapping reopens into one period, method 2 shows the most recent open one.
''' </summary>
Public Class CaseReopenHistoryTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
  End Sub

  ''' <summary>
  ''' A Date parameter passed Nothing arrives as Date.MinValue, so a reopen added with no close date
  ''' is stored with MinValue as its close date. The reopens carry no global object.
  ''' </summary>
  Private Sub AddReopen(ByVal reopens As cCaseReopens, ByVal id As Integer, ByVal opened As Date, ByVal closed As Date, ByVal reason As String)
    Dim r As New cCaseReopen(_db, Nothing)
    r.CaseReopenID = id
    r.ReopenDate = opened
    r.ReopenCloseDate = closed
    r.ReopenReason = reason
    reopens.Add(r)
  End Sub

  <Fact>
  Public Sub AReopenInsideAnEarlierOneKeepsTheLaterCloseOfTheMergedPeriod()
    Dim reopens As New cCaseReopens(_db, Nothing)
    ' Reopen 2 (5 to 10 January) lies wholly inside reopen 1 (1 to 20 January). Reopen 3, from 1
    ' February, is still open.
    AddReopen(reopens, 1, New Date(2024, 1, 1), New Date(2024, 1, 20), "MOTION")
    AddReopen(reopens, 2, New Date(2024, 1, 5), New Date(2024, 1, 10), "APPEAL")
    AddReopen(reopens, 3, New Date(2024, 2, 1), Nothing, "REVIEW")

    ' Method "1" merges reopens whose periods overlap.
    Dim history As New cCaseReopenAndReopenCloseHistory(reopens, "1")

    ' Reopens 1 and 2 merge into one period, and reopen 3 forms a second, giving two periods.
    Assert.Equal(2, history.ReopenCloses.Count)
    Assert.Equal(New Date(2024, 1, 1), history.ReopenCloses(0).ReopenDate)
    ' The merged period keeps 20 January, the later of the two close dates, not 10 January from
    ' the reopen inside it.
    Assert.Equal(New Date(2024, 1, 20), history.ReopenCloses(0).ReopenCloseDate)
    Assert.Equal(New Date(2024, 2, 1), history.ReopenCloses(1).ReopenDate)
  End Sub

  <Fact>
  Public Sub OfTwoOpenReopensOnOneDayTheLaterCreatedIsShown()
    Dim reopens As New cCaseReopens(_db, Nothing)
    ' Both reopens fall on 1 March and neither is closed. They differ in time (09:00 and 15:00)
    ' and in ID (4 and 5).
    AddReopen(reopens, 4, New Date(2024, 3, 1, 9, 0, 0), Nothing, "MOTION")
    AddReopen(reopens, 5, New Date(2024, 3, 1, 15, 0, 0), Nothing, "APPEAL")

    ' Method "2" shows a single open reopen.
    Dim history As New cCaseReopenAndReopenCloseHistory(reopens, "2")

    ' "APPEAL" is the reopen with the later time and the higher ID.
    Assert.Equal("APPEAL", history.ReopenReason)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
