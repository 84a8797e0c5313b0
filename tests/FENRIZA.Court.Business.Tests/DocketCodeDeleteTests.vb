Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' Deleting a docket code (cDocketCode over tblDocketCode) against the FakeSqlServer on 127.0.0.1.
''' </summary>
Public Class DocketCodeDeleteTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
    _srv.AddResult("FROM tblDocketCode", RowOf(GetType(cDocketCode), New Dictionary(Of String, Object) From {{"DocketCodeID", 5}, {"DocketCode", "ANS"}}))
  End Sub

  <Fact>
  Public Sub ADocketCodeWhosePartyRowsWereNeverReadIsDeleted()
    Dim dc As New cDocketCode(_db, Nothing)
    Assert.Equal(1, dc.Load(5))

    dc.Delete()
    Assert.Equal(1, dc.Save())

    Assert.Equal(5, _srv.Calls.Single(Function(c) c.Text.StartsWith("DELETE FROM tblDocketCode")).Values("@ID"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
