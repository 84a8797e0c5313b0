''' <summary>
''' Tracks one evidence item for purging; RetentionDate defaults to Date.MinValue and documentation
''' starts incomplete.
''' </summary>
Public Class PurgeEvidence

    Public Property EvidenceID As Integer = 0

    Public Property Description As String = String.Empty

    Public Property RetentionDate As Date = Nothing

    Public Property PurgeDocumentationComplete As Boolean = False

End Class
