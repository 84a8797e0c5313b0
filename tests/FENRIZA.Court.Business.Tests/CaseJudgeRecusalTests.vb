Imports FENRIZA.Court.Business

''' <summary>
''' Whether the judge of a case is recused from one of its parties (cCase.JudgeIsRecusedFromParty):
''' a recusal by name matches a party only when one of the party's names matches the recusal's.
''' A recusal party's name without a middle name reads in either order.
''' </summary>
Public Class CaseJudgeRecusalTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ANameRecusalDoesNotRecuseAPartyOfAnotherName()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {
      {"FROM tblPartyRecusal", RowOf(GetType(cPartyRecusal), New Dictionary(Of String, Object) From {
        {"PartyRecusalID", 1}, {"JudgeID", 7}, {"RecusalPartyID", 300}, {"RecuseIfNameMatch", True}, {"NameMatchType", 3S}, {"RecusalLastOrBusinessName", "ACME LAW"}})},
      {"win_PartyByID", RowOf(GetType(cParty), New Dictionary(Of String, Object) From {{"PartyID", 100}, {"Active", True}})},
      {"win_PartyNamesByPartyID", RowOf(GetType(cPartyName), New Dictionary(Of String, Object) From {
        {"PartyNameID", 1}, {"PartyID", 100}, {"LastName", "DOE"}, {"FirstName", "JANE"}, {"DisplayName", "DOE, JANE"}})}})
    Dim judge As New cParty(g.Database, g)
    judge.PartyID = 7
    g.PartyJudges = New cPartyJudges(g.Database, g)
    g.PartyJudges.Add(judge)
    Dim c As New cCase(g.Database, g)
    ' Stored as a load stores it, without the division upkeep of an assignment.
    c.SuppressDirty = True
    c.JudgeID = 7
    c.SuppressDirty = False
    Dim party As New cCaseParty(g.Database, g)
    party.PartyID = 100

    Assert.False(c.JudgeIsRecusedFromParty(party))
  End Sub

  <Fact>
  Public Sub ARecusalNameFirstNameFirstWithoutAMiddleNameKeepsASpace()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    Dim recusal As New cPartyRecusal(g.Database, g)
    recusal.RecusalFirstName = "JOHN"
    recusal.RecusalLastOrBusinessName = "SMITH"

    Assert.Equal("JOHN SMITH", recusal.Name(False))
  End Sub

  <Fact>
  Public Sub ARecusalNameLastNameFirstWithoutAMiddleNameIsGiven()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    Dim recusal As New cPartyRecusal(g.Database, g)
    recusal.RecusalFirstName = "JOHN"
    recusal.RecusalLastOrBusinessName = "SMITH"

    Assert.Equal("SMITH, JOHN", recusal.Name())
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
