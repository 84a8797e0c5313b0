' Serializable holder for a fee's code, short description and ID, which start as empty strings and
' zero.
Imports System

<Serializable()> _
Public Class cFeeInfo

    Public Sub New()
        FeeCode = String.Empty
        FeeShortDescription = String.Empty
        FeeID = 0
    End Sub

    Public Property FeeCode As String
    Public Property FeeShortDescription As String
    Public Property FeeID As Integer

End Class
