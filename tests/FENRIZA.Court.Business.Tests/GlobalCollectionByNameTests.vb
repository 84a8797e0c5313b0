Imports FENRIZA.Court.Business

''' <summary>
''' cGlobal.GetGlobalCollection: a global collection asked for by its property name is that
''' collection.
''' </summary>
Public Class GlobalCollectionByNameTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub TheCountiesAreFoundByName()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
    ' The command maps' missing standard commands are not saved here, so a read of them ends.
    _srv.FailOn = "INSERT INTO tblCommandMap"

    Assert.Same(g.Counties, g.GetGlobalCollection("Counties"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
