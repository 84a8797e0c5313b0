Imports FENRIZA.Court.Business

''' <summary>
''' Creating a case (cCase.CreateNewCase): a case that already holds a sequence number but no
''' case number draws no new one and keeps its own.
''' </summary>
Public Class CaseCreateTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ACaseWithASequenceNumberKeepsIt()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
    Dim c As New cCase(g.Database, g)
    c.CaseSequenceNumber = 57

    c.CreateNewCase(New Date(2024, 3, 1))

    Assert.Equal(57, c.CaseSequenceNumber)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
