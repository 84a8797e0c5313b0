Imports FENRIZA.Court.Business

''' <summary>
''' What a court type offers from its own and the global lists: the plaintiff-side party type
''' asked for by name (its default property), and the docket codes of its group, all of them or
''' only those that may go to ICP.
''' </summary>
Public Class CourtTypeListsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ARequiredFilingPartyTypeIsThePlaintiffSideTypeAndARespondingOneIsNot()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    Dim types = RowOf(GetType(cCasePartyType), New Dictionary(Of String, Object) From {{"CasePartyTypeID", 1}, {"CourtTypeID", 5}, {"CasePartyType", "PET"}, {"Required", True}, {"FilingParty", True}})
    types.ImportRow(RowOf(GetType(cCasePartyType), New Dictionary(Of String, Object) From {{"CasePartyTypeID", 2}, {"CourtTypeID", 5}, {"CasePartyType", "RSP"}, {"Required", True}, {"RespondingParty", True}}).Rows(0))
    _srv.AddResult("FROM tblCasePartyType", types)
    Dim ct As New cCourtType(g.Database, g)
    ct.CourtTypeID = 5

    Assert.Equal("PET", ct("PET"))
    Assert.Equal("PLTF", ct("RSP"))
  End Sub

  <Fact>
  Public Sub TheICPDocketCodesAreOnlyThoseOfTheGroupThatMayGoToICP()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    Dim codes = RowOf(GetType(cDocketCode), New Dictionary(Of String, Object) From {{"DocketCodeID", 1}, {"DocketCodeGroup", "CIV"}, {"ICPEnabled", False}})
    codes.ImportRow(RowOf(GetType(cDocketCode), New Dictionary(Of String, Object) From {{"DocketCodeID", 2}, {"DocketCodeGroup", "CIV"}, {"ICPEnabled", True}}).Rows(0))
    _srv.AddResult("FROM [tblDocketCode]", codes)
    Dim ct As New cCourtType(g.Database, g)
    ct.DocketCodeGroup = "CIV"

    Assert.Equal(2, ct.DocketCodes.Count)
    Assert.Equal(2, Assert.Single(ct.ICPDocketCodes.Cast(Of cDocketCode)()).DocketCodeID)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
