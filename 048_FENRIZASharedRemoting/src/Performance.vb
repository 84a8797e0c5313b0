''' <summary>
''' Process-wide singleton map from string keys to string values, reached through Instance; every
''' member locks on that single instance so concurrent callers see consistent entries.
''' </summary>
Friend NotInheritable Class Performance
    Private _fields As Dictionary(Of String, String)

    Private Shared ReadOnly _instance As New FENRIZA.SharedRemoting.Performance

    Private Sub New()
        _fields = New Dictionary(Of String, String)
    End Sub
    Public Function Contains(ByVal key As String) As Boolean
        SyncLock _instance
            Return Me._fields.ContainsKey(key)
        End SyncLock
    End Function
    Public Function GetFields(ByVal key As String) As String
        SyncLock _instance
            ' A missing key throws KeyNotFoundException, so check Contains first.
            Return Me._fields(key)
        End SyncLock
    End Function
    Public Sub AddField(ByVal key As String, ByVal val As String)

        SyncLock _instance

            ' The first value stored for a key is kept, and later adds for that key are ignored.
            If Not Me._fields.ContainsKey(key) Then
                Me._fields.Add(key, val)
            End If
        End SyncLock
    End Sub

    Public Shared Function Instance() As FENRIZA.SharedRemoting.Performance
        Return _instance
    End Function
End Class
