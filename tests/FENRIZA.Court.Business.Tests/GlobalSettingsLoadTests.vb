Imports FENRIZA.Court.Business

''' <summary>
''' The cached settings of cGlobal (cGlobal.SettingsAndParties): settings whose first read fails
''' are read again on the next access rather than kept half loaded.
''' </summary>
Public Class GlobalSettingsLoadTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub SettingsWhoseFirstReadFailsAreReadAgain()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String) From {{"DefaultReportPath", "/srv/court/reports/"}})
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    _srv.FailOn = "FROM tblSetting WHERE SettingGroup"
    Assert.ThrowsAny(Of Exception)(Function() g.Settings)

    _srv.FailOn = Nothing
    Assert.Equal("/srv/court/reports/", g.Settings.DefaultReportPath)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
