' Looks up the logins of other users who have a given case recorded in the active-case table,
' leaving out the requesting party. The constructor stores the connection string, case and party.
' GetOtherActiveCaseUsers then runs a parameterised query over a new connection and maps each
' returned row to a string with Dapper.
Imports System.Data.SqlClient
Imports System.Text
Imports FENRIZA.Shared.Dapper

Public Class CaseOtherActiveUsersChecker
    Public Property ConnectionString As String
    Public Property CaseID As Integer
    Public Property PartyID As Integer

    Public Sub New(ByVal pConnectionString As String, ByVal pCaseID As Integer, ByVal pPartyID As Integer)
        ConnectionString = pConnectionString
        CaseID = pCaseID
        PartyID = pPartyID
    End Sub

    Public Function GetOtherActiveCaseUsers() As List(Of String)
        Using lConn = New SqlConnection(ConnectionString)
            Dim lActiveUsersSQL = New StringBuilder()

            ' DISTINCT makes a user with several active-case rows for the same case appear only
            ' once.
            lActiveUsersSQL.AppendLine("SELECT DISTINCT p.UserLogin")
            lActiveUsersSQL.AppendLine("FROM tblUserActiveCase uac (NOLOCK)")
            lActiveUsersSQL.AppendLine("INNER JOIN tblParty p (NOLOCK) ON uac.CreateByUserID = p.PartyID")
            lActiveUsersSQL.AppendLine("WHERE uac.CaseID = @CaseID")
            lActiveUsersSQL.AppendLine("AND uac.CreateByUserID <> @PartyID")
            lActiveUsersSQL.AppendLine("ORDER BY p.UserLogin")

            ' Dapper binds the anonymous object's properties to @CaseID and @PartyID and maps the
            ' single selected column to String.
            Dim lUserLogins = lConn.Query(Of String)(lActiveUsersSQL.ToString(), New With {.CaseID = CaseID, .PartyID = PartyID})

            ' Returns Nothing only if the query result is Nothing. Otherwise it returns a list,
            ' which is empty when no other user matches.
            Return lUserLogins?.ToList()
        End Using
    End Function
End Class
