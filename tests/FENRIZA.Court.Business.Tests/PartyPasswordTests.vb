Imports FENRIZA.Court.Business

''' <summary>
''' A user's password age and history (cParty): ExpirePassword makes IsPasswordExpired true from
''' now on, and PushCurrentPasswordToOld keeps at most the 32 passwords tblPartyPasswordHistory
''' has columns for.
''' </summary>
Public Class PartyPasswordTests
  Implements IDisposable

  ''' <summary>
  ''' Each test gets its own FakeSqlServer, and Dispose releases it at the end.
  ''' </summary>
  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ARecentlyChangedPasswordIsExpiredOnceExpired()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    ' The server answers win_CurrentDateTime_2_4 with 15 March 2024 10:00, so the password dates
    ' below are measured against a fixed moment rather than the machine clock.
    Dim today As New DataTable()
    today.Columns.Add("Now", GetType(String))
    today.Rows.Add("2024-03-15 10:00:00")
    _srv.AddResult("win_CurrentDateTime_2_4", today)
    Dim user As New cParty(g.Database, g)
    user.PasswordExpiredDays = 30
    ' Modified on 10 March, five days before the answered moment, so the 30 days have not run out
    ' and the first assertion expects not expired.
    user.PasswordLastModified = New Date(2024, 3, 10, 9, 0, 0)
    user.UserLastLogin = New Date(2024, 3, 14, 8, 0, 0)
    Assert.False(user.IsPasswordExpired())

    user.ExpirePassword()
    Assert.True(user.IsPasswordExpired())
  End Sub

  <Fact>
  Public Sub ANewPasswordPushesTheOldestOutOfAFullHistory()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    ' A history row whose 32 columns are all filled (pw1 to pw32, guids 1 to 32), served to any
    ' query containing "FROM tblPartyPasswordHistory".
    Dim history As New Dictionary(Of String, Object) From {{"PartyPasswordHistoryID", 1}, {"PartyID", 7}}
    For i As Integer = 1 To 32
      history("OldPassword" & i.ToString()) = "pw" & i.ToString()
      history("OldGuid" & i.ToString()) = i.ToString()
    Next
    _srv.AddResult("FROM tblPartyPasswordHistory", RowOf(GetType(cPartyPasswordHistory), history))
    Dim user As New cParty(g.Database, g)
    user.PartyID = 7
    user.UserPassword = "pwNew"

    user.PushCurrentPasswordToOld()

    ' The calls are in the order made, so updates(0) is the first column written and updates(31)
    ' the last; there is one update per history column.
    Dim updates = _srv.Calls.Where(Function(c) c.Text.StartsWith("UPDATE tblPartyPasswordHistory")).ToList()
    Assert.Equal(32, updates.Count)
    Assert.Equal("pwNew", updates(0).Values("@OldPassword"))
    ' The oldest, OldPassword32, is dropped and OldPassword31 moves into its column.
    Assert.Equal("pw31", updates(31).Values("@OldPassword"))
    Assert.DoesNotContain(updates, Function(c) c.Text.Contains("OldPassword33"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
