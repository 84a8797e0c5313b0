''' <summary>
''' The two-argument constructor the eRecord service (011) calls: a single-threaded data layer on
''' the given connection string, as the service's other New CourtDataLayer(True, cs, False, 0) call.
''' </summary>
Partial Public Class CourtDataLayer

    Public Sub New(ByVal pBUserConnString As Boolean, ByVal psConnectionString As String)
        Me.New(pBUserConnString, psConnectionString, False)
    End Sub

End Class
