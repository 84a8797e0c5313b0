Imports FENRIZA.SharedRemoting

Public Class UserSecurityTests

  <Fact>
  Public Sub AccessLevelsAndRightsWithoutADatabase()
    ' SetDB(Nothing) runs the class with no database at all.
    Dim us As New UserSecurity()
    us.SetDB(Nothing)
    Dim levels As DataTable = us.GetAccessTypeDataTable()
    ' The access levels come back as five rows, values 0 to 4, even with no database.
    Assert.Equal({0, 1, 2, 3, 4}, levels.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("AccessValue"))).ToArray())
    ' Level 4 is the widest, "Delete/Add/Update/Read".
    Assert.Equal("Delete/Add/Update/Read", levels.Rows(4)("AccessDescription"))

    ' Without a database a role has no rights at all.
    Dim rights As ElvaRo.FENRIZARights = us.LoadRoleRights(3)
    Assert.Equal(0, rights.Count)
    ' A right the set does not hold answers False.
    Assert.False(rights.CanView("CaseEdit"))
  End Sub

  <Fact>
  Public Sub LoginChecksLoginAndPasswordAndLoadsTheRoleRights()
    Using srv As New FakeSqlServer()
      Dim user As New DataTable()
      For Each col In {"PartyID", "UserRoleID"}
        user.Columns.Add(col, GetType(Integer))
      Next
      user.Columns.Add("UserActive", GetType(Boolean))
      For Each col In {"UserLogin", "UserPassword", "LastOrBusinessName", "FirstName", "MiddleName", "SuffixName"}
        user.Columns.Add(col, GetType(String))
      Next
      ' Party 12 with role 3, active, login "jdoe" and password "pw". The name columns fill the
      ' rest.
      user.Rows.Add(12, 3, True, "jdoe", "pw", "Doe", "Jane", "", "")
      ' The key is text of the login query, which joins tblPartyName.
      srv.AddResult("tblPartyName ON", user)

      Dim rights As New DataTable()
      For Each col In {"RightID", "RightPermission", "RoleID"}
        rights.Columns.Add(col, GetType(Integer))
      Next
      rights.Columns.Add("RoleActive", GetType(Boolean))
      For Each col In {"RightCategory", "RightName", "RightType", "RoleDescription", "RoleName", "RightDescription"}
        rights.Columns.Add(col, GetType(String))
      Next
      ' Role 3 holds CaseEdit with View_Update and CaseDelete with NoAccess. The permissions are
      ' stored as their enum integers.
      rights.Rows.Add(1, CInt(ElvaRo.FENRIZARight.PermissionEnum.View_Update), 3, True, "Case", "CaseEdit", "Screen", "Clerks", "Clerk", "Edit cases")
      rights.Rows.Add(2, CInt(ElvaRo.FENRIZARight.PermissionEnum.NoAccess), 3, True, "Case", "CaseDelete", "Screen", "Clerks", "Clerk", "Delete cases")
      ' The role rights come from the stored procedure named here.
      srv.AddResult("win_LoadUserRoleRights_2_4", rights)

      Using db As New FENRIZADataBase(srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
        Dim us As New UserSecurity()
        us.SetDB(db)
        Dim u As ElvaRo.FENRIZAUser = us.ValidateUserInfo(" jdoe ", "pw")

        Dim login = srv.Calls.Single(Function(c) c.Text.Contains("tblPartyName ON"))
        ' The password is checked in the SQL through a parameter, not compared after the row is
        ' read.
        Assert.Contains("Password = @password", login.Text)
        Assert.Equal("jdoe", login.Values("@userlogin"))
        Assert.Equal("pw", login.Values("@password"))
        ' The rights procedure is called with the UserRoleID (3) read from the user row.
        Assert.Contains(srv.Calls, Function(c) c.Text = "EXEC win_LoadUserRoleRights_2_4" AndAlso CInt(c.Values("@RoleID")) = 3)

        Assert.Equal(12, u.PartyID)
        ' The returned user holds no password, although the row had "pw".
        Assert.Equal("", u.Password)
        ' A successful login also makes the user the database's CurrentUser.
        Assert.Same(u, db.CurrentUser)
        Assert.True(u.Rights.CanUpdate("CaseEdit"))
        ' View_Update allows update but not delete.
        Assert.False(u.Rights.CanDelete("CaseEdit"))
        ' NoAccess denies even viewing.
        Assert.False(u.Rights.CanView("CaseDelete"))
      End Using
    End Using
  End Sub

End Class
