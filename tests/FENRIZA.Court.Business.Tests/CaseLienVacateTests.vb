Imports FENRIZA.Court.Business

''' <summary>
''' Vacating a lien (cCase.VacateLien): each fee on the lien is found on the case by its case fee
''' ID, and the lien takes the vacated date.
''' </summary>
Public Class CaseLienVacateTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ALienOnAFeeOfTheCaseIsVacated()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
    g.Load("Court")
    Dim c As New cCase(g.Database, g)
    Dim fee = c.CaseFees.CreateNew()
    fee.FeeID = 3
    Dim lien As New cCaseLien(g.Database, g)
    lien.CaseLienCaseFees.CreateNew().CaseFeeID = fee.CaseFeeID

    c.VacateLien(lien)

    Assert.NotEqual(Date.MinValue, lien.VacatedDate)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
