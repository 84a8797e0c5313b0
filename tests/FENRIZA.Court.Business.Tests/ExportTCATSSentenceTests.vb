Imports System.Reflection
Imports FENRIZA.Court.Business

''' <summary>
''' TCATS disposition court sentence (column 30): a sentence provision of 2 or 4 gives code 4, and
''' one of PE or PR gives probation code 3, when no stronger sentence rule matches.
''' </summary>
Public Class ExportTCATSSentenceTests

  ''' <summary>A disposition row with no confinement, licence, fine, probation or credit values and the given sentence provision 1.</summary>
  Private Shared Function CourtSentenceFor(ByVal provision As String) As String
    Dim t As New DataTable()
    For i As Integer = 0 To 71
      t.Columns.Add("c" & i.ToString, GetType(Object))
    Next
    Dim row As DataRow = t.NewRow()
    For i As Integer = 0 To 71
      row(i) = ""
    Next
    For Each i As Integer In {43, 44, 45, 47, 48, 49, 52, 53, 54, 56, 57, 58, 60, 61, 62, 64, 65, 66}
      row(i) = 0
    Next
    row(5) = 0D : row(19) = 0D
    row(67) = provision
    t.Rows.Add(row)
    Dim format As MethodInfo = GetType(cExportTCATS).GetMethod("FormatCourtSentence", BindingFlags.NonPublic Or BindingFlags.Static)
    format.Invoke(Nothing, New Object() {row})
    Return CStr(row(30))
  End Function

  <Fact>
  Public Sub ProvisionTwoGivesSentenceCodeFour()
    Assert.Equal("4", CourtSentenceFor("2"))
  End Sub

  <Fact>
  Public Sub ProvisionPRGivesProbationCodeThree()
    Assert.Equal("3", CourtSentenceFor("PR"))
  End Sub

End Class
