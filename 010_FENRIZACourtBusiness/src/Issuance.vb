''' <summary>
''' Describes one license issuance; IssueDate reads as 1 January 1900 until it is assigned.
''' </summary>
Public Class Issuance
    Public Property LicenseTypeDescription As String = ""
    Public Property LicenseIssueTypeDescription As String = ""
    Public Property IssueDate As Date = "1/1/1900"
End Class
