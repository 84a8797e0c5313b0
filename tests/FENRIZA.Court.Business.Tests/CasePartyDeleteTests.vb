Imports FENRIZA.Court.Business

''' <summary>
''' Deleting a case party (cCaseParties.DeleteCasePartyAndAttorneys): when the first defendant
''' goes and another defendant stays, the case's first defendant becomes that party.
''' </summary>
Public Class CasePartyDeleteTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub TheNextDefendantBecomesTheFirstDefendant()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    ' The single case party type maps "DEF" on court type 5 to the Defendant special-use code.
    ' That mapping is what lets the delete recognise these parties as defendants.
    Dim types = RowOf(GetType(cCasePartyType), New Dictionary(Of String, Object) From {{"CasePartyTypeID", 1}, {"CourtTypeID", 5}, {"CasePartyType", "DEF"}, {"SpecialUseCode", CShort(CasePartyTypeSpecialUseCode.Defendant)}})
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {{"FROM [tblCasePartyType]", types}})
    Dim c As New cCase(g.Database, g)
    ' Court type 5 matches the CourtTypeID of the type row above. On another court type, "DEF"
    ' would have no type row.
    c.CourtTypeID = 5
    Dim first = c.CaseParties.CreateNew()
    ' The party sequences 1 and 2 order the two defendants, so party 200 is the next one after
    ' 100.
    first.CasePartyType = "DEF" : first.PartyID = 100 : first.PartySequence = 1
    Dim second = c.CaseParties.CreateNew()
    second.CasePartyType = "DEF" : second.PartyID = 200 : second.PartySequence = 2
    ' The first defendant is set by hand, as a load would leave it, to party 100, the one that
    ' will be deleted.
    c.FirstDefendantID = 100

    c.CaseParties.DeleteCasePartyAndAttorneys(first)

    ' Deleting party 100 moves the first defendant to 200, the defendant that remains.
    Assert.Equal(200, c.FirstDefendantID)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
