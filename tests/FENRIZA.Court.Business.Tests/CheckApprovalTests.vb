Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' A check print approval (cCheckApproval over tblCheckApproval) saved through FENRIZADataBase
''' against the FakeSqlServer on 127.0.0.1.
''' </summary>
Public Class CheckApprovalTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
    _srv.AddResult("FROM tblCheckApproval", RowOf(GetType(cCheckApproval), New Dictionary(Of String, Object) From {{"CheckApprovalID", 4}, {"Status", "Hold"}, {"Comment", "Wrong payee"}}))
  End Sub

  <Fact>
  Public Sub TextSetToNothingIsClearedAndSaved()
    Dim a As New cCheckApproval(_db, Nothing)
    a.Load(4)
    a.Comment = Nothing
    a.Status = Nothing
    Assert.Equal("", a.Comment)
    Assert.Equal(1, a.Save())
    Dim update = _srv.Calls.First(Function(c) c.Text.Contains("UPDATE tblCheckApproval SET"))
    Assert.Equal("", update.Values("@Comment"))
    Assert.Equal("", update.Values("@Status"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
