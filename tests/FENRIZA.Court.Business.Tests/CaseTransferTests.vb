Imports FENRIZA.Court.Business

''' <summary>
''' Transferring a case to another court type (cCase.TransferCase): each party of the old case is
''' copied to the new case and its addresses are read from the old party.
''' </summary>
Public Class CaseTransferTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub TheDefendantsAddressesAreReadForItsCopy()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String) From {{"UseParentCaseStyle", "True"}})
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    Dim oldCase = RowOf(GetType(cCase), New Dictionary(Of String, Object) From {{"CaseID", 500}, {"CourtTypeID", 5}, {"CaseStyle", "STATE V. DOE"}})
    Dim oldParty = RowOf(GetType(cCaseParty), New Dictionary(Of String, Object) From {{"CasePartyID", 900}, {"CaseID", 500}, {"PartyID", 300}, {"CasePartyType", "DEF"}})
    ' Only the old case (ID 500) has a row and a party.
    Dim others = _srv.Answer
    _srv.Answer = Function(q As FakeSqlServer.SqlCall) If(q.Values.ContainsKey("@CaseID") AndAlso CInt(q.Values("@CaseID")) = 500, If(q.Text.Contains("win_CaseByID"), oldCase, If(q.Text.Contains("tblCaseParty"), oldParty, others(q))), others(q))
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {
      {"FROM [tblCourtType]", CourtTypeRows({5, "CF"}, {6, "CV"})},
      {"win_Party", NoRowsOf(GetType(cParty))}})
    g.Load("Court")
    Dim c As New cCase(g.Database, g)
    c.Load(500)

    ' The steps after the parties (charges, dockets, ...) need more rows than these and may fail.
    Record.Exception(Sub() c.TransferCase(6, 0, New List(Of Integer), New List(Of Integer), overrideSequenceNumber:=7))

    Assert.Contains(_srv.Calls, Function(q) q.Text.Contains("FROM tblCasePartyAddress") AndAlso CInt(q.Values("@CasePartyID")) = 900)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
