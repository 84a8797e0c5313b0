' Provides the collection and row class for parties that have a login. The collection loads every
' login, rejects any party whose UserLogin is blank and builds a user's display string from a
' party ID. The row class adds salted password hashing and lookups by login. Disposing the
' collection releases each party through the global object's CloseGlobalParty before clearing.
' Neither class implements the sub-party interfaces or a type code.
Option Strict On
Option Explicit On
Imports System.Collections.ObjectModel
Imports System.Data.Common
Imports FENRIZA.Shared
Imports FENRIZA.Shared.Utilities
Imports FENRIZA.SharedRemoting
Imports BMDLLib
<System.ComponentModel.Description("Stores party information.  Parties can be either a plaintiff or a defendant. - Collection of cParty objects for tblParty Table")> _
Public Class cPartyUsers
    Inherits cParties

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Returns the name and the login; for example, UserName Front Desk with login fdesk gives
    ''' "Front Desk (fdesk)". When the lookup yields Nothing, psUnknown is returned.
    ''' </summary>
    Public Function GetUserCodeString(ByVal piPartyId As Integer, ByVal psUnknown As String) As String
        Dim oParty As cPartyUser = CType(Me.Item(piPartyId), cPartyUser)
        If oParty Is Nothing Then Return psUnknown
        Return oParty.UserName + " (" + oParty.UserLogin + ")"
    End Function
    Public Function GetUserCodeString(ByVal piUserId As Integer) As String
        Return GetUserCodeString(piUserId, "(Unknown)")
    End Function


    Protected Overrides Function CreateTypeInstance() As cParty
        Return New cPartyUser(Me._DB_, Me._GlobalClass)
    End Function

    Public Overrides Overloads Function Load() As Integer
        Return LoadAllLogins()
    End Function

    Protected Overrides Function ValidateItemValid(ByVal pItem As cParty) As Boolean
        ' A login made only of whitespace counts as blank.
        If pItem.UserLogin.Trim = "" Then Throw New ApplicationException("Attempted to load/add a partyid (" + pItem.ID.ToString + ") that does not have a login.")
        Return True
    End Function

    Public Overrides Sub Dispose()
        Dim oParty As cParty
        For Each oParty In Me
            Me.GlobalClass.CloseGlobalParty(oParty)
        Next
        Me.Clear()
        MyBase.Dispose()
    End Sub

End Class
<System.ComponentModel.Description("Stores Bond Insurance information.  Parties can be either a plaintiff or a defendant. - Individual Row Class for the tblParty Table")> _
Public Class cPartyUser
    Inherits cParty

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Each call draws a fresh salt and returns it through priSaltValue, so the same password
    ''' hashes differently every time; the caller must store the salt with the hash to check the
    ''' password later.
    ''' </summary>
    Public Shared Function EncryptPassword(ByVal psPassword As String, ByRef priSaltValue As Integer) As String
        priSaltValue = Password.CreateRandomSalt()
        Dim oPassword As New Password(psPassword, priSaltValue)
        Return oPassword.ComputeSaltedHash()
    End Function

    Public ReadOnly Property UserName() As String
        Get
            Return MyBase.DisplayName
        End Get
    End Property


    Public Function LoadByUserLogin(ByVal psUserLogin As String) As Integer
        Return MyBase.LoadProcedure("win_PartyByUserLogin_2_4", "@UserLogin", psUserLogin)
    End Function

    ''' <summary>
    ''' Finds a party that has the given login but a PartyID other than piNotXID, which suits a
    ''' duplicate-login check when editing an existing user; the column list and table name come
    ''' from the base class.
    ''' </summary>
    Public Function LoadByUserLoginButNotXID(ByVal psUserLogin As String, ByVal piNotXID As Integer) As Integer
        Dim daCmd As DbCommand = MyBase._DB.GetCommand("SELECT " + MyBase.GetCSVListofDBFields + " FROM " + MyBase.GetTableName + " WITH (NOLOCK) WHERE UserLogin = @UserLogin AND PartyID <> @PartyID")
        daCmd.Parameters.Add(MyBase._DB.Param("UserLogin", psUserLogin))
        daCmd.Parameters.Add(MyBase._DB.Param("PartyID", piNotXID))
        Return MyBase.Load(daCmd)
    End Function

End Class
