''' <summary>
''' Holds one PartyCode string, which stays Nothing until assigned; it has no logic.
''' </summary>
Public Class AgencyCitationResult
    Public Property PartyCode As String
End Class
