Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' The keyboard command map (cCommandMaps.Load): standard commands missing from tblCommandMap are
''' added, and the table is read again only when some were saved.
''' </summary>
Public Class CommandMapTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub CommandsThatCannotBeSavedAreNotReadAgainAndAgain()
    Dim reads As Integer = 0
    _srv.FailOn = "INSERT INTO tblCommandMap"
    _srv.Answer = Function(c As FakeSqlServer.SqlCall) As DataTable
                    If c.Text.IndexOf("FROM [tblCommandMap]", StringComparison.OrdinalIgnoreCase) < 0 Then Return Nothing
                    reads += 1
                    If reads > 1 Then _srv.FailOn = "tblCommandMap" ' a loop of reads ends here with an error
                    Return RowTables.NoRowsOf(GetType(cCommandMap))
                  End Function
    Using db As New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
      Dim maps As New cCommandMaps(db, New cGlobal())
      Assert.Equal(0, maps.Load())
    End Using
    Assert.Equal(1, reads)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
