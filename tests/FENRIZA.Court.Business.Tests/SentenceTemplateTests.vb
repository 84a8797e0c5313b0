Imports FENRIZA.Court.Business

''' <summary>
''' Applying a sentence template to a charge without overwriting (cCaseCharge.ApplyTemplate):
''' the template fills only the charge's empty fields and never the fields the court's
''' SentenceTemplateExcludeFields setting names.
''' </summary>
Public Class SentenceTemplateTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ATemplateFillsOnlyEmptyFieldsThatAreNotExcluded()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String) From {{"SentenceTemplateExcludeFields", "Commitment, JailDays"}})
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    ' Lookups and the charge's provisions and conditions have no rows.
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
    Dim template As New cSentenceTemplate(g.Database, g)
    template.CommunityServiceHours = 50
    template.CourtCostAmount = 200D
    template.Commitment = "DOC"
    Dim charge As New cCaseCharge(g.Database, g)
    charge.CourtCostAmount = 100D

    charge.ApplyTemplate(template, False)

    Assert.Equal(50, charge.CommunityServiceHours)
    Assert.Equal(100D, charge.CourtCostAmount)
    Assert.Equal("", charge.Commitment)
    Assert.Equal(Date.MinValue, charge.CourtDecisionDate)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
