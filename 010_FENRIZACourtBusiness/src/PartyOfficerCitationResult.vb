''' <summary>
''' Pairs a party ID with a display name, which starts as Nothing.
''' </summary>
Public Class PartyOfficerCitationResult
    Public Property PartyID As Integer
    Public Property DisplayName As String

End Class 'PartyOfficerCitationResult
