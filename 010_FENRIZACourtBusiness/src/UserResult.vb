Option Explicit On

''' <summary>
''' Objects that contains user query information
''' </summary>
Public Class UserResult

    ''' <summary>
    ''' This starts empty rather than Nothing, so an unset login needs no null check.
    ''' </summary>
    Public Property UserLogin As String = String.Empty

    Public Property QueryID As Integer = 0

End Class
