Imports System.Reflection
Imports FENRIZA.Court.Business

''' <summary>
''' Accepting an eFile (cEfile): an evidence document whose description matches no docket code
''' still becomes case evidence, a new party takes its name, and an existing party that follows a
''' new one is not linked to the new party's address, through the FakeSqlServer on 127.0.0.1.
''' </summary>
<Collection("Shared court globals")>
Public Class EfileTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub EvidenceWithoutADocketCodeIsStillAddedToTheCase()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {
      {"FROM tblEvidence ", RowOf(GetType(cEvidence), New Dictionary(Of String, Object) From {{"EvidenceID", 42}})}})
    Dim c As New cCase(g.Database, g)
    Dim ef As New cEfile(g.Database, g)
    Dim evidence As MethodInfo = GetType(cEfile).GetMethod("ProcessEFileDocumentEvidence", BindingFlags.NonPublic Or BindingFlags.Instance)

    evidence.Invoke(ef, New Object() {New cEfileDocument(g.Database, g), c, Nothing})

    Assert.Equal(1, c.CaseEvidences.Count)
  End Sub

  <Fact>
  Public Sub ANewPartyWithoutALicenceNumberTakesAName()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
    Dim party As New cParty(g.Database, g)

    party.PartyNames.CreateNew().LastOrBusinessName = "DOE"

    Assert.Equal("DOE", party.PartyNames.Items(0).LastOrBusinessName)
  End Sub

  <Fact>
  Public Sub AnExistingPartyAfterANewPartyIsNotLinkedToTheNewPartysAddress()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    ' The reviewing user is party 9.
    g.Database.CurrentUser.PartyID = 9
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {
      {"win_PartyNamesByPartyID", NoRowsOf(GetType(cPartyName))},
      {"win_PartyByID", RowOf(GetType(cParty), New Dictionary(Of String, Object) From {{"PartyID", 9}})}})
    Dim ef As New cEfile(g.Database, g)
    Dim newParty As cEfileParty = ef.EfilePartys.CreateNew()
    newParty.LastOrBusinessName = "DOE"
    newParty.Address1 = "1 MAIN ST"
    ef.EfilePartys.CreateNew().PartyID = 300
    ' The filing makes its new party through the shared globals.
    Dim sharedGlobals As cGlobal = CourtDataLayer.GlobalsShared
    CourtDataLayer.GlobalsShared = g
    Try
      ef.AcceptFiling()
    Finally
      CourtDataLayer.GlobalsShared = sharedGlobals
    End Try

    Assert.Single(_srv.Calls, Function(c) c.Text.StartsWith("INSERT INTO tblCasePartyAddress", StringComparison.OrdinalIgnoreCase))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
