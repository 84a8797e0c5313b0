Imports FENRIZA.Court.Business

''' <summary>
''' CourtDataLayer.LoginUser: the password given is hashed with the user's GUID as salt and
''' compared with the stored hash; only a match reads the user's information and rights. With
''' the LDAP flag the password is not checked here, but a login name with no user never logs in.
''' </summary>
Public Class LoginTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub OnlyThePasswordMatchingTheSaltedHashLogsIn()
    Dim dl As CourtDataLayer = SettingRows.DataLayer(_srv)
    Dim hash = New FENRIZA.Shared.Utilities.Password("Secret1", 4711).ComputeSaltedHash()
    _srv.AddResult("win_PartyByUserLogin_2_4", RowOf(GetType(cPartyUser), New Dictionary(Of String, Object) From {
      {"PartyID", 7}, {"UserLogin", "jdoe"}, {"UserGUID", 4711}, {"UserPassword", hash}}))
    Dim info As New DataTable()
    For Each col In {"FirstName", "LastOrBusinessName", "MiddleName", "SuffixName", "UserPassword", "UserLogin"}
      info.Columns.Add(col, GetType(String))
    Next
    info.Columns.Add("UserActive", GetType(Boolean))
    info.Columns.Add("UserRoleID", GetType(Integer))
    info.Columns.Add("PartyID", GetType(Integer))
    info.Rows.Add("JANE", "DOE", "", "", hash, "jdoe", True, 3, 7)
    _srv.AddResult("win_GetUserInfoByLogin_2_4", info)

    Assert.Null(dl.LoginUser("jdoe", "secret1", True, False))
    Assert.DoesNotContain(_srv.Calls, Function(c) c.Text.Contains("win_GetUserInfoByLogin_2_4"))

    Dim user = dl.LoginUser("jdoe", "Secret1", True, False)
    Assert.NotNull(user)
    Assert.Equal(7, user.PartyID)
    Assert.Equal("DOE, JANE", user.UserName)
    Assert.Equal("", user.Password)
  End Sub

  <Fact>
  Public Sub ALoginNameWithNoUserDoesNotLogInWithTheLDAPFlag()
    Dim dl As CourtDataLayer = SettingRows.DataLayer(_srv)
    _srv.AddResult("win_PartyByUserLogin_2_4", NoRowsOf(GetType(cPartyUser)))
    ' The user information procedure has no row for the name either.
    Dim noInfo As New DataTable()
    For Each col In {"FirstName", "LastOrBusinessName", "UserPassword", "UserLogin"}
      noInfo.Columns.Add(col, GetType(String))
    Next
    noInfo.Columns.Add("PartyID", GetType(Integer))
    _srv.AddResult("win_GetUserInfoByLogin_2_4", noInfo)

    Assert.Null(dl.LoginUser("nobody", "Secret1", True, True))
    Assert.DoesNotContain(_srv.Calls, Function(c) c.Text.Contains("win_GetUserInfoByLogin_2_4"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
