''' <summary>
''' Plain result holder whose fields default to allowing the action, with an empty message, zero
''' count and deletable dockets.
''' </summary>
Public Class AutoDocketResponse
    Public Allow As Boolean = True
    Public Message As String = ""
    Public Count As Integer = 0
    Public CanDeleteDockets As Boolean = True
End Class
