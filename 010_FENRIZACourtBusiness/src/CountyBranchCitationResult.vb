''' <summary>
''' Holds one CountyBranchCode string, which stays Nothing until assigned; it has no logic.
''' </summary>
Public Class CountyBranchCitationResult
    Public Property CountyBranchCode As String
End Class
