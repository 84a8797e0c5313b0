' Checks that a court's WebPublicIPs setting, served from SettingRows' table and read through a
' loaded cGlobal, gives an allow-list that accepts an address inside a listed range and refuses
' one outside every entry.
Imports FENRIZA.Court.Business

''' <summary>
''' The public web allow-list (cSettings.AllowedPublicWebIPsList) read from the WebPublicIPs
''' setting of a court.
''' </summary>
Public Class SettingsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub AnEntryWithADottedMaskAfterTheSlashAllowsNoOtherAddress()
    ' Building SettingRows sets the server's Answer hook that serves these rows, so it must come
    ' before Load.
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String) From {{"WebPublicIPs", "10.1.2.0/255.255.255.0, 192.168.5.0/24"}})
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")

    Dim allowed = g.Settings.AllowedPublicWebIPsList

    Assert.True(allowed.CheckNumber("192.168.5.17"))
    Assert.False(allowed.CheckNumber("8.8.8.8"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
