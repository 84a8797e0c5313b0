Imports System.Data.SqlClient
Imports System.Text
Imports System.Data.Common

''' <summary>
''' Marked Serializable, but _PTGDB is Shared and so is not part of an instance's serialized state.
''' After deserialization, or on a thread that never called SetDB, the database slot is Nothing, so
''' SetDB must run on the calling thread before any method that queries.
''' </summary>
<Serializable()> _
Public Class UserSecurity
    Implements IDisposable

    ''' <summary>
    ''' Defaults to "Unknown" until a caller assigns it. Only the ParentInstanceID property reads or
    ''' writes it.
    ''' </summary>
    Private _ParentInstanceID As String = "Unknown"

    ''' <summary>
    ''' Fixed for the life of the object: the constructor sets it once from a new GUID and there is
    ''' no setter, so each instance carries its own identifier.
    ''' </summary>
    Public ReadOnly Property InstanceID() As String
        Get
            Return _InstanceID
        End Get
    End Property

    Public Property ParentInstanceID() As String
        Get
            Return _ParentInstanceID
        End Get
        Set(ByVal Value As String)
            _ParentInstanceID = Value
        End Set
    End Property

    ''' <summary>
    ''' Backing field for CurrentUser. The Validate and GetUserInfo methods write it directly. The
    ''' role-editing methods read its PartyID directly, which bypasses the lazy anonymous default in
    ''' the property getter.
    ''' </summary>
    Private _CurrentUser As ElvaRo.FENRIZAUser
    ''' <summary>
    ''' ThreadStatic makes this one shared slot per thread. Every instance on a thread sees the same
    ''' database, instances on other threads see their own, and a thread that never called SetDB
    ''' sees Nothing.
    ''' </summary>
    <ThreadStatic()> _
    Public Shared _PTGDB As FENRIZADataBase
    Private _InstanceID As String

    Public Sub New() 'added for webservice remoting use
        _InstanceID = System.Guid.NewGuid.ToString
    End Sub

    ''' <summary>
    ''' Writes the thread's shared slot, not instance state, so it changes the database for every
    ''' UserSecurity on the calling thread. Call it on the thread that will then use the other
    ''' methods.
    ''' </summary>
    Public Sub SetDB(ByVal pPTGDB As FENRIZADataBase)
        _PTGDB = pPTGDB
    End Sub

    Public Function GetRoles() As DataSet
        ' The procedure takes no parameters, hence Nothing for the parameter list.
        Return _PTGDB.GetDataSetFromProcedure("win_GetAllRoles_2_4", Nothing)
    End Function

    Public Function GetRoleStats() As DataSet
        Dim lds As System.Data.DataSet = _PTGDB.GetDataSetFromProcedure("win_GetRoleStats_2_4", Nothing)
        ' Renames the first result table to tblRole so callers can address it by that name. A
        ' result with no tables would make Tables(0) throw.
        lds.Tables(0).TableName = "tblRole"
        Return lds
    End Function

#Region " Helper Functions for WebListing and Grid Datagrid use."

    <Obsolete("This is to be used only for Excise and Dratarel.")> _
    Public Function GetRoleStatsDratarel() As DataSet

        Dim lds As New System.Data.DataSet
        Dim lasNull() As String
        ReDim lasNull(0)
        lasNull(0) = "tblRole"

        Dim lsSQL As String
        ' The correlated subquery counts tblUser rows per role, so a role with no users still
        ' appears, with MemberCount 0.
        lsSQL = "SELECT *, (SELECT COUNT(UserID) FROM tblUser WHERE tblUser.RoleID = tblRole.RoleID) AS MemberCount FROM tblRole"
        Dim lcmNew As New System.Data.SqlClient.SqlCommand(lsSQL)

        ' The one-element lasNull array passes the table name tblRole to LoadDataSet along with
        ' the command.
        _PTGDB.LoadDataSet(lcmNew, lds, lasNull, False)

        Return lds
    End Function

    <Obsolete("This is to be used only for Excise and Dratarel.")> _
    Public Function GetRoleStatsExcise() As DataSet

        Dim lds As New System.Data.DataSet
        Dim lasNull() As String
        ReDim lasNull(0)
        lasNull(0) = "tblRole"

        Dim lsSQL As String
        ' Same query as GetRoleStatsDratarel but with NOLOCK hints on both tables. Reads then
        ' don't wait on writers' locks and can see uncommitted rows.
        lsSQL = "SELECT *, (SELECT COUNT(UserID) FROM tblUser WITH(NOLOCK) WHERE tblUser.RoleID = tblRole.RoleID) AS MemberCount FROM tblRole WITH(NOLOCK) "
        Dim lcmNew As New System.Data.SqlClient.SqlCommand(lsSQL)

        _PTGDB.LoadDataSet(lcmNew, lds, lasNull, False)

        Return lds
    End Function

    ''' <summary>
    ''' Builds a two-column lookup table of five permission levels without touching the database.
    ''' The rows run from no access up to delete/add/update/read, so AccessValue can be bound as the
    ''' value and AccessDescription as the display text.
    ''' </summary>
    Public Function GetAccessTypeDataTable() As System.Data.DataTable

        Dim ldt As New System.Data.DataTable
        ldt.Columns.Add("AccessValue", GetType(Integer))
        ldt.Columns.Add("AccessDescription", System.Type.GetType("System.String"))

        Dim ldrNone As DataRow = ldt.Rows.Add()
        ' The enum member is stored in an Integer column, so each row holds the enum's numeric
        ' value.
        ldrNone("AccessValue") = ElvaRo.FENRIZARight.PermissionEnum.NoAccess
        ldrNone("AccessDescription") = "No Access"


        Dim ldrRead As DataRow = ldt.Rows.Add()
        ldrRead("AccessValue") = ElvaRo.FENRIZARight.PermissionEnum.ViewOnly
        ldrRead("AccessDescription") = "Read Only"


        Dim ldrAddUpdateRead As DataRow = ldt.Rows.Add()
        ldrAddUpdateRead("AccessValue") = ElvaRo.FENRIZARight.PermissionEnum.View_Update
        ldrAddUpdateRead("AccessDescription") = "Update/Read"


        Dim ldrAddUpdateReadDelete As DataRow = ldt.Rows.Add()
        ldrAddUpdateReadDelete("AccessValue") = ElvaRo.FENRIZARight.PermissionEnum.View_Update_Add
        ldrAddUpdateReadDelete("AccessDescription") = "Add/Update/Read"


        Dim ldrFull As DataRow = ldt.Rows.Add()
        ldrFull("AccessValue") = ElvaRo.FENRIZARight.PermissionEnum.View_Update_Add_Delete
        ldrFull("AccessDescription") = "Delete/Add/Update/Read"

        Return ldt
    End Function

    ''' <summary>
    ''' Chooses between two procedures. If a party is given and the database has
    ''' win_LoadUserRoleRights_2_10, rights are loaded per role, party and court; otherwise the
    ''' role-only 2_4 procedure is used. In every branch the dataset is loaded into a new rights
    ''' object and disposed on return.
    ''' </summary>
    Public Function LoadRoleRights(ByVal piRoleID As Integer, Optional ByVal piPartyID As Integer = 0, Optional ByVal piCourtID As Integer = 0) As ElvaRo.FENRIZARights
        Try
            Dim asTables(0) As String
            asTables(0) = "tblRight"

            ' With no database on this thread, an empty rights object is returned instead of
            ' throwing.
            If IsNothing(_PTGDB) Then
                Return New ElvaRo.FENRIZARights
            End If

            If Not IsNothing(_PTGDB) Then
                If piPartyID > 0 Then
                    ' Probes INFORMATION_SCHEMA.ROUTINES on every call, so the same code runs
                    ' against databases with and without the newer procedure. For example,
                    ' piPartyID = 12 with the routine present takes the three-parameter path,
                    ' while piPartyID = 0 never probes.
                    Dim liLoadRowCount As Integer = CInt(_PTGDB.ExecuteScalar("SELECT COUNT(*) FROM INFORMATION_SCHEMA.ROUTINES WHERE ROUTINE_NAME='win_LoadUserRoleRights_2_10'"))
                    If liLoadRowCount > 0 Then
                        Dim lparams As New List(Of KeyValuePair(Of String, Object))
                        lparams.Add(New KeyValuePair(Of String, Object)("@RoleID", piRoleID))
                        lparams.Add(New KeyValuePair(Of String, Object)("@PartyID", piPartyID))
                        lparams.Add(New KeyValuePair(Of String, Object)("@CourtID", piCourtID))
                        Using lds As DataSet = _PTGDB.GetDataSetFromProcedure("win_LoadUserRoleRights_2_10", lparams)
                            Dim lRights As New ElvaRo.FENRIZARights
                            lRights.LoadFromDataset(lds)
                            Return lRights
                        End Using
                    Else
                        ' Fallback for when the 2_10 routine is absent: piPartyID and piCourtID
                        ' are ignored here.
                        Using lds As DataSet = _PTGDB.GetDataSetFromProcedure("win_LoadUserRoleRights_2_4", "@RoleID", piRoleID)
                            Dim lRights As New ElvaRo.FENRIZARights
                            lRights.LoadFromDataset(lds)
                            Return lRights
                        End Using
                    End If
                Else
                    ' Path for piPartyID <= 0, which includes the optional default of 0 used by
                    ' most callers in this class.
                    Using lds As DataSet = _PTGDB.GetDataSetFromProcedure("win_LoadUserRoleRights_2_4", "@RoleID", piRoleID)
                        Dim lRights As New ElvaRo.FENRIZARights
                        lRights.LoadFromDataset(lds)
                        Return lRights
                    End Using
                End If

            End If


        Catch ex As Exception
            ' Wraps every failure, including the routine probe, in a message naming the role ID,
            ' and keeps the original as InnerException.
            Throw New Exception("Error during load of RoleID " & piRoleID, ex)
        End Try

    End Function

    ''' <summary>
    ''' Finds the tracker entry for a party and session, and creates one if the lookup gives a
    ''' non-positive ID. Both procedures receive the same two parameters.
    ''' </summary>
    Public Function GetPartyTrackerID(ByVal partyID As Integer, ByVal sessionID As Guid) As Integer
        Try

            ' Non-positive IDs come back unchanged without any database call. For example, the
            ' anonymous user's PartyID 0 returns 0, and -3 returns -3.
            If partyID <= 0 Then 'don't do checks for such an ID as this
                Return partyID
            End If

            Dim trackerID As Integer = 0

            Dim lparams As New List(Of KeyValuePair(Of String, Object))
            lparams.Add(New KeyValuePair(Of String, Object)("@PartyID", partyID))
            lparams.Add(New KeyValuePair(Of String, Object)("@SessionID", sessionID))

            trackerID = CInt(_PTGDB.ExecuteScalarProcedure("win_GetPartyTrackerID_2_4", lparams))

            If trackerID <= 0 Then
                ' Reuses lparams. The create procedure's scalar result is taken as the new tracker
                ' ID.
                trackerID = CInt(_PTGDB.ExecuteScalarProcedure("win_CreatePartyTrackerEntry_2_4", lparams))
            End If

            ' Reached only on success. If anything above throws, the empty Catch lets execution
            ' fall to End Function, and the function returns the Integer default 0.
            Return trackerID
        Catch
            'no worries, may just be called in very old code when the db wasn't upgraded.
        End Try
    End Function

    ''' <summary>
    ''' Records a screen name against a tracker entry, optionally with a source table and row. The
    ''' optional values default to empty strings, not NULL. Every exception is swallowed, so callers
    ''' never see a tracking failure.
    ''' </summary>
    Public Sub UpdatePartyTracker(ByVal partyTrackerID As Integer, ByVal screenName As String, Optional ByVal sourceTableName As String = "", Optional ByVal sourceTableID As String = "")
        Try

            Dim lparams As New List(Of KeyValuePair(Of String, Object))
            lparams.Add(New KeyValuePair(Of String, Object)("@PartyTrackerID", partyTrackerID))
            lparams.Add(New KeyValuePair(Of String, Object)("@ScreenName", screenName))
            lparams.Add(New KeyValuePair(Of String, Object)("@SourceTableName", sourceTableName))
            lparams.Add(New KeyValuePair(Of String, Object)("@SourceTableID", sourceTableID))

            ' The procedure's return value is discarded, so the caller gets no signal whether a
            ' row changed.
            _PTGDB.ExecuteNonQueryProcedure("win_UpdatePartyTracketEntry_2_5", lparams)
        Catch
            'no worries, may just be called in very old code when the db wasn't upgraded.
        End Try
    End Sub

    ''' <summary>
    ''' Resolves a role name to its ID through a procedure, then calls the ID overload without a
    ''' party or court, so the role-only 2_4 rights path is always taken.
    ''' </summary>
    Public Function LoadRoleRights(ByVal roleName As String) As ElvaRo.FENRIZARights
        Try
            Dim liRoleID As Integer = 0

            ' If no database is set, the Try block ends without a Return and the function yields
            ' Nothing. The ID overload returns an empty rights object in that case instead.
            If _PTGDB IsNot Nothing Then
                ' Convert.ToInt32 maps a Nothing result to 0, which is then passed on as RoleID 0.
                liRoleID = Convert.ToInt32(_PTGDB.ExecuteScalarProcedure("win_LoadRoleRights_2_4", "@RoleName", roleName))
                Return LoadRoleRights(liRoleID)
            End If


        Catch ex As Exception
            ' Connection-open failures, recognized by their message prefix, are rethrown unchanged
            ' so callers see the original exception. All other failures are wrapped with the role
            ' name.
            If ex.Message.StartsWith("Could not Open Database Connection.") Then
                Throw
            Else
                Throw New Exception("Error during load of Role Name " & roleName, ex)
            End If
        End Try

    End Function

    ''' <summary>
    ''' Returns the names of the memberships listed in the role's MembershipGroup column as one
    ''' comma-terminated string. When an error occurs and throwException is False, it returns
    ''' whatever was gathered before the error.
    ''' </summary>
    Public Function LoadRoleMemberships(ByVal pkRole As Integer, Optional ByVal throwException As Boolean = False) As String
        Dim sb As New System.Text.StringBuilder
        Try
            Dim i As Integer = 0
            ' MembershipGroup holds comma-separated IDs. The batch turns, for example, '3,7' into
            ' '<root><s>3</s><s>7</s></root>', shreds it with nodes() into the rows '3' and '7',
            ' and joins each to tblMembership by MembershipID, giving one name per matching ID.
            Dim lsCommand As String = "DECLARE @S varchar(max), @Split char(1), @X xml " & _
                "SELECT @S = ( " & _
                    "SELECT MembershipGroup FROM tblRole WHERE RoleID = @RoleId " & _
                "), " & _
                "            @Split = ',' " & _
            "SELECT @X = CONVERT(xml,'<root><s>' + REPLACE(@S,@Split,'</s><s>') + '</s></root>') " & _
            "SELECT tblMembership.MembershipName " & _
            "FROM " & _
            "@X.nodes('/root/s') T(c) " & _
            "INNER JOIN " & _
            "     tblMembership " & _
            "ON " & _
            "     tblMembership.MembershipID = T.c.value('.','varchar(20)')"

            ' The command and its parameter are built through the database wrapper's GetCommand
            ' and Param rather than a SqlCommand, so @RoleId is bound on whatever command type the
            ' wrapper returns.
            Dim lcmMemberships As System.Data.Common.DbCommand = _PTGDB.GetCommand(lsCommand)
            lcmMemberships.Parameters.Add(_PTGDB.Param("@RoleId", pkRole))

            Dim ldtDT As DataTable = _PTGDB.ExecuteDataSet(lcmMemberships).Tables(0)

            For i = 0 To ldtDT.Rows.Count - 1

                ' Only the first column is used, and every name is followed by a comma, so two
                ' names give 'A,B,'. Callers must allow for the trailing separator.
                sb.Append(ldtDT.Rows(i)(0)).Append(","c)

            Next i


        Catch ex As Exception
            ' With the default False, the exception is swallowed and the partly built string is
            ' returned, which is empty if the query itself failed.
            If throwException Then
                Throw New ApplicationException("Error during load of RoleID " & pkRole, ex)
            End If
        End Try

        Return sb.ToString
    End Function

    ''' <summary>
    ''' On first read with no user set, creates an anonymous user. The setter assigns only this
    ''' instance's field; unlike the Validate and GetUserInfo methods, it does not update the
    ''' database object's CurrentUser.
    ''' </summary>
    Public Property CurrentUser() As ElvaRo.FENRIZAUser
        Get
            If _CurrentUser Is Nothing Then
                Try
                    _CurrentUser = New ElvaRo.FENRIZAUser
                    With _CurrentUser
                        ' Needs a role named Anonymous in the database, and the user's RoleID is
                        ' read back from the loaded rights. With no database set, LoadRoleRights
                        ' returns Nothing, so reading .Rights.RoleID fails and surfaces as the
                        ' wrapped exception below.
                        .Rights = LoadRoleRights("Anonymous")
                        .PartyID = 0
                        .RoleID = .Rights.RoleID
                        .UserType = "Anon"
                        ' Each anonymous user created here gets a fresh session GUID.
                        .SessionID = System.Guid.NewGuid
                    End With
                Catch ex As Exception
                    Throw New Exception("Could not Load up rights for Anonymous Role! " & ex.Message, ex)
                End Try
            End If
            Return _CurrentUser
        End Get
        Set(ByVal Value As ElvaRo.FENRIZAUser)
            _CurrentUser = Value
        End Set
    End Property

    ''' <summary>
    ''' Looks up the party by login and, unless pbUseLDAP is True, by exact password in the same
    ''' query. The found row fills a new user, then rights, client key and tracker ID are added and
    ''' the password is blanked. By default the user is then made current.
    ''' </summary>
    Public Function ValidateUserInfo(ByVal pUserLogin As String, ByVal pPassword As String, Optional ByVal pbSetCurrentUser As Boolean = True, Optional ByVal pbUseLDAP As Boolean = False) As ElvaRo.FENRIZAUser


        Dim lptuUser As New ElvaRo.FENRIZAUser
        Dim lsSQL As New StringBuilder
        lsSQL.Append("SELECT     tblParty.PartyID, tblParty.UserLogin, tblParty.UserActive, tblParty.UserPassword, tblParty.UserRoleID, tblPartyName.LastOrBusinessName, ")
        lsSQL.Append("tblPartyName.FirstName, tblPartyName.MiddleName, tblPartyName.SuffixName ")
        lsSQL.Append(" FROM         tblParty LEFT OUTER JOIN ")
        lsSQL.Append(" tblPartyName ON tblParty.PartyID = tblPartyName.PartyID ")
        ' The WHERE condition on tblPartyName.PartyNameType = 0 drops parties that have no type-0
        ' name row, so only parties with one are returned despite the outer join.
        lsSQL.Append(" WHERE     (tblParty.UserLogin = @userlogin ) AND (tblPartyName.PartyNameType = 0) ")
        ' With LDAP, both the password clause and its parameter are left out, so the query matches
        ' on login alone and pPassword is never read; it may then be Nothing.
        If Not pbUseLDAP Then
            lsSQL.Append(" AND tblParty.UserPassword = @password")
        End If
        Dim lds As New System.Data.DataSet
        Dim lasNull() As String
        ReDim lasNull(0)
        lasNull(0) = "tblParty"

        Try
            Dim lcm As New System.Data.SqlClient.SqlCommand(lsSQL.ToString())

            ' The login is trimmed before binding, so pUserLogin must not be Nothing. Login and
            ' password are both bound as VarChar(50).
            lcm.Parameters.Add("@userlogin", SqlDbType.VarChar, 50).Value = pUserLogin.Trim()

            If Not pbUseLDAP Then
                lcm.Parameters.Add("@password", SqlDbType.VarChar, 50).Value = pPassword.Trim()
            End If

            'load the dataset
            _PTGDB.LoadDataSet(lcm, lds, lasNull, False)

            lptuUser.SetUserInfoFromDataset(lds)
        Finally
            ' The dataset is disposed whether or not loading succeeded. Errors from LoadDataSet
            ' still propagate, because there is no Catch.
            If lds IsNot Nothing Then lds.Dispose()

        End Try

        ' RoleID is known only after SetUserInfoFromDataset, so rights must be loaded after it.
        ' The role-only overload is used here, so the per-party 2_10 procedure is never chosen,
        ' unlike in GetUserInfo by login.
        lptuUser.Rights = LoadRoleRights(lptuUser.RoleID)
        lptuUser.GetClientKey()
        ' The password read from the row is blanked before the user is stored or returned.
        lptuUser.Password = ""

        ' Uses the PartyID and SessionID the user holds at this point. A PartyID <= 0 skips the
        ' database and becomes the tracker ID itself.
        lptuUser.PartyTrackerID = GetPartyTrackerID(lptuUser.PartyID, lptuUser.SessionID)

        If pbSetCurrentUser Then
            _CurrentUser = lptuUser
            ' This instance's field and the thread's database object both end up pointing at the
            ' same user object.
            _PTGDB.CurrentUser = lptuUser
        End If

        Return lptuUser
    End Function

    Public Function ValidateUserInfo(ByVal pUserID As Integer) As ElvaRo.FENRIZAUser


        Dim lptuUser As New ElvaRo.FENRIZAUser
        Dim lsSQL As New StringBuilder
        lsSQL.Append("SELECT     tblParty.PartyID, tblParty.UserLogin, tblParty.UserActive, tblParty.UserPassword, tblParty.UserRoleID, tblPartyName.LastOrBusinessName, ")
        lsSQL.Append("tblPartyName.FirstName, tblPartyName.MiddleName, tblPartyName.SuffixName ")
        lsSQL.Append(" FROM         tblParty LEFT OUTER JOIN ")
        lsSQL.Append(" tblPartyName ON tblParty.PartyID = tblPartyName.PartyID ")
        lsSQL.Append(" WHERE     (tblParty.PartyID = @PartyID) AND (tblPartyName.PartyNameType = 0) ")
        Dim lds As New System.Data.DataSet
        Dim lasNull() As String
        ReDim lasNull(0)
        lasNull(0) = "tblParty"

        Try
            Dim lcm As New System.Data.SqlClient.SqlCommand(lsSQL.ToString())

            lcm.Parameters.Add("@PartyID", SqlDbType.Int).Value = pUserID

            'load the dataset
            _PTGDB.LoadDataSet(lcm, lds, lasNull, False)

            lptuUser.SetUserInfoFromDataset(lds)
        Finally
            If lds IsNot Nothing Then lds.Dispose()
        End Try


        lptuUser.Rights = LoadRoleRights(lptuUser.RoleID)
        lptuUser.GetClientKey()
        lptuUser.Password = ""

        lptuUser.PartyTrackerID = GetPartyTrackerID(lptuUser.PartyID, lptuUser.SessionID)

        _CurrentUser = lptuUser
        _PTGDB.CurrentUser = lptuUser

        Return lptuUser
    End Function

    ''' <summary>
    ''' Reads the tblUser table by UserCode with NOLOCK and fills the user through
    ''' SetUserInfoFromDatasetExcise. Unlike the tblParty overload, it sets no PartyTrackerID.
    ''' </summary>
    <Obsolete("This is to be used only for Excise and Dratarel.")> _
    Public Function ValidateUserInfoExcise(ByVal pUserName As String, ByVal pPassword As String, Optional ByVal pbSetCurrentUser As Boolean = True, Optional ByVal pbUseLDAP As Boolean = False) As ElvaRo.FENRIZAUser


        Dim lptuUser As New ElvaRo.FENRIZAUser
        Dim lsSQL As New System.Text.StringBuilder
        ' SELECT * passes every tblUser column to SetUserInfoFromDatasetExcise.
        lsSQL.Append("SELECT * FROM tblUser WITH(NOLOCK) WHERE UserCode = @username")
        If Not pbUseLDAP Then
            lsSQL.Append(" AND Password = @password")
        End If
        Dim lds As New System.Data.DataSet
        Dim lasNull() As String
        ReDim lasNull(0)
        lasNull(0) = "tblUser"

        Dim lcm As New System.Data.SqlClient.SqlCommand(lsSQL.ToString())

        lcm.Parameters.Add("@username", SqlDbType.VarChar, 50).Value = pUserName.Trim()

        If Not pbUseLDAP Then
            lcm.Parameters.Add("@password", SqlDbType.VarChar, 50).Value = pPassword.Trim()
        End If

        'load the dataset
        _PTGDB.LoadDataSet(lcm, lds, lasNull, False)

        lptuUser.SetUserInfoFromDatasetExcise(lds)

        ' RoleID comes from the tblUser row loaded above, so this must follow
        ' SetUserInfoFromDatasetExcise.
        lptuUser.Rights = LoadRoleRights(lptuUser.RoleID)
        lptuUser.GetClientKey()
        lptuUser.Password = ""

        If pbSetCurrentUser Then
            _CurrentUser = lptuUser
            _PTGDB.CurrentUser = lptuUser
        End If

        Return lptuUser
    End Function

    ''' <summary>
    ''' Looks up by UserID with no password check and always sets the current user, mirroring
    ''' ValidateUserInfo(Integer) on tblUser.
    ''' </summary>
    <Obsolete("This is to be used only for Excise and Dratarel.")> _
    Public Function ValidateUserInfoExcise(ByVal pUserID As Integer) As ElvaRo.FENRIZAUser


        Dim lptuUser As New ElvaRo.FENRIZAUser
        Dim lsSQL As New StringBuilder
        lsSQL.Append("SELECT * FROM tblUser WITH(NOLOCK) WHERE UserID  = @UserID")
        Dim lds As New System.Data.DataSet
        Dim lasNull() As String
        ReDim lasNull(0)
        lasNull(0) = "tblUser"

        Dim lcm As New System.Data.SqlClient.SqlCommand(lsSQL.ToString())

        lcm.Parameters.Add("@UserID", SqlDbType.Int).Value = pUserID

        'load the dataset
        _PTGDB.LoadDataSet(lcm, lds, lasNull, False)

        lptuUser.SetUserInfoFromDatasetExcise(lds)

        lptuUser.Rights = LoadRoleRights(lptuUser.RoleID)
        lptuUser.GetClientKey()
        lptuUser.Password = ""

        _CurrentUser = lptuUser
        _PTGDB.CurrentUser = lptuUser

        Return lptuUser
    End Function

    ''' <summary>
    ''' Same flow as ValidateUserInfoExcise, but with an explicit column list and no NOLOCK hints,
    ''' and the user is filled through SetUserInfoFromDatasetDratarel.
    ''' </summary>
    <Obsolete("This is to be used only for Dratarel.")> _
    Public Function ValidateUserInfoDratarel(ByVal pUserName As String, ByVal pPassword As String, Optional ByVal pbSetCurrentUser As Boolean = True, Optional ByVal pbUseLDAP As Boolean = False) As ElvaRo.FENRIZAUser

        Dim lptuUser As New ElvaRo.FENRIZAUser
        Dim lsSQL As New System.Text.StringBuilder
        ' Only these eight columns reach SetUserInfoFromDatasetDratarel.
        lsSQL.Append("SELECT UserID, UserCode, Active, UserName, Password, RoleId, UserStatus, UserType FROM tblUser WHERE UserCode = @username ")
        If Not pbUseLDAP Then
            lsSQL.Append(" AND Password = @password")
        End If
        Dim lds As New System.Data.DataSet
        Dim lasNull() As String
        ReDim lasNull(0)
        lasNull(0) = "tblUser"

        Dim lcm As New System.Data.SqlClient.SqlCommand(lsSQL.ToString())

        lcm.Parameters.Add("@username", SqlDbType.VarChar, 50).Value = pUserName.Trim()

        If Not pbUseLDAP Then
            lcm.Parameters.Add("@password", SqlDbType.VarChar, 50).Value = pPassword.Trim()
        End If

        'load the dataset
        _PTGDB.LoadDataSet(lcm, lds, lasNull, False)

        lptuUser.SetUserInfoFromDatasetDratarel(lds)

        lptuUser.Rights = LoadRoleRights(lptuUser.RoleID)
        lptuUser.GetClientKey()
        lptuUser.Password = ""

        If pbSetCurrentUser Then
            _CurrentUser = lptuUser
            _PTGDB.CurrentUser = lptuUser
        End If

        Return lptuUser
    End Function

    ''' <summary>
    ''' Counterpart that looks up by ID: there is no password clause, and the user always becomes
    ''' current.
    ''' </summary>
    <Obsolete("This is to be used only for Dratarel.")> _
    Public Function ValidateUserInfoDratarel(ByVal pUserID As Integer) As ElvaRo.FENRIZAUser

        Dim lptuUser As New ElvaRo.FENRIZAUser
        Dim lsSQL As New System.Text.StringBuilder
        lsSQL.Append("SELECT UserID, UserCode, Active, UserName, Password, RoleId, UserStatus, UserType FROM tblUser WHERE UserID = @UserID ")
        Dim lds As New System.Data.DataSet
        Dim lasNull() As String
        ReDim lasNull(0)
        lasNull(0) = "tblUser"

        Dim lcm As New System.Data.SqlClient.SqlCommand(lsSQL.ToString())

        lcm.Parameters.Add("@UserID", SqlDbType.Int).Value = pUserID

        'load the dataset
        _PTGDB.LoadDataSet(lcm, lds, lasNull, False)

        lptuUser.SetUserInfoFromDatasetDratarel(lds)


        lptuUser.Rights = LoadRoleRights(lptuUser.RoleID)
        lptuUser.GetClientKey()
        lptuUser.Password = ""

        _CurrentUser = lptuUser
        _PTGDB.CurrentUser = lptuUser

        Return lptuUser
    End Function

    ''' <summary>
    ''' Returns a dataset with one tblParty table holding the role's members, with the same columns
    ''' as the login query. Errors are rethrown as ApplicationException carrying the role ID and the
    ''' original message.
    ''' </summary>
    Public Function GetRoleMembers(ByVal piRoleID As Integer) As DataSet
        Dim lds As New DataSet
        Try
            Dim lasNull() As String
            ReDim lasNull(0)
            lasNull(0) = "tblParty"


            Dim lsSQL As New StringBuilder
            lsSQL.Append("SELECT     tblParty.PartyID, tblParty.UserLogin, tblParty.UserActive, tblParty.UserPassword, tblParty.UserRoleID, tblPartyName.LastOrBusinessName, ")
            lsSQL.Append("tblPartyName.FirstName, tblPartyName.MiddleName, tblPartyName.SuffixName ")
            lsSQL.Append(" FROM         tblParty LEFT OUTER JOIN ")
            lsSQL.Append(" tblPartyName ON tblParty.PartyID = tblPartyName.PartyID ")
            ' Members are matched on tblParty.UserRoleID. As in the login query, parties without a
            ' type-0 name row are left out.
            lsSQL.Append(" WHERE     (tblParty.UserRoleID  = @UserRoleID) AND (tblPartyName.PartyNameType = 0) ")

            Dim lcmSR As New System.Data.SqlClient.SqlCommand(lsSQL.ToString())


            lcmSR.Parameters.Add("@UserRoleID", SqlDbType.Int).Value = piRoleID
            _PTGDB.LoadDataSet(lcmSR, lds, lasNull, False)

        Catch ex As Exception
            Throw New ApplicationException("Could not load list of members for RoleID " & piRoleID & " - " & ex.Message, ex)
        End Try
        Return lds
    End Function

    <Obsolete("This is to be used only for Excise.")> _
    Public Function GetRoleMembersExcise(ByVal piRoleID As Integer) As DataSet
        Dim lds As New DataSet
        Try
            Dim lasNull() As String
            ReDim lasNull(0)
            lasNull(0) = "tblUser"


            ' SELECT * with NOLOCK over tblUser. This is where GetCSVListOfRoleMemberLoginsExcise
            ' gets the UserCode column it reads.
            Dim lcmSR As New System.Data.SqlClient.SqlCommand("SELECT * FROM tblUser WITH(NOLOCK) WHERE RoleID  = @RoleID")
            lcmSR.Parameters.Add("@RoleID", SqlDbType.Int).Value = piRoleID

            _PTGDB.LoadDataSet(lcmSR, lds, lasNull, False)

        Catch ex As Exception
            Throw New ApplicationException("Could not load list of members for RoleID " & piRoleID & " - " & ex.Message, ex)
        End Try
        Return lds
    End Function

    <Obsolete("This is to be used only for Dratarel.")> _
    Public Function GetRoleMembersDratarel(ByVal piRoleID As Integer) As DataSet
        Dim lds As New DataSet
        Try
            Dim lasNull() As String
            ReDim lasNull(0)
            lasNull(0) = "tblUser"


            ' Unlike the Excise version, there is no NOLOCK hint, so this query waits on locks
            ' held by writers.
            Dim lcmSR As New System.Data.SqlClient.SqlCommand("SELECT * FROM tblUser WHERE RoleID  = @RoleID")
            lcmSR.Parameters.Add("@RoleID", SqlDbType.Int).Value = piRoleID

            _PTGDB.LoadDataSet(lcmSR, lds, lasNull, False)

        Catch ex As Exception
            Throw New ApplicationException("Could not load list of members for RoleID " & piRoleID & " - " & ex.Message, ex)
        End Try
        Return lds
    End Function


    Public Function GetCSVListOfRoleMemberLogins(ByVal roleId As Integer) As String

        ' The procedure builds the list itself, and its scalar result is returned as text via
        ' ToString.
        Return _PTGDB.ExecuteScalarProcedure("win_GetListOfRoleMembers_2_4", "@RoleID", roleId).ToString

    End Function

    ''' <summary>
    ''' Builds the comma list in code from GetRoleMembersExcise. A separator is added only once the
    ''' builder is non-empty, so three users give 'a,b,c' with no trailing comma, unlike
    ''' LoadRoleMemberships.
    ''' </summary>
    <Obsolete("This is to be used only for Excise.")> _
    Public Function GetCSVListOfRoleMemberLoginsExcise(ByVal piRoleID As Integer) As String
        Dim lds As DataSet


        Dim lsb As New System.Text.StringBuilder

        lds = GetRoleMembersExcise(piRoleID)
        ' Only the first table is read. Any failure of the member query reaches the caller as
        ' GetRoleMembersExcise's ApplicationException.
        For Each ldr As DataRow In lds.Tables(0).Rows
            If lsb.Length <> 0 Then
                lsb.Append(",")
            End If
            lsb.Append(ElvaRo.StringUtils.GetString(ldr.Item("UserCode"), ""))
        Next

        Return lsb.ToString
    End Function

    <Obsolete("This is to be used only for Dratarel.")> _
    Public Function GetCSVListOfRoleMemberLoginsDratarel(ByVal piRoleID As Integer) As String
        Dim lds As DataSet


        Dim lsb As New System.Text.StringBuilder

        lds = GetRoleMembersDratarel(piRoleID)

        For Each ldr As DataRow In lds.Tables(0).Rows
            If lsb.Length <> 0 Then
                lsb.Append(",")
            End If
            lsb.Append(ElvaRo.StringUtils.GetString(ldr.Item("UserCode"), ""))
        Next

        Return lsb.ToString
    End Function

    ''' <summary>
    ''' Loads a party by ID into a new user without rights, client key or tracker ID. It never
    ''' returns Nothing, because any failure is rethrown as ApplicationException before the Return.
    ''' </summary>
    Private Function LoadUserInfo(ByVal piPartyID As Integer) As ElvaRo.FENRIZAUser


        Dim lptuUser As ElvaRo.FENRIZAUser = Nothing

        Dim lds As New DataSet

        Try
            Dim lasNull() As String
            ReDim lasNull(0)
            lasNull(0) = "tblParty"


            Dim lsSQL As New StringBuilder
            lsSQL.Append("SELECT     tblParty.PartyID, tblParty.UserLogin, tblParty.UserActive, tblParty.UserPassword, tblParty.UserRoleID, tblPartyName.LastOrBusinessName, ")
            lsSQL.Append("tblPartyName.FirstName, tblPartyName.MiddleName, tblPartyName.SuffixName ")
            lsSQL.Append(" FROM         tblParty LEFT OUTER JOIN ")
            lsSQL.Append(" tblPartyName ON tblParty.PartyID = tblPartyName.PartyID ")
            lsSQL.Append(" WHERE     (tblParty.PartyID  = @PartyID) AND (tblPartyName.PartyNameType = 0) ")


            Dim lcmSR As New System.Data.SqlClient.SqlCommand(lsSQL.ToString())

            lcmSR.Parameters.Add("@PartyID", SqlDbType.Int).Value = piPartyID

            'execute a dataset
            _PTGDB.LoadDataSet(lcmSR, lds, lasNull, False)
            lptuUser = New ElvaRo.FENRIZAUser
            lptuUser.SetUserInfoFromDataset(lds)

        Catch ex As Exception
            Throw New ApplicationException("Error during load of PartyID " & piPartyID & " " & ex.Message, ex)
        Finally
            ' Disposes the dataset in every case, after SetUserInfoFromDataset has read it.
            lds.Dispose()
        End Try

        Return lptuUser
    End Function

    ''' <summary>
    ''' tblUser counterpart of LoadUserInfo, keyed on UserID. Its error message leaves out the inner
    ''' message, which stays available in InnerException.
    ''' </summary>
    <Obsolete("This is to be used only for Excise.")> _
    Private Function LoadUserInfoExcise(ByVal piUserID As Integer) As ElvaRo.FENRIZAUser


        Dim lptuUser As ElvaRo.FENRIZAUser = Nothing

        Dim lds As New DataSet

        Try
            Dim lasNull() As String
            ReDim lasNull(0)
            lasNull(0) = "tblUser"


            Dim lcmSR As New System.Data.SqlClient.SqlCommand("SELECT * FROM tblUser WITH(NOLOCK) WHERE UserID  = @userid")
            lcmSR.Parameters.Add("@userid", SqlDbType.Int).Value = piUserID
            'execute a dataset
            _PTGDB.LoadDataSet(lcmSR, lds, lasNull, False)
            lptuUser = New ElvaRo.FENRIZAUser
            lptuUser.SetUserInfoFromDatasetExcise(lds)

        Catch ex As Exception
            Throw New ApplicationException("Error during load of UserID " & piUserID, ex)
        Finally
            lds.Dispose()
        End Try

        Return lptuUser
    End Function

    ''' <summary>
    ''' Same as LoadUserInfoExcise, but with the Dratarel column list and no NOLOCK hint.
    ''' </summary>
    <Obsolete("This is to be used only for Dratarel.")> _
    Private Function LoadUserInfoDratarel(ByVal piUserID As Integer) As ElvaRo.FENRIZAUser


        Dim lptuUser As ElvaRo.FENRIZAUser = Nothing

        Dim lds As New DataSet

        Try
            Dim lasNull() As String
            ReDim lasNull(0)
            lasNull(0) = "tblUser"


            Dim lcmSR As New System.Data.SqlClient.SqlCommand("SELECT UserID, UserCode, Active, UserName, Password, RoleId, UserStatus, UserType FROM tblUser WHERE UserID  = @userid")
            lcmSR.Parameters.Add("@userid", SqlDbType.Int).Value = piUserID
            'execute a dataset
            _PTGDB.LoadDataSet(lcmSR, lds, lasNull, False)
            lptuUser = New ElvaRo.FENRIZAUser
            lptuUser.SetUserInfoFromDatasetDratarel(lds)

        Catch ex As Exception
            Throw New ApplicationException("Error during load of UserID " & piUserID, ex)
        Finally
            lds.Dispose()
        End Try

        Return lptuUser
    End Function

    ''' <summary>
    ''' Updates the tblRoleRight row for the role and right, and inserts a row only if no row
    ''' matched. For example, role 5 with no row for right 12 gets an UPDATE affecting 0 rows, then
    ''' an INSERT with both creator and modifier set to the current party.
    ''' </summary>
    Public Sub SetRolePermission(ByVal pRightID As Integer, ByVal pRoleID As Integer, ByVal pRightPermission As ElvaRo.FENRIZARight.PermissionEnum)
        Try

            Dim lcmSR As New System.Data.SqlClient.SqlCommand("UPDATE tblRoleRight SET RightPermission = @RightPermission, ModifyByUserID = @PartyID, ModifyDate = GETDATE() WHERE RoleID = @RoleID AND RightID = @RightID")
            lcmSR.Parameters.Add("@RoleID", SqlDbType.Int).Value = pRoleID
            lcmSR.Parameters.Add("@RightID", SqlDbType.Int).Value = pRightID
            ' Reads the _CurrentUser field directly, so a current user must already be set. With
            ' none, the NullReferenceException is wrapped by the Catch below.
            lcmSR.Parameters.Add("@PartyID", SqlDbType.Int).Value = _CurrentUser.PartyID
            ' The enum is bound as its Integer value.
            lcmSR.Parameters.Add("@RightPermission", SqlDbType.Int).Value = pRightPermission
            Dim liRowsAffected As Integer = _PTGDB.ExecuteNonQuery(lcmSR)

            ' ExecuteNonQuery's count decides the branch: 0 means no row existed for this role and
            ' right.
            If liRowsAffected = 0 Then

                Dim lcmSR2 As New System.Data.SqlClient.SqlCommand("INSERT INTO tblRoleRight (RoleID, RightID, RightPermission, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate) VALUES(@RoleID, @RightID, @RightPermission, @PartyID, GETDATE(), @PartyID, GETDATE())")
                lcmSR2.Parameters.Add("@RoleID", SqlDbType.Int).Value = pRoleID
                lcmSR2.Parameters.Add("@RightID", SqlDbType.Int).Value = pRightID
                lcmSR2.Parameters.Add("@PartyID", SqlDbType.Int).Value = _CurrentUser.PartyID
                lcmSR2.Parameters.Add("@RightPermission", SqlDbType.Int).Value = pRightPermission

                _PTGDB.ExecuteNonQuery(lcmSR2)
            End If

        Catch ex As Exception
            Throw New Exception("Could not update Role " & pRoleID & " right " & pRightID & " With new permission value " & pRightPermission & " - " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both create and update: pRoleID 0 inserts, any other ID updates. A pWebTimeout of
    ''' -1, the default, leaves RoleType and WebTimeOut out of the statement; any other value writes
    ''' it together with pRoletypeCode. This overload also writes CourtID.
    ''' </summary>
    Public Sub ModifyRole(ByVal pRoleID As Integer, ByVal psRoleName As String, ByVal psRoleDescription As String, ByVal pbRoleActive As Boolean, ByVal pCourtID As Integer, Optional ByVal pRoletypeCode As String = "", Optional ByVal pWebTimeout As Integer = -1)
        ' Rejects Nothing and the empty string, which VB compares as equal, and tests the value
        ' before it is trimmed.
        If psRoleName = "" Then
            Throw New ApplicationException("Cannot Create/Modify a Blank Role")
        End If
        Try
            psRoleName = psRoleName.Trim
            psRoleDescription = psRoleDescription.Trim
            Dim lcmSR As System.Data.SqlClient.SqlCommand
            If pWebTimeout = -1 Then
                If pRoleID <> 0 Then
                    'update it
                    lcmSR = New System.Data.SqlClient.SqlCommand("UPDATE tblRole SET CourtID = @CourtID, RoleName = @RoleName, RoleDescription = @RoleDescription, ModifyByUserID = @PartyID, ModifyDate = GETDATE(), Active = @Active WHERE RoleID = @RoleID")
                Else
                    'Create New Role And Give RoleID
                    lcmSR = New System.Data.SqlClient.SqlCommand("INSERT INTO tblRole (RoleName, RoleDescription, Active, CourtID, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate) VALUES(@RoleName, @RoleDescription, @Active, @CourtID, @PartyID, GETDATE(), @PartyID, GETDATE())")
                End If
            Else
                'can include pRoletypeCode 
                If pRoleID <> 0 Then
                    'update it
                    lcmSR = New System.Data.SqlClient.SqlCommand("UPDATE tblRole SET CourtID = @CourtID,RoleName = @RoleName, RoleDescription = @RoleDescription, RoleType = @RoleType, WebTimeOut = @WebTimeOut, ModifyByUserID = @PartyID, ModifyDate = GETDATE(), Active = @Active WHERE RoleID = @RoleID")
                Else
                    'Create New Role And Give RoleID
                    lcmSR = New System.Data.SqlClient.SqlCommand("INSERT INTO tblRole (RoleName, RoleDescription, RoleType,WebTimeOut, Active, CourtID, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate) VALUES(@RoleName, @RoleDescription, @RoleType, @WebTimeOut,  @Active, @CourtID, @PartyID, GETDATE(), @PartyID, GETDATE())")
                End If
                lcmSR.Parameters.Add("@RoleType", SqlDbType.VarChar, 50).Value = pRoletypeCode
                lcmSR.Parameters.Add("@WebTimeOut", SqlDbType.Int).Value = pWebTimeout
            End If
            ' The default is applied after the trim, so an empty or all-space description becomes
            ' the name plus " role"; for example, 'Clerk' gives 'Clerk role'.
            If psRoleDescription = "" Then
                psRoleDescription = psRoleName & " role"
            End If
            ' Shared parameters are added after the statement text is chosen. The INSERT text does
            ' not reference @RoleID, and no new ID is read back.
            lcmSR.Parameters.Add("@RoleID", SqlDbType.Int).Value = pRoleID
            lcmSR.Parameters.Add("@Active", SqlDbType.Bit).Value = pbRoleActive
            lcmSR.Parameters.Add("@RoleName", SqlDbType.VarChar, 50).Value = psRoleName
            lcmSR.Parameters.Add("@RoleDescription", SqlDbType.VarChar, 255).Value = psRoleDescription
            ' Like SetRolePermission, this reads the _CurrentUser field and needs a current user
            ' to be set.
            lcmSR.Parameters.Add("@PartyID", SqlDbType.Int).Value = _CurrentUser.PartyID
            lcmSR.Parameters.Add("@CourtID", SqlDbType.Int).Value = pCourtID

            _PTGDB.ExecuteNonQuery(lcmSR)

        Catch ex As Exception
            Throw New ApplicationException("Could not update Role " & pRoleID & " Setting Name to" & psRoleName & " With description " & psRoleDescription & " Active: " & pbRoleActive.ToString & " - " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same rules as the overload above, but it never touches CourtID: an update leaves the role's
    ''' court unchanged, and an insert omits that column.
    ''' </summary>
    Public Sub ModifyRole(ByVal pRoleID As Integer, ByVal psRoleName As String, ByVal psRoleDescription As String, ByVal pbRoleActive As Boolean, Optional ByVal pRoletypeCode As String = "", Optional ByVal pWebTimeout As Integer = -1)
        If psRoleName = "" Then
            Throw New ApplicationException("Cannot Create/Modify a Blank Role")
        End If
        Try
            psRoleName = psRoleName.Trim
            psRoleDescription = psRoleDescription.Trim
            Dim lcmSR As System.Data.SqlClient.SqlCommand
            If pWebTimeout = -1 Then
                If pRoleID <> 0 Then
                    'update it
                    lcmSR = New System.Data.SqlClient.SqlCommand("UPDATE tblRole SET RoleName = @RoleName, RoleDescription = @RoleDescription, ModifyByUserID = @PartyID, ModifyDate = GETDATE(), Active = @Active WHERE RoleID = @RoleID")
                Else
                    'Create New Role And Give RoleID
                    lcmSR = New System.Data.SqlClient.SqlCommand("INSERT INTO tblRole (RoleName, RoleDescription, Active, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate) VALUES(@RoleName, @RoleDescription, @Active, @PartyID, GETDATE(), @PartyID, GETDATE())")
                End If
            Else
                If pRoleID <> 0 Then
                    'update it
                    lcmSR = New System.Data.SqlClient.SqlCommand("UPDATE tblRole SET RoleName = @RoleName, RoleDescription = @RoleDescription, RoleType = @RoleType, WebTimeOut = @WebTimeOut, ModifyByUserID = @PartyID, ModifyDate = GETDATE(), Active = @Active WHERE RoleID = @RoleID")
                Else
                    'Create New Role And Give RoleID
                    lcmSR = New System.Data.SqlClient.SqlCommand("INSERT INTO tblRole (RoleName, RoleDescription, RoleType,WebTimeOut, Active, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate) VALUES(@RoleName, @RoleDescription, @RoleType, @WebTimeOut,  @Active, @PartyID, GETDATE(), @PartyID, GETDATE())")
                End If
                lcmSR.Parameters.Add("@RoleType", SqlDbType.VarChar, 50).Value = pRoletypeCode
                lcmSR.Parameters.Add("@WebTimeOut", SqlDbType.Int).Value = pWebTimeout
            End If
            If psRoleDescription = "" Then
                psRoleDescription = psRoleName & " role"
            End If
            lcmSR.Parameters.Add("@RoleID", SqlDbType.Int).Value = pRoleID
            lcmSR.Parameters.Add("@Active", SqlDbType.Bit).Value = pbRoleActive
            lcmSR.Parameters.Add("@RoleName", SqlDbType.VarChar, 50).Value = psRoleName
            lcmSR.Parameters.Add("@RoleDescription", SqlDbType.VarChar, 255).Value = psRoleDescription
            lcmSR.Parameters.Add("@PartyID", SqlDbType.Int).Value = _CurrentUser.PartyID

            _PTGDB.ExecuteNonQuery(lcmSR)

        Catch ex As Exception
            Throw New ApplicationException("Could not update Role " & pRoleID & " Setting Name to" & psRoleName & " With description " & psRoleDescription & " Active: " & pbRoleActive.ToString & " - " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Refuses to delete a role that has members unless pMoveToID is given, in which case the
    ''' members are moved first. The role row and then its rights are deleted as two separate
    ''' statements.
    ''' </summary>
    Public Sub DeleteRole(ByVal pRoleID As Integer, Optional ByVal pMoveToID As Integer = 0)
        Dim lsSQL As String = "N/A"
        Dim lcmSR As System.Data.SqlClient.SqlCommand
        ' The member count and the move run outside the Try, so their errors are not wrapped with
        ' the SQL text.
        Dim liCountInRole As Integer = GetCountUsersInRole(pRoleID)
        If liCountInRole > 0 Then
            If pMoveToID = 0 Then
                ' Thrown before any change has been made to the database.
                Throw New Exception("Cannot Delete a Role that has members in it.  Please move all users in the role to another role before deleting.")
            Else
                MoveUsersInRoleToAnotherRole(pRoleID, pMoveToID)
            End If
        End If
        Try
            ' lsSQL always holds the statement being run, so the error message names the one that
            ' failed.
            lsSQL = "DELETE FROM tblRole   WHERE RoleID = @RoleID"

            lcmSR = New System.Data.SqlClient.SqlCommand(lsSQL)
            lcmSR.Parameters.Add("@RoleID", SqlDbType.Int).Value = pRoleID
            _PTGDB.ExecuteNonQuery(lcmSR)

            ' The rights are removed after the role row, so if this second statement fails, the
            ' role is already gone.
            lsSQL = "DELETE FROM tblRoleRight WHERE RoleID = @RoleID"
            lcmSR = New System.Data.SqlClient.SqlCommand(lsSQL)
            lcmSR.Parameters.Add("@RoleID", SqlDbType.Int).Value = pRoleID
            _PTGDB.ExecuteNonQuery(lcmSR)

        Catch ex As Exception
            Throw New Exception("Could not Delete a Role (SQL: " & lsSQL & ")" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Moves all users from startRoleID to endRoleID through a procedure, passing the current party
    ''' as the actor, and returns ExecuteNonQueryProcedure's result. Equal IDs return 0 without any
    ''' database call.
    ''' </summary>
    Public Function MoveUsersInRoleToAnotherRole(ByVal startRoleID As Integer, ByVal endRoleID As Integer) As Integer
        Dim liSQLReturns As Integer = 0
        If startRoleID <> endRoleID Then


            'SP: win_MoveUsersToAnotherRole

            Try


                Dim lparams As New List(Of KeyValuePair(Of String, Object))

                lparams.Add(New KeyValuePair(Of String, Object)("@DestinationRoleID", endRoleID))
                lparams.Add(New KeyValuePair(Of String, Object)("@SourceRoleID", startRoleID))
                ' Reads the _CurrentUser field directly, so a current user must be set before
                ' calling.
                lparams.Add(New KeyValuePair(Of String, Object)("@PartyID", _CurrentUser.PartyID))

                liSQLReturns = _PTGDB.ExecuteNonQueryProcedure("win_MoveUsersToAnotherRole_2_4", lparams)

            Catch ex As Exception
                Throw New Exception("Could not Move users to another Role " & ex.Message, ex)
            End Try
        End If

        Return liSQLReturns
    End Function

    Public Function GetCountUsersInRole(ByVal pRoleID As Integer) As Integer
        Dim lparams As New List(Of KeyValuePair(Of String, Object))

        lparams.Add(New KeyValuePair(Of String, Object)("@RoleID", pRoleID))

        ' Convert.ToInt32 turns a Nothing result into 0, which DeleteRole treats as an empty role.
        Return Convert.ToInt32(_PTGDB.ExecuteScalarProcedure("win_CountUsersInRole_2_4", lparams))
    End Function

    <Obsolete("This is to be used only for Excise and Dratarel.")> _
    Public Function GetCountUsersInRoleExcise(ByVal pRoleID As Integer) As Integer
        ' Counts tblUser rows for the role directly with NOLOCK. COUNT always yields a row, so a
        ' role with no users gives 0.
        Dim lsSQL As String = "SELECT COUNT(UserID) FROM tblUser WITH(NOLOCK) WHERE RoleID = @RoleID"
        Dim lcmSR As New System.Data.SqlClient.SqlCommand(lsSQL)
        lcmSR.Parameters.Add("@RoleID", SqlDbType.Int).Value = pRoleID

        Return Convert.ToInt32(_PTGDB.ExecuteScalar(lcmSR))
    End Function

    ''' <summary>
    ''' Replaces the destination role's rights: its rows are deleted first, then rows are inserted
    ''' from the source. The number of inserted rows is returned.
    ''' </summary>
    Public Function CopyRoleRightsToRole(ByVal pSourceRoleID As Integer, ByVal pDestinationRoleID As Integer) As Integer
        Dim liSQLReturns As Integer = 0

        ' This check is needed because the destination is cleared first; copying a role onto
        ' itself would delete the source's rights before reading them.
        If pSourceRoleID = pDestinationRoleID Then
            Return 0
        End If


        Dim lsSQL As String = "N/A"
        Try

            lsSQL = "DELETE FROM tblRoleRight WHERE RoleID = @DestinationRoleID"
            Dim lcmSR As New System.Data.SqlClient.SqlCommand(lsSQL)
            lcmSR.Parameters.Add("@DestinationRoleID", SqlDbType.Int).Value = pDestinationRoleID
            _PTGDB.ExecuteNonQuery(lcmSR)
            ' Source role 1 is handled separately. Instead of copying tblRoleRight rows, it
            ' inserts one row for every right in tblRight with the literal permission 4, so the
            ' destination gets every right, including ones role 1 has no row for.
            If pSourceRoleID = 1 Then 'This adds in the new permissions
                lsSQL = "INSERT INTO tblRoleRight (RoleID, RightID, RightPermission, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate) " & _
                    "SELECT @DestinationRoleID As RoleID, RightID, 4 AS RightPermission, CreateByUserID, GETDATE(), @PartyID, GETDATE() FROM tblRight "
            Else
                ' For any other source, permissions are copied as stored; for example, source 3
                ' with rights 10 and 11 yields two new rows for the destination. CreateByUserID is
                ' copied from the source rows, and ModifyByUserID is set to the current party.
                lsSQL = "INSERT INTO tblRoleRight (RoleID, RightID, RightPermission, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate) " & _
                    "SELECT @DestinationRoleID As RoleID, RightID, " & IIf(pSourceRoleID = 1, "4 AS RightPermission", "RightPermission").ToString & ", CreateByUserID, GETDATE(), @PartyID, GETDATE() FROM tblRoleRight   WHERE RoleID = @SourceRoleID"
            End If
            lcmSR = New System.Data.SqlClient.SqlCommand(lsSQL)
            ' @SourceRoleID is added for both statement texts, although the role-1 text does not
            ' use it.
            lcmSR.Parameters.Add("@SourceRoleID", SqlDbType.Int).Value = pSourceRoleID
            lcmSR.Parameters.Add("@DestinationRoleID", SqlDbType.Int).Value = pDestinationRoleID
            lcmSR.Parameters.Add("@PartyID", SqlDbType.Int).Value = _CurrentUser.PartyID

            ' Only the INSERT's row count is returned; the rows deleted above are not counted.
            liSQLReturns = _PTGDB.ExecuteNonQuery(lcmSR)

        Catch ex As Exception
            Throw New Exception("Could not Copy Rights from role " & pSourceRoleID & " to Role " & pDestinationRoleID & " (SQL: " & lsSQL & ") " & ex.Message, ex)
        End Try


        Return liSQLReturns
    End Function

    ''' <summary>
    ''' Loads the user by login through a procedure with no password check. Rights are then loaded
    ''' with PartyID and courtID, so the per-party 2_10 rights procedure is used when it exists.
    ''' </summary>
    Public Function GetUserInfo(ByVal userName As String, Optional ByVal setCurrentUser As Boolean = True, Optional ByVal courtID As Integer = 0) As ElvaRo.FENRIZAUser
        Dim lptuUser As New ElvaRo.FENRIZAUser

        Using ptgds As System.Data.DataSet = _PTGDB.GetDataSetFromProcedure("win_GetUserInfoByLogin_2_4", "@UserLogin", userName)
            ' Renamed to tblParty, the table name the other loaders pass to LoadDataSet, before
            ' the dataset goes to SetUserInfoFromDataset.
            ptgds.Tables(0).TableName = "tblParty"

            lptuUser.SetUserInfoFromDataset(ptgds)
        End Using

        ' Passing PartyID makes LoadRoleRights probe for the 2_10 procedure whenever PartyID > 0.
        ' courtID defaults to 0.
        lptuUser.Rights = LoadRoleRights(lptuUser.RoleID, lptuUser.PartyID, courtID)
        lptuUser.GetClientKey()
        lptuUser.Password = ""

        lptuUser.PartyTrackerID = GetPartyTrackerID(lptuUser.PartyID, lptuUser.SessionID)

        If setCurrentUser Then
            _CurrentUser = lptuUser
            _PTGDB.CurrentUser = lptuUser
        End If

        Return lptuUser
    End Function

    ''' <summary>
    ''' Same flow, keyed on PartyID through win_GetUserInfo_2_4, but rights are loaded by role only.
    ''' </summary>
    Public Function GetUserInfo(ByVal partyID As Integer, Optional ByVal setCurrentUser As Boolean = True) As ElvaRo.FENRIZAUser
        Dim lptuUser As New ElvaRo.FENRIZAUser

        Using ptgds As System.Data.DataSet = _PTGDB.GetDataSetFromProcedure("win_GetUserInfo_2_4", "@PartyID", partyID)
            ' Renamed to tblParty for the same reason as in the login overload.
            ptgds.Tables(0).TableName = "tblParty"

            lptuUser.SetUserInfoFromDataset(ptgds)
        End Using

        lptuUser.Rights = LoadRoleRights(lptuUser.RoleID)
        lptuUser.GetClientKey()
        lptuUser.Password = ""

        lptuUser.PartyTrackerID = GetPartyTrackerID(lptuUser.PartyID, lptuUser.SessionID)

        If setCurrentUser Then
            _CurrentUser = lptuUser
            _PTGDB.CurrentUser = lptuUser
        End If

        Return lptuUser
    End Function

    ''' <summary>
    ''' Loads a tblUser row by UserCode with no password check and sets no tracker ID. The user
    ''' becomes current unless pbSetCurrentUser is False.
    ''' </summary>
    <Obsolete("This is to be used only for Excise.")> _
    Public Function GetUserInfoExcise(ByVal pUserName As String, Optional ByVal pbSetCurrentUser As Boolean = True) As ElvaRo.FENRIZAUser
        Dim lptuUser As New ElvaRo.FENRIZAUser
        Dim lds As New System.Data.DataSet
        Dim lasNull() As String
        ReDim lasNull(0)
        lasNull(0) = "tblUser"

        Dim lcm As New System.Data.SqlClient.SqlCommand("SELECT * FROM tblUser WITH(NOLOCK) WHERE UserCode = @username ")

        lcm.Parameters.Add("@username", System.Data.SqlDbType.VarChar, 50).Value = pUserName.Trim()


        _PTGDB.LoadDataSet(lcm, lds, lasNull, False)

        lptuUser.SetUserInfoFromDatasetExcise(lds)


        ' RoleID is known only after SetUserInfoFromDatasetExcise, so rights are loaded
        ' afterwards.
        lptuUser.Rights = LoadRoleRights(lptuUser.RoleID)
        lptuUser.GetClientKey()
        lptuUser.Password = ""

        If pbSetCurrentUser Then
            _CurrentUser = lptuUser
            _PTGDB.CurrentUser = lptuUser
        End If

        Return lptuUser
    End Function

    ''' <summary>
    ''' Same as GetUserInfoExcise, but with the Dratarel column list and no NOLOCK hint.
    ''' </summary>
    <Obsolete("This is to be used only for Dratarel.")> _
    Public Function GetUserInfoDratarel(ByVal pUserName As String, Optional ByVal pbSetCurrentUser As Boolean = True) As ElvaRo.FENRIZAUser
        Dim lptuUser As New ElvaRo.FENRIZAUser
        Dim lds As New System.Data.DataSet
        Dim lasNull() As String
        ReDim lasNull(0)
        lasNull(0) = "tblUser"

        Dim lcm As New System.Data.SqlClient.SqlCommand("SELECT UserID, UserCode, Active, UserName, Password, RoleId, UserStatus, UserType FROM tblUser WHERE UserCode = @username ")

        lcm.Parameters.Add("@username", System.Data.SqlDbType.VarChar, 50).Value = pUserName.Trim()


        _PTGDB.LoadDataSet(lcm, lds, lasNull, False)

        lptuUser.SetUserInfoFromDatasetDratarel(lds)


        lptuUser.Rights = LoadRoleRights(lptuUser.RoleID)
        lptuUser.GetClientKey()
        lptuUser.Password = ""

        If pbSetCurrentUser Then
            _CurrentUser = lptuUser
            _PTGDB.CurrentUser = lptuUser
        End If

        Return lptuUser
    End Function

#End Region

#Region " IDisposable Support "
    ''' <summary>
    ''' Set by the first Dispose so that later calls skip the cleanup.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is never checked, so the same cleanup runs however Dispose is
        ' reached.
        If Not Me.disposedValue Then
            If _CurrentUser IsNot Nothing Then
                ' Disposes the user this instance holds, which can be the same object that was
                ' given to the database's CurrentUser.
                _CurrentUser.Dispose()
            End If
            _CurrentUser = Nothing
            ' Clears the thread's shared slot, not just this instance's view, so every
            ' UserSecurity on this thread needs SetDB again before it touches the database.
            _PTGDB = Nothing
        End If
        Me.disposedValue = True
    End Sub

    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Tells the runtime not to run a finalizer for this object; the class itself declares
        ' none.
        GC.SuppressFinalize(Me)
    End Sub

#End Region
End Class
