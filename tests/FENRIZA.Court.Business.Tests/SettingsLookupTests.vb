Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Business

''' <summary>
''' The settings of a court (tblSetting rows of one group) as the court's code reads them through
''' cGlobal.Settings: stored rows answer their typed properties, and a key with no row is written
''' with its default by CheckForFields and read back on the reload that follows.
''' </summary>
Public Class SettingsLookupTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _rows As SettingRows
  Private ReadOnly _dl As CourtDataLayer

  Public Sub New()
    _rows = New SettingRows(_srv, "Court", New Dictionary(Of String, String) From {
      {"DefaultReportPath", "/srv/court/reports/"}, {"StoreDocumentsAsPdfA", "True"}, {"AppealVolumeSize", "150"}}, "AppealFontSize")
    _dl = SettingRows.DataLayer(_srv)
  End Sub

  <Fact>
  Public Sub StoredSettingsAnswerAndAMissingOneIsAddedWithItsDefault()
    Dim g As cGlobal = _dl.Globals
    g.Load("Court")
    Dim settings As cSettings = g.Settings

    Assert.Equal("/srv/court/reports/", settings.DefaultReportPath)
    Assert.True(settings.StoreDocumentsAsPdfA)
    Assert.Equal(150, settings.AppealVolumeSize)
    ' No row for AppealFontSize: it is inserted with its default "12" in the court's group.
    Assert.Equal(12, settings.AppealFontSize)
    Dim added = _srv.Calls.Where(Function(c) c.Text.StartsWith("INSERT INTO tblSetting")).ToList()
    Dim fontSize = added.Single(Function(c) CStr(c.Values("@SettingKey")) = "AppealFontSize")
    Assert.Equal("12", fontSize.Values("@DefaultValue"))
    Assert.Equal("Court", fontSize.Values("@SettingGroup"))
    Assert.DoesNotContain(added, Function(c) CStr(c.Values("@SettingKey")) = "DefaultReportPath")
    Assert.Equal("12", settings.GetBySettingKey("AppealFontSize").SettingValue)
    ' The reload finds every key, so nothing is inserted twice.
    Assert.Equal(added.Count, added.Select(Function(c) CStr(c.Values("@SettingKey"))).Distinct().Count())
  End Sub

  <Fact>
  Public Sub AKeyNoSettingHasIsRefusedByName()
    Dim g As cGlobal = _dl.Globals
    g.Load("Court")
    Dim ex = Assert.Throws(Of ApplicationException)(Function() g.Settings.GetSettingValue("NoSuchSetting"))
    Assert.StartsWith("Cannot load setting NoSuchSetting", ex.Message)
    Assert.Null(g.Settings.GetBySettingKey("NoSuchSetting"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class

''' <summary>
''' tblSetting kept by the FakeSqlServer between statements (every setting stored, but for the
''' missing ones named): the SELECT of a group answers its rows, an INSERT INTO tblSetting adds a
''' row under the next identity, and SELECT @@IDENTITY gives it.
''' </summary>
Friend NotInheritable Class SettingRows

  Private ReadOnly _table As New DataTable()
  Private _lastID As Integer = 100

  Public Sub New(ByVal srv As FakeSqlServer, ByVal group As String, ByVal values As Dictionary(Of String, String), ParamArray ByVal missing As String())
    ' The columns of tblSetting as cSetting declares them.
    For Each p As PropertyInfo In GetType(cSetting).GetProperties()
      Dim col As DBColumn = CType(p.GetCustomAttributes(GetType(DBColumn), True).FirstOrDefault(), DBColumn)
      If col IsNot Nothing AndAlso Not _table.Columns.Contains(col.ColumnName) Then
        _table.Columns.Add(col.ColumnName, p.PropertyType).DefaultValue = If(p.PropertyType Is GetType(String), "", If(p.PropertyType Is GetType(Date), New Date(2024, 1, 1), Activator.CreateInstance(p.PropertyType)))
      End If
    Next
    ' Every setting cSettings knows is stored at its SettingsItem default, except the given
    ' missing ones; the given values replace the defaults.
    Dim stored As New Dictionary(Of String, String)
    For Each p As PropertyInfo In GetType(cSettings).GetProperties()
      Dim item As SettingsItem = CType(p.GetCustomAttributes(GetType(SettingsItem), True).FirstOrDefault(), SettingsItem)
      If item IsNot Nothing AndAlso Not missing.Contains(p.Name) Then stored(p.Name) = item.DefaultValue
    Next
    For Each kv In values
      stored(kv.Key) = kv.Value
    Next
    For Each kv In stored
      _lastID += 1
      Dim row As DataRow = _table.NewRow()
      row("SettingID") = _lastID
      row("SettingGroup") = group
      row("SettingKey") = kv.Key
      row("SettingValue") = kv.Value
      _table.Rows.Add(row)
    Next
    srv.Answer = AddressOf Answer
  End Sub

  Private Function Answer(ByVal c As FakeSqlServer.SqlCall) As DataTable
    SyncLock _table
      If c.Text.StartsWith("INSERT INTO tblSetting", StringComparison.OrdinalIgnoreCase) Then
        _lastID += 1
        Dim row As DataRow = _table.NewRow()
        row("SettingID") = _lastID
        For Each col As DataColumn In _table.Columns
          Dim v As Object = Nothing
          If c.Values.TryGetValue("@" & col.ColumnName, v) AndAlso col.ColumnName <> "SettingID" AndAlso col.DataType Is v.GetType() Then row(col) = v
        Next
        _table.Rows.Add(row)
        Return Nothing
      End If
      If c.Text.Contains("@@IDENTITY") Then
        Dim id As New DataTable()
        id.Columns.Add("", GetType(Integer))
        id.Rows.Add(_lastID)
        Return id
      End If
      If c.Text.Contains("FROM tblSetting WHERE SettingGroup") Then
        Dim group As Object = Nothing
        c.Values.TryGetValue("@SettingGroup", group)
        Dim groupRows As DataTable = _table.Clone()
        For Each row As DataRow In _table.Rows
          If CStr(row("SettingGroup")) = CStr(group) Then groupRows.ImportRow(row)
        Next
        Return groupRows
      End If
    End SyncLock
    Return Nothing
  End Function

  ''' <summary>A multithreaded court data layer over the fake server (its own cGlobal, no shared state).</summary>
  Public Shared Function DataLayer(ByVal srv As FakeSqlServer) As CourtDataLayer
    srv.AddResult("DBVersion FROM tblVersion", OneValue("DBVersion", "2.8.0.0"))
    srv.AddResult("AppName FROM tblVersion", OneValue("AppName", "Court"))
    Dim noRights As New DataTable()
    noRights.Columns.Add("RightID", GetType(Integer))
    srv.AddResult("win_LoadUserRoleRights_2_4", noRights)
    Return New CourtDataLayer(True, srv.ConnectionString, True)
  End Function

  Private Shared Function OneValue(ByVal name As String, ByVal value As String) As DataTable
    Dim t As New DataTable()
    t.Columns.Add(name, GetType(String))
    t.Rows.Add(value)
    Return t
  End Function

End Class
