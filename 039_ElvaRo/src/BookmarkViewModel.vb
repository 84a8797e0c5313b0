''' <summary>
''' Same members as IDratarelWinForm, but implementing one does not satisfy the other.
''' </summary>
Public Interface ICourtWinForm
    Function GetCurrentID() As Integer
    Function GetCurrentTableName() As String
End Interface
Public Interface IDratarelWinForm
    Function GetCurrentID() As Integer
    Function GetCurrentTableName() As String
End Interface
