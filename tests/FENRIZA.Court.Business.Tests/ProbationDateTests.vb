Imports FENRIZA.Court.Business

''' <summary>
''' A case's probation runs from the earliest start to the latest end of its charges' probation
''' (cCaseCharge's probation date handlers); a charge without a start date is left out.
''' </summary>
Public Class ProbationDateTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub TheCaseProbationSpansItsChargesProbation()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    ' The case has no stored charges or other rows.
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
    Dim c As New cCase(g.Database, g)
    Dim first = c.CaseCharges.CreateNew()
    Dim second = c.CaseCharges.CreateNew()
    Dim third = c.CaseCharges.CreateNew()

    first.ProbationStartDate = New Date(2024, 3, 10)
    first.ProbationEndDate = New Date(2025, 3, 9)
    second.ProbationStartDate = New Date(2024, 3, 3)
    second.ProbationEndDate = New Date(2024, 9, 2)
    third.ProbationEndDate = New Date(2024, 12, 31)

    Assert.Equal(New Date(2024, 3, 3), c.ProbationStartDate)
    Assert.Equal(New Date(2025, 3, 9), c.ProbationEndDate)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
