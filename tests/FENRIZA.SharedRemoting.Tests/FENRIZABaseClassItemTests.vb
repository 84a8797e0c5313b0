Imports FENRIZA.SharedRemoting

Public Class FENRIZABaseClassItemTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ASaveCancelledByAHandlerEndsItsTransaction()
    Using db As New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL, New ElvaRo.FENRIZAUser(), False)
      Dim w As New cWidget(db)
      w.SuppressDirty = True
      w.Name = "Sprocket"
      w.SuppressDirty = False
      w.ID = 7
      ' Cancelling in the BaseClassSaveBegin handler makes Save return 0.
      AddHandler w.BaseClassSaveBegin, Sub(sender, e) e.Cancel = True
      w.Name = "Cog"
      Assert.Equal(0, w.Save())
    End Using
    ' Only statements ending in TRAN are compared: even after the cancel, the transaction begun
    ' for the save is committed exactly once, leaving none open.
    Assert.Equal({"BEGIN TRAN", "COMMIT TRAN"}, _srv.Calls.Select(Function(c) c.Text).Where(Function(t) t.EndsWith(" TRAN")).ToList())
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
