''' <summary>
''' Holds one field's name, question text, type name and value, ordered by Sequence.
''' </summary>
Public Class cAttribute
    Implements IDisposable

#Region "properties"

    Public Property Sequence() As Int32 = 0
    Public Property FieldName() As String = String.Empty
    Public Property FieldQuestion() As String = String.Empty
    Public Property ObjectType() As String = String.Empty
    Public Property Value() As Object = Nothing

#End Region

#Region "Methods"

    ''' <summary>
    ''' Value is cleared on the first call whether or not disposing is True. Later calls only set
    ''' the flag again.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                'Not Used Yet
            End If
            Me.Value = Nothing
        End If
        Me.disposedValue = True
    End Sub

#End Region

#Region " IDisposable Support "
    Private disposedValue As Boolean ' To detect redundant calls

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
