Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' Case and receipt numbers come from the win_GetSequenceNumber_2_5 procedure through
''' cSequenceNumber; a failure names the sequence that could not be advanced.
''' </summary>
Public Class SequenceNumberTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
  End Sub

  <Fact>
  Public Sub ASequenceTheDatabaseCannotAdvanceIsReportedByItsType()
    _srv.FailOn = "win_GetSequenceNumber_2_5"
    Dim s As New cSequenceNumber(_db, Nothing)
    s.SequenceType = "CASENUMBER"
    Dim ex = Assert.Throws(Of ApplicationException)(Function() s.GetNextSequenceNumber())
    Assert.StartsWith("Could not get next sequence number for sequence CASENUMBER", ex.Message)
    Assert.Contains(_srv.Calls, Function(c) c.Text = "EXEC win_GetSequenceNumber_2_5")
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
