''' <summary>
''' Holds up to five rows of attorney text, each pairing an appellant side with an appellee side,
''' with every side starting as an empty string.
''' </summary>
<Serializable()> _
Public Class AttorneyGridLines

    Public Sub New()

    End Sub

    Public Property AppellantSide1() As String = String.Empty
    Public Property AppelleeSide1() As String = String.Empty
    Public Property AppellantSide2() As String = String.Empty
    Public Property AppelleeSide2() As String = String.Empty
    Public Property AppellantSide3() As String = String.Empty
    Public Property AppelleeSide3() As String = String.Empty
    Public Property AppellantSide4() As String = String.Empty
    Public Property AppelleeSide4() As String = String.Empty
    Public Property AppellantSide5() As String = String.Empty
    Public Property AppelleeSide5() As String = String.Empty

    ''' <summary>
    ''' Decides the row count from the fourth pair only. For example, AppellantSide4 = "  " and
    ''' AppelleeSide4 = "" trim to empty and give 4, while text in either fourth side gives 5.
    ''' </summary>
    Public Function RowsToAdd() As Integer
        If AppellantSide4.Trim.Length = 0 AndAlso AppelleeSide4.Trim.Length = 0 Then
            Return 4
        Else
            Return 5
        End If
    End Function

End Class
