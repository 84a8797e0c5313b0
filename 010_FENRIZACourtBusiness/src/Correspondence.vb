''' <summary>
''' Holds one dated correspondence entry; unset values stay 1 January 1900 or empty strings.
''' </summary>
Public Class Correspondence
    Public Property ActionDate As Date = CDate("1/1/1900")
    Public Property County As String = ""
    Public Property State As String = ""
    Public Property CitationNumber As String = ""
    Public Property Description As String = ""
End Class 'Correspondence
