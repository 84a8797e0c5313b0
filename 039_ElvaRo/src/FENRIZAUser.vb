Imports System.Text

''' <summary>
''' BinaryFormatter in Serialization.SerializeObject needs this attribute. Everything held in Rights
''' and Tag must be serializable as well, or serialization throws.
''' </summary>
<Serializable()> Public Class FENRIZAUser
    Implements IDisposable

    ' party ID is for all, this can be regardless of party type
    ' ie AUI_Party.PartyID = AUI_Employee.EmployeeID = AUI_Customer.CustomerID etc.
    Private _PartyID As Integer = 0                            ' if it is -1 then it's considered abstract, it started with the users table AUI_Users.ID


#Region "Fields for comparing user objects in memory"

    Private _SessionID As Guid = Guid.NewGuid()                 ' The session ID is assigned at runtime for the instance, using CheckOutInstance uses this 
    Private _Authenticated As Boolean = False                       ' Whether or not the user is allowed access within the CURRENT session


    ' AUI_users.UserName
    Private _UserCode As String = "_Anon"                          ' This is a user login or other arbitrary code
    ' AUI_Party.PartyName
    Private _UserName As String = "Anonymous User"                           ' This used to be in AUI_Employee but then Employee will need to be a subClass;
    ' AUI_users.UserPassword
    Private _Password As String = ""                           ' the plain text password, NOTHING is stored in memory when appropriate
    ' AUI_Roles.RoleName
    Private _UserType As String = "Anon"                           ' an arbitrary type for the user
    Private _AppKey As String = ""                             ' if we want to implement app keys in the future
    ''' <summary>
    ''' A value of -1 marks a day that was never set.
    ''' </summary>
    Private _AppKeyDay As Integer = -1                          ' this will be todays UTC day and is generated or read from the database.
    ' AUI_users.UserStatus
    Private _WebAdmin As Boolean = False
    Private _WebReport As Boolean = False
    Private _Active As Boolean = False
    ''' <summary>
    ''' This is Nothing until loaded or assigned.
    ''' </summary>
    Private _UserStatus As String               ' has sql default of P for "Pending"
    Private _IsSubUser As Boolean = False ' this will be used to determine if this user's user ID and parent ID are different
    Private _ParentId As Integer = 0
#End Region

    Public Function IsEmployee() As Boolean
        Dim bRet As Boolean = False
        ' Both tests are trimmed and case-insensitive. Or does not short-circuit, so UserType and
        ' UserName are both read and neither may be Nothing.
        If UserType.Trim.ToLower = "admin" Or UserName.Trim.ToLower = "administratorcashcreditmanager" Then
            bRet = True
        End If
        Return bRet
    End Function

    ' this is used for tracking logins and logouts how long people are onN
    Public Property LoginHistoryID As Integer = 0

    Public Property IsSubUser As Boolean
        Get
            Return _IsSubUser
        End Get
        Set(ByVal value As Boolean)
            _IsSubUser = value
        End Set
    End Property

    Public Property PartyTrackerID As Integer = 0

    Public Property Tag As Object = Nothing

    Public Property ParentId As Integer
        Get
            Return _ParentId
        End Get
        Set(ByVal value As Integer)
            _ParentId = value
        End Set
    End Property

    Public Property Rights As FENRIZARights


    Public Function UserCourtTypes(Optional ByVal pbIncludeSingleQuotes As Boolean = True) As String()
        Dim lcsDelim As String = "'"
        If pbIncludeSingleQuotes = False Then
            lcsDelim = String.Empty
        End If
        Dim sRet As String = String.Empty
        Dim fenrizaRt As FENRIZARight = Nothing
        ' Rights must be assigned before calling, and not after Dispose, because Count is read on
        ' it. Only CanUpdate rights in the court type category are listed.
        For idx As Integer = 0 To _Rights.Count - 1
            fenrizaRt = _Rights(idx)
            If Not fenrizaRt Is Nothing Then
                If String.Compare(fenrizaRt.RightCategory, "CaseManagement.CourtTypes", True) = 0 Then
                    If fenrizaRt.CanUpdate = True Then
                        ' we're just going to make a real simple string for us, then take that string and split it into an array.
                        sRet = sRet & String.Format("{0}{1}{2}{3}", IIf(sRet.Length = 0, "", "~").ToString, lcsDelim, Replace(fenrizaRt.RightName, "AccessCourtType_", ""), lcsDelim)
                    End If
                End If
            End If
        Next

        ' Split on an empty string gives one empty element, not an empty array, so a user with no
        ' matching rights gets {""}. A "~" inside a right name would split it into two items.
        Return Split(sRet, "~")

    End Function

    Public Function UserCourtTypesCanCreate(Optional ByVal pbIncludeSingleQuotes As Boolean = True) As String()
        Dim lcsDelim As String = "'"
        If pbIncludeSingleQuotes = False Then
            lcsDelim = String.Empty
        End If
        Dim sRet As String = String.Empty
        Dim fenrizaRt As FENRIZARight = Nothing
        ' Same as UserCourtTypes, but it keys on CanAdd instead of CanUpdate.
        For idx As Integer = 0 To _Rights.Count - 1
            fenrizaRt = _Rights(idx)
            If Not fenrizaRt Is Nothing Then
                If String.Compare(fenrizaRt.RightCategory, "CaseManagement.CourtTypes", True) = 0 Then
                    If fenrizaRt.CanAdd = True Then
                        ' we're just going to make a real simple string for us, then take that string and split it into an array.
                        sRet = sRet & String.Format("{0}{1}{2}{3}", IIf(sRet.Length = 0, "", "~").ToString, lcsDelim, Replace(fenrizaRt.RightName, "AccessCourtType_", ""), lcsDelim)
                    End If
                End If
            End If
        Next

        Return Split(sRet, "~")

    End Function


    Public Function UserCourtTypesCanCreateOrCopyTo(Optional ByVal pbIncludeSingleQuotes As Boolean = True) As String()
        Dim lcsDelim As String = "'"
        If pbIncludeSingleQuotes = False Then
            lcsDelim = String.Empty
        End If
        Dim sRet As String = String.Empty
        Dim fenrizaRt As FENRIZARight = Nothing
        For idx As Integer = 0 To _Rights.Count - 1
            fenrizaRt = _Rights(idx)
            If Not fenrizaRt Is Nothing Then
                If String.Compare(fenrizaRt.RightCategory, "CaseManagement.CourtTypes", True) = 0 Then
                    If fenrizaRt.CanAdd = True Then
                        ' we're just going to make a real simple string for us, then take that string and split it into an array.
                        sRet = sRet & String.Format("{0}{1}{2}{3}", IIf(sRet.Length = 0, "", "~").ToString, lcsDelim, Replace(fenrizaRt.RightName, "AccessCourtType_", ""), lcsDelim)
                    End If
                End If
            End If
        Next

        ' Copy-to entries follow all create entries. A type granted by both is listed once, in its
        ' create position.
        For idx As Integer = 0 To _Rights.Count - 1
            fenrizaRt = _Rights(idx)
            If Not fenrizaRt Is Nothing Then
                If String.Compare(fenrizaRt.RightCategory, "CaseManagement.CourtTypes.CopyTo", True) = 0 Then
                    If fenrizaRt.CanAccess = True Then
                        ' we're just going to make a real simple string for us, then take that string and split it into an array.
                        If Not ("~" & sRet & "~").Contains("~" & lcsDelim & Replace(fenrizaRt.RightName, "CanCopyToCourtType_", "") & lcsDelim & "~") Then
                            sRet = sRet & String.Format("{0}{1}{2}{1}", IIf(sRet.Length = 0, "", "~"), lcsDelim, Replace(fenrizaRt.RightName, "CanCopyToCourtType_", ""))
                        End If
                    End If

                End If
            End If
        Next

        Return Split(sRet, "~")

    End Function

    Public Function UserCaseTypesCanCreate(Optional ByVal pbIncludeSingleQuotes As Boolean = True) As String()
        Dim lcsDelim As String = "'"
        If pbIncludeSingleQuotes = False Then
            lcsDelim = String.Empty
        End If
        Dim sRet As String = String.Empty
        Dim fenrizaRt As FENRIZARight = Nothing
        ' Case type names lose the "AccessCaseType_" prefix. Only CanAdd rights are listed.
        For idx As Integer = 0 To _Rights.Count - 1
            fenrizaRt = _Rights(idx)
            If Not fenrizaRt Is Nothing Then
                If String.Compare(fenrizaRt.RightCategory, "CaseManagement.CaseTypes", True) = 0 Then
                    If fenrizaRt.CanAdd = True Then
                        ' we're just going to make a real simple string for us, then take that string and split it into an array.
                        sRet = sRet & String.Format("{0}{1}{2}{3}", IIf(sRet.Length = 0, "", "~").ToString, lcsDelim, Replace(fenrizaRt.RightName, "AccessCaseType_", ""), lcsDelim)
                    End If
                End If
            End If
        Next

        Return Split(sRet, "~")


    End Function

    Public Function UserCaseTypesCanCreateOrCopyTo(Optional ByVal pbIncludeSingleQuotes As Boolean = True) As String()
        Dim lcsDelim As String = "'"
        If pbIncludeSingleQuotes = False Then
            lcsDelim = String.Empty
        End If
        Dim sRet As String = String.Empty


        Dim fenrizaRt As FENRIZARight = Nothing
        For idx As Integer = 0 To _Rights.Count - 1
            fenrizaRt = _Rights(idx)
            If Not fenrizaRt Is Nothing Then
                If String.Compare(fenrizaRt.RightCategory, "CaseManagement.CaseTypes", True) = 0 Then
                    If fenrizaRt.CanAdd = True Then
                        ' we're just going to make a real simple string for us, then take that string and split it into an array.
                        sRet = sRet & String.Format("{0}{1}{2}{3}", IIf(sRet.Length = 0, "", "~").ToString, lcsDelim, Replace(fenrizaRt.RightName, "AccessCaseType_", ""), lcsDelim)
                    End If
                End If
            End If
        Next

        ' Same merge as the court type version. Copy-to names lose "CanCopyToCaseType_", and any
        ' already listed are skipped.
        For idx As Integer = 0 To _Rights.Count - 1
            fenrizaRt = _Rights(idx)
            If Not fenrizaRt Is Nothing Then
                If String.Compare(fenrizaRt.RightCategory, "CaseManagement.CaseTypes.CopyTo", True) = 0 Then
                    If fenrizaRt.CanAccess = True Then
                        ' we're just going to make a real simple string for us, then take that string and split it into an array.
                        If Not ("~" & sRet & "~").Contains("~" & lcsDelim & Replace(fenrizaRt.RightName, "CanCopyToCaseType_", "") & lcsDelim & "~") Then
                            sRet = sRet & String.Format("{0}{1}{2}{1}", IIf(sRet.Length = 0, "", "~"), lcsDelim, Replace(fenrizaRt.RightName, "CanCopyToCaseType_", ""))

                        End If
                    End If

                End If
            End If
        Next
        Return Split(sRet, "~")


    End Function


    ' This will set the base necessary fields that came from the database
    Public Function SetUserInfoFromDataset(ByVal pdsIn As DataSet) As Boolean
        ' Only the first row of the first table is read. With no rows, nothing is changed. A
        ' dataset without tables fails before the Try, so that error is not wrapped.
        If pdsIn.Tables(0).Rows.Count > 0 Then
            Dim drUser As DataRow = pdsIn.Tables(0).Rows(0)
            ' A missing column raises inside the Try and is rethrown with this message, with the
            ' original kept as the inner exception.
            Try
                ' this may not be the correct user but based on who authenticated me and such it will be. 
                ' Obviously we do not load users if they can't log in.
                Active = Conversion.CBoolFromObj(drUser("UserActive"))


                Dim sFirstName As String = StringUtils.GetString(drUser("FirstName"), "")
                Dim sLastName As String = StringUtils.GetString(drUser("LastOrBusinessName"), "")
                Dim sMiddleName As String = StringUtils.GetString(drUser("MiddleName"), "")
                Dim sSuffix As String = StringUtils.GetString(drUser("SuffixName"), "")


                ' A comma is added only when some other name part exists. With last L, first F, no
                ' middle and suffix S, the result is "L, F S". With only a last name, it is just
                ' "L".
                If StringUtils.GetString(drUser("FirstName"), "") = String.Empty AndAlso sMiddleName = String.Empty AndAlso sSuffix = String.Empty Then
                    _UserName = sLastName

                Else
                    _UserName = sLastName & ", " & ((sFirstName & " " & sMiddleName).Trim & " " & sSuffix).Trim
                End If
                Password = StringUtils.GetString(drUser("UserPassword"), "")
                RoleID = Conversion.CIntFromObj(drUser("UserRoleID"))
                UserLogin = StringUtils.GetString(drUser("UserLogin"), "")
                ' The result is True once a row is loaded; failure is reported through the
                ' exception.
                PartyID = Conversion.CIntFromObj(drUser("PartyID"))
                SetUserInfoFromDataset = True

            Catch ex As Exception
                Throw New Exception("FENRIZAUser Class could not be initialized, make sure table exists, and fields needed exist! " & ex.Message, ex)
            End Try

        End If


    End Function


    ' This will set the base necessary fields that came from the database
    <Obsolete("This is to be used only for Excise and Dratarel.")>
    Public Function SetUserInfoFromDatasetExcise(ByVal pdsIn As DataSet) As Boolean
        If pdsIn.Tables(0).Rows.Count > 0 Then
            Dim drUser As DataRow = pdsIn.Tables(0).Rows(0)
            Try
                ' this may not be the correct user but based on who authenticated me and such it will be. 
                ' Obviously we do not load users if they can't log in.
                Active = Conversion.CBoolFromObj(drUser("Active"))
                Password = StringUtils.GetString(drUser("Password"), "")
                UserName = StringUtils.GetString(drUser("UserName"), "")
                RoleID = Conversion.CIntFromObj(drUser("RoleID"))
                UserCode = StringUtils.GetString(drUser("UserCode"), "")
                UserID = Conversion.CIntFromObj(drUser("UserID"))
                UserStatus = StringUtils.GetString(drUser("UserStatus"), "")
                UserType = StringUtils.GetString(drUser("UserType"), "")
                ParentId = Conversion.CIntFromObj(drUser("ParentUserID"))
                ' IsSubUser is only ever set to True here. A value of True left from earlier stays
                ' when the row has no distinct parent.
                If UserID <> ParentId Then
                    If ParentId > 0 Then
                        IsSubUser = True
                    End If
                End If
                SetUserInfoFromDatasetExcise = True

            Catch ex As Exception
                Throw New Exception("FENRIZAUser Class could not be initialized, make sure table exists, and fields needed exist! " & ex.Message, ex)
            End Try

        End If


    End Function

    ' This will set the base necessary fields that came from the database
    <Obsolete("This is to be used only for Excise and Dratarel.")>
    Public Function SetUserInfoFromDatasetDratarel(ByVal pdsIn As DataSet) As Boolean
        If pdsIn.Tables(0).Rows.Count > 0 Then
            Dim drUser As DataRow = pdsIn.Tables(0).Rows(0)
            Try
                ' this may not be the correct user but based on who authenticated me and such it will be. 
                ' Obviously we do not load users if they can't log in.
                Active = Conversion.CBoolFromObj(drUser("Active"))
                Password = StringUtils.GetString(drUser("Password"), "")
                UserName = StringUtils.GetString(drUser("UserName"), "")
                ' CInt of an empty string throws, so a null RoleID or UserID ends in the
                ' ApplicationException below, not in Exception as in the other loaders.
                RoleID = CInt(StringUtils.GetString(drUser("RoleID"), ""))
                UserCode = StringUtils.GetString(drUser("UserCode"), "")
                UserID = CInt(StringUtils.GetString(drUser("UserID"), ""))
                UserStatus = StringUtils.GetString(drUser("UserStatus"), "")
                UserType = StringUtils.GetString(drUser("UserType"), "")
                SetUserInfoFromDatasetDratarel = True

            Catch ex As Exception
                Throw New ApplicationException("FENRIZAUser Class could not be initialized, make sure table exists, and fields needed exist! " & ex.Message, ex)
            End Try

        End If


    End Function

    ''' <summary>
    ''' UserID and PartyID share _PartyID, so setting either one changes both.
    ''' </summary>
    <Obsolete("This is to be used only for Excise and Dratarel.")>
    Public Property UserID As Integer
        Get
            Return _PartyID
        End Get
        Set(ByVal value As Integer)
            _PartyID = value
        End Set
    End Property

    Public Property PartyID As Integer
        Get
            Return _PartyID
        End Get
        Set(ByVal value As Integer)
            _PartyID = value
        End Set
    End Property

#Region "Public Accessors"


    ' The session ID is assigned at runtime and used to lookup a user object
    Public Property SessionID As Guid
        Get
            Return _SessionID
        End Get
        Set(ByVal value As Guid)
            _SessionID = value
        End Set
    End Property

    ' account has been authenticated
    Public Property Authenticated As Boolean
        Get
            Return _Authenticated
        End Get
        Set(ByVal value As Boolean)
            _Authenticated = value
        End Set
    End Property

    Public Property RoleID As Integer

    ' We made sure to use UserCode to differentiate it from UserName so we don it have to distinguish between a display unmique name and a distinguished unique name
    ' this is basically their agent or pts_user_login
    <Obsolete("This is to be used only for Excise and Dratarel.")>
    Public Property UserCode As String
        Get
            Return _UserCode
        End Get
        Set(ByVal value As String)
            _UserCode = value
        End Set
    End Property

    ' this basically is the login name for the account AUI_users.Login
    Public Property UserLogin As String
        Get
            Return _UserCode
        End Get
        Set(ByVal value As String)
            _UserCode = value
        End Set
    End Property


    ' This is actually the party name goes here.
    Public Property UserName As String
        Get
            Return _UserName
        End Get
        Set(ByVal value As String)
            _UserName = value
        End Set
    End Property

    ' this is the users password, we should store these encrypted
    Public Property Password As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property

    ' we'll use this as the RoleName for now.  later we could do some logic and make it a type
    ' that we need to do some crazy logic in the rights class to figure out based on description
    Public Property UserType As String
        Get
            Return _UserType
        End Get
        Set(ByVal value As String)
            _UserType = value
        End Set
    End Property

    ' client server keys is nonsensical , what are we even doing?
    Public Property AuthClientKey As String

    ' this needs to be implemented, an auth key should be assigned when the user logsin on the server side and
    ' passed back to the client who stores it locally in some program dir. The client will pass the information
    ' back to authenticate using a thing we'll call authcode.
    Public Property AuthServerKey As String

    Public Function GetClientKey() As String
        ' The encrypted text joins PartyID, machine name and password with Chr(250), so the key
        ' differs per machine and changes with the password. The result is also stored in
        ' AuthClientKey.
        Dim sRet As String = Encryption.EncryptTripleDES(PartyID.ToString & Chr(250) & My.Computer.Name & Chr(250) & Password)
        AuthClientKey = sRet
        Return sRet
    End Function

    Public Function GetAuthAppReq() As String

        ' UTC keeps the value the same whatever the server time zone.
        Dim dtNow As DateTime = Now.ToUniversalTime

        ' Day, month and year are joined unpadded with no separators, so day 3 of month 7 gives
        ' "37" followed by the four-digit year.
        Dim sRet As String = PartyID.ToString & Chr(250) & dtNow.Day & dtNow.Month & dtNow.Year
        Return sRet
    End Function

    ' will do nothing just yet.
    Public Property AppKey As String
        Get
            Return _AppKey
        End Get
        Set(ByVal value As String)
            _AppKey = value
        End Set
    End Property

    ' day appkey was set basically what day this was set in relation to 1.1.1970, 
    Public Property AppKeyDay As Integer
        Get
            Return _AppKeyDay
        End Get
        Set(ByVal value As Integer)
            _AppKeyDay = value
        End Set
    End Property

    ' This will be used in the server part of PTS.  So that we can set a flag here indicating to any users
    ' that are not administrators or something that they are currently performing maintainence and will be 
    ' done shortly.
    Public Property WebAdmin As Boolean
        Get
            Return _WebAdmin
        End Get
        Set(ByVal value As Boolean)
            _WebAdmin = value
        End Set
    End Property

    ' again, used in the web page (server) to set whether or not a user can access web reports.
    Public Property WebReport As Boolean
        Get
            Return _WebReport
        End Get
        Set(ByVal value As Boolean)
            _WebReport = value
        End Set
    End Property

    ' the name is fairly missleading, I know, active will suggest that the user can actually use the system,
    ' and in PTS, this is not the case.  Active is the equivelant of saying this person has been cleared
    ' to use the system by createing an account and was verified.
    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
        End Set
    End Property

    ' this will be at default Pending which then can be changed to approved if neededi
    Public Property UserStatus As String
        Get
            Return _UserStatus
        End Get
        Set(ByVal value As String)
            _UserStatus = value
        End Set
    End Property


    ''' <summary>
    ''' Identity fields and InstanceID are copied, so both objects then report the same InstanceID.
    ''' Password, SessionID, Authenticated, Rights, Tag, keys, WebAdmin and WebReport are not
    ''' copied. pIn must not be Nothing.
    ''' </summary>
    Public Sub CopyFromUser(ByVal pIn As FENRIZAUser)
        _UserCode = pIn.UserLogin
        _PartyID = pIn.PartyID
        _UserType = pIn.UserType
        _UserStatus = pIn.UserStatus

        _UserName = pIn.UserName
        _Active = pIn.Active
        _RoleID = pIn.RoleID
        _IsSubUser = pIn.IsSubUser
        _ParentId = pIn.ParentId

        _LoginHistoryID = pIn.LoginHistoryID
        _InstanceID = pIn.InstanceID
    End Sub
#End Region

    ' need this for compiling because I am lazy.  We should probably just check the usercode field in the inherited class
    ' but we want to distinguish users which are abstracted both by 
    ' IE as a customer who is a depositor or a customer who is a payee via FK_PARTYiD
    Public Function IsAnon() As Boolean
        Return UserLogin = "_Anon"
    End Function

    Public Sub New()


    End Sub

    ''' <summary>
    ''' This is a fresh value per instance. CopyFromUser overwrites it, and Dispose sets it to
    ''' Nothing.
    ''' </summary>
    Private _InstanceID As String = System.Guid.NewGuid.ToString

    Public ReadOnly Property InstanceID As String
        Get
            Return _InstanceID
        End Get
    End Property

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then


            ' Assigning Nothing to a Guid gives Guid.Empty.
            _SessionID = Nothing
            If _Rights IsNot Nothing Then
                ' Clear empties the collection itself, so any other holder of the same Rights
                ' object sees it empty too.
                _Rights.Clear()
            End If
            _Rights = Nothing
            _Tag = Nothing
            _InstanceID = Nothing


        End If
        ' The flag makes a second Dispose call do nothing.
        Me.disposedValue = True
    End Sub

    Private disposedValue As Boolean ' 'To detect redundant calls
    Public Sub Dispose() Implements IDisposable.Dispose
        ' 'Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)

    End Sub

End Class
