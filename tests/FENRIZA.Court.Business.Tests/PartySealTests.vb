Imports FENRIZA.Court.Business

''' <summary>
''' Sealing a party of a case (cCaseParty.Seal): allowed only where the party's type allows it
''' and the party is not already sealed or expunged; the party is replaced by the sealed
''' placeholder party and its own ID kept as the original.
''' </summary>
Public Class PartySealTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub APartyOfATypeThatAllowsSealingIsReplacedByTheSealedParty()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    Dim types = RowOf(GetType(cCasePartyType), New Dictionary(Of String, Object) From {{"CasePartyTypeID", 1}, {"CasePartyType", "DEF"}, {"AllowPartySeal", True}})
    types.ImportRow(RowOf(GetType(cCasePartyType), New Dictionary(Of String, Object) From {{"CasePartyTypeID", 2}, {"CasePartyType", "VIC"}, {"AllowPartySeal", False}}).Rows(0))
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {{"FROM [tblCasePartyType]", types}})
    Dim sealedParty As New cParty(g.Database, g)
    sealedParty.PartyID = 900

    Dim victim As New cCaseParty(g.Database, g)
    victim.CasePartyType = "VIC"
    victim.PartyID = 101
    Assert.False(victim.Seal(sealedParty))
    Assert.Equal(101, victim.PartyID)

    Dim defendant As New cCaseParty(g.Database, g)
    defendant.CasePartyType = "DEF"
    defendant.PartyID = 100
    Assert.True(defendant.Seal(sealedParty))
    Assert.Equal(900, defendant.PartyID)
    Assert.Equal(100, defendant.OriginalPartyID)
    Assert.Equal(CourtConstants.CaseSecurity.Sealed, defendant.PartySecurity)
    ' Sealed once, it cannot be sealed again.
    Assert.False(defendant.Seal(sealedParty))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
