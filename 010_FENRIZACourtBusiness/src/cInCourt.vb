Public Class cInCourt
    Implements IDisposable

    ''' <summary>
    ''' Both fields take the shared globals and database from CourtDataLayer when the object is
    ''' constructed.
    ''' </summary>
    Private _globals As cGlobal = FENRIZA.Court.Business.CourtDataLayer.GlobalsShared
    Private _db As SharedRemoting.FENRIZADataBase = FENRIZA.Court.Business.CourtDataLayer.DataBaseShared



#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' No resources are held, so disposing only sets the flag, and repeat calls change nothing
        ' else.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
