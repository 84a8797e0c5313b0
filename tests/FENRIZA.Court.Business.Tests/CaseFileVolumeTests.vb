Imports FENRIZA.Court.Business

''' <summary>
''' The lowest volume of a case's file (cCase.GetLowestVolumeNumberForCase): the smallest numeric
''' volume above zero among the case's file trails.
''' </summary>
Public Class CaseFileVolumeTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub TheLowestOfVolumesTwoAndThreeIsTwo()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    Dim trails As DataTable = RowOf(GetType(cCaseFileTrail), New Dictionary(Of String, Object) From {{"CaseFileTrailID", 1}, {"CaseID", 3}, {"CaseVolume", "3"}})
    trails.Rows.Add(trails.Rows(0).ItemArray)
    trails.Rows(1)("CaseFileTrailID") = 2
    trails.Rows(1)("CaseVolume") = "2"
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {{"FROM tblCaseFileTrail", trails}})
    Dim c As New cCase(g.Database, g)
    c.CaseID = 3

    Assert.Equal("2", c.GetLowestVolumeNumberForCase())
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
