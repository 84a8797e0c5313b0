' Wraps one login history record and turns it into an English sentence. The sentence names the
' user, the host address, the login source and the creation time. The user is looked up through
' the global party-user collection.
Imports FENRIZA.SharedRemoting


''' <summary>
''' A single login history record
''' </summary>
Public Class cLoginHistory
    Inherits cBaseLoginHistory

    Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub 'New

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub 'New

#Region "Properties"
    Public Function GetEnglishDescription() As String
        Dim sReturn As New System.Text.StringBuilder
        ' UserId is resolved through GlobalClass.PartyUsers; when the lookup gives Nothing, the
        ' sentence quotes the raw ID instead.
        Dim myParty As cPartyUser = CType(GlobalClass.PartyUsers.Item(UserId), cPartyUser)
        If Not myParty Is Nothing Then
            sReturn.Append("The User (Party) " & myParty.UserLogin & " (" & myParty.UserName & ") modified this record.")
        Else
            sReturn.Append("The Party ID# " & UserId & " is unknown or deleted, however the record was modified.")
        End If
        ' CreateDate.ToString uses the current culture's date format.
        sReturn.Append(" They logged on from " & HostAddress & " with " & LoginSource & " at " & CreateDate.ToString)
        Return sReturn.ToString

    End Function
#End Region 'Properties


End Class 'cLoginHistory
