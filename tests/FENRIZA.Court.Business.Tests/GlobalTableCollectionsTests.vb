Imports FENRIZA.Court.Business

''' <summary>
''' The cached global tables of cGlobal (cGlobal.TableCollections): a table whose first read
''' fails is read again on the next access rather than kept half loaded.
''' </summary>
Public Class GlobalTableCollectionsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ATableWhoseFirstReadFailsIsReadAgain()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    _srv.AddResult("FROM [tblCheckAccountApprovalLevel]", RowOf(GetType(cCheckAccountApprovalLevel), New Dictionary(Of String, Object) From {{"CheckAccountApprovalLevelID", 3}}))
    _srv.FailOn = "tblCheckAccountApprovalLevel"
    Assert.ThrowsAny(Of Exception)(Function() g.CheckAccountApprovalLevels)

    _srv.FailOn = Nothing
    Assert.Equal(1, g.CheckAccountApprovalLevels.Count)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
