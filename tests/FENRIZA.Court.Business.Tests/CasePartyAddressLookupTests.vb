Imports FENRIZA.Court.Business

''' <summary>
''' The addresses of a case's first party of a type (cCase.AddressesByPartyTypeAndAddressType).
''' </summary>
Public Class CasePartyAddressLookupTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ACaseWithoutAPartyOfTheTypeHasNoAddresses()
    ' The SettingRows object is built only for its effect on _srv. The variable is not read again.
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    ' Registered after Load, this makes every later query the case issues return no rows.
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
    Dim c As New cCase(g.Database, g)

    ' A new case has no parties, so no party of type DEF exists and the result is empty.
    Assert.Empty(c.AddressesByPartyTypeAndAddressType("DEF", "HOME"))
  End Sub

  <Fact>
  Public Sub ACaseWithOnlyAPlaintiffHasNoDefendantAddresses()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
    Dim c As New cCase(g.Database, g)
    Dim plaintiff = c.CaseParties.CreateNew()
    ' The only party is a plaintiff. Asking for "DEF" must not fall back to that party's
    ' addresses.
    plaintiff.CasePartyType = "PLTF" : plaintiff.CasePartyTypeID = 2 : plaintiff.PartyID = 300

    Assert.Empty(c.AddressesByPartyTypeAndAddressType("DEF", "HOME"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
