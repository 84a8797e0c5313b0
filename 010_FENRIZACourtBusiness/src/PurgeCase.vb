''' <summary>
''' Tracks a case for purging; an unset RetentionDate equals Date.MinValue, and documentation starts
''' incomplete.
''' </summary>
Public Class PurgeCase

    Public Property CaseID As Integer = 0

    Public Property CaseNumber As String = String.Empty

    Public Property RetentionDate As Date = Nothing

    Public Property PurgeDocumentationComplete As Boolean = False

End Class
