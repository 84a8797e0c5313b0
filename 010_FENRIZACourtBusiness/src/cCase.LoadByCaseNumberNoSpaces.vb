' Member of cCase that the e-filing site (013) calls.
Partial Public Class cCase

    ''' <summary>
    ''' Loads the case whose number, with the spaces taken out, equals the given number without spaces
    ''' (as LoadByCaseNumber, for numbers typed with other spacing).
    ''' </summary>
    Public Overridable Function LoadByCaseNumberNoSpaces(ByRef pCaseNumber As String) As Integer
        If String.IsNullOrWhiteSpace(pCaseNumber) Then Return 0
        Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields &
                " FROM " & Me.GetTableName & " WITH (NOLOCK) " &
                " WHERE REPLACE(CaseNumber, ' ', '') = @CaseNumber"
        Dim oCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sSQL)
        oCmd.Parameters.Add(MyBase._DB.Param("@CaseNumber", pCaseNumber.Replace(" ", "")))
        Return MyBase.Load(oCmd)
    End Function

End Class
