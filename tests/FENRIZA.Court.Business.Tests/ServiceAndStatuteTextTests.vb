Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' Text columns of a service (tblService) and a statute (tblStatute) cleared with Nothing and
''' saved through FENRIZADataBase against the FakeSqlServer on 127.0.0.1.
''' </summary>
Public Class ServiceAndStatuteTextTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
  End Sub

  Private Function CallStarting(ByVal text As String) As FakeSqlServer.SqlCall
    Return _srv.Calls.First(Function(c) c.Text.Contains(text))
  End Function

  <Fact>
  Public Sub AServiceNameAndDescriptionSetToNothingAreClearedAndSaved()
    _srv.AddResult("FROM tblService", RowOf(GetType(cService), New Dictionary(Of String, Object) From {{"ServiceID", 4}, {"ServiceName", "JAIL"}, {"ServiceDescription", "Jail import"}}))
    Dim s As New cService(_db, Nothing)
    s.Load(4)
    s.ServiceName = Nothing
    s.ServiceDescription = Nothing
    Assert.Equal(1, s.Save())
    Dim update = CallStarting("UPDATE tblService SET")
    Assert.Equal("", update.Values("@ServiceName"))
    Assert.Equal("", update.Values("@ServiceDescription"))
  End Sub

  <Fact>
  Public Sub AStatuteLongDescriptionAndChapterSetToNothingAreClearedAndSaved()
    _srv.AddResult("FROM tblStatute", RowOf(GetType(cStatute), New Dictionary(Of String, Object) From {{"StatuteID", 6}, {"StatuteLongDescription", "Driving while license suspended"}, {"Chapter", "322"}}))
    Dim st As New cStatute(_db, Nothing)
    st.Load(6)
    st.StatuteLongDescription = Nothing
    st.Chapter = Nothing
    Assert.Equal(1, st.Save())
    Dim update = CallStarting("UPDATE tblStatute SET")
    Assert.Equal("", update.Values("@StatuteLongDescription"))
    Assert.Equal("", update.Values("@Chapter"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
