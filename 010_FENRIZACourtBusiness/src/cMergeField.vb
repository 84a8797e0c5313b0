''' <summary>
''' Data holder for a table name, field name, from/to party IDs and source table IDs, each
''' defaulting to empty, zero or a new list.
''' </summary>
Public Class cMergeField
    Public Property TableName As String = ""
    Public Property Fieldname As String = ""
    Public Property ChangedFromPartyID As Integer = 0
    Public Property ChangedToPartyID As Integer = 0
    Public Property SourceTableIDs As List(Of Integer) = New List(Of Integer)
End Class
