Option Explicit On

''' <summary>
''' Objects that contains changed fee information
''' </summary>
Public Class ChangedFeeResult

    Public Property CaseFeeID As Integer

    Public Property CaseID As Integer

    ''' <summary>
    ''' With no initializer this stays Nothing until set, unlike UserResult.UserLogin.
    ''' </summary>
    Public Property CaseNumber As String

End Class
'ChangedFeeResult class
