Imports FENRIZA.Court.Business

''' <summary>
''' The objects a case hands to its reports (cCase.ReportObjects): the plaintiff's case party is
''' found under the plaintiff party type.
''' </summary>
Public Class CaseReportObjectsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ThePlaintiffCasePartyIsTheFirstPlaintiff()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {
      {"FROM [tblCourtType]", CourtTypeRows({5, "CV"})},
      {"win_PartyByPrimaryPartyType", NoRowsOf(GetType(cParty))}})
    g.Load("Court")
    Dim c As New cCase(g.Database, g)
    c.CourtTypeID = 5
    Dim plaintiff = c.CaseParties.CreateNew()
    plaintiff.CasePartyType = "PLTF" : plaintiff.PartyID = 300 : plaintiff.PartySequence = 1
    c.FirstPlaintiffID = 300

    Assert.Same(plaintiff, c.ReportObjects()("PLTFCasePartyID"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
