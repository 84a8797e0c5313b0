''' <summary>
''' Carries the details for a notification: a case, a document count, the requested dates, the
''' recipient email, and subject, body and sender text. DateRequestedText turns the private date
''' list into readable text. Dispose empties that list and drops the case reference.
''' </summary>
Public Class VORNotification
    Implements IDisposable

    Public Property CaseObject As cCase = Nothing
    Public Property NumberDocs As Integer = 0
    Private Property DatesRequested As List(Of Date) = Nothing
    Public Property DateRequestedText As String
        Get
            Dim RequestText As String = String.Empty
            If DatesRequested Is Nothing Then
                Return String.Empty
            Else
                For i = 0 To DatesRequested.Count - 1
                    ' Joins dates into natural text. For three dates A, B and C: i=0 is below 1
                    ' and adds "A, "; i=1 is below 2 and adds "B and "; i=2 adds "C". The result
                    ' is "A, B and C". One date gives just that date, and an empty list gives an
                    ' empty string.
                    If i < DatesRequested.Count - 2 Then
                        RequestText &= DatesRequested.Item(i).ToShortDateString & ", "
                    ElseIf i < DatesRequested.Count - 1 Then
                        RequestText &= DatesRequested.Item(i).ToShortDateString & " and "
                    Else
                        RequestText &= DatesRequested.Item(i).ToShortDateString
                    End If
                Next i
                Return RequestText
            End If
        End Get
        Set(ByVal Value As String)

        End Set
    End Property 'Formatted Date Requested Text
    Public Property RequestedEmail As String = String.Empty
    Public Property Subject As String = String.Empty
    Public Property Body As String = String.Empty
    Public Property FromEmail As String = String.Empty
    Public Sub New(ByVal pcase As cCase, ByVal pNumberDocs As Integer, ByVal pDateRequested As List(Of Date), ByVal pRequestedEmail As String)
        CaseObject = pcase
        NumberDocs = pNumberDocs
        ' The caller's list is stored by reference, so the Clear in Dispose also empties the list
        ' the caller passed in.
        DatesRequested = pDateRequested
        RequestedEmail = pRequestedEmail
    End Sub

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If DatesRequested IsNot Nothing Then
                    DatesRequested.Clear()
                    DatesRequested = Nothing
                End If
                CaseObject = Nothing
            End If
        End If
        ' The flag is set after the first call, so any later Dispose call does nothing.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    Private disposedValue As Boolean ' To detect redundant calls


    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
