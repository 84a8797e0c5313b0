''' <summary>
''' One validation message for one field. It holds no resources, so Dispose only records that it
''' ran.
''' </summary>
Public Class cValidationField
    Implements IDisposable

    Public Sub New()
    End Sub
    Public Sub New(ByVal field As String)
        FieldName = field

    End Sub

    Public Property Type As String
    Public Property ValidationLevel As ValidationLevel
    Public Property FieldName As String
    Public Property Message As String = String.Empty

#Region " IDisposable Support "


    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' There is nothing to release here. The flag only keeps repeat calls harmless.
        If Not Me.disposedValue Then
            Me.disposedValue = True
        End If
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Private disposedValue As Boolean ' To detect redundant calls
End Class
