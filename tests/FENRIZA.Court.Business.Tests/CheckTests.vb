Imports FENRIZA.Court.Business

''' <summary>
''' Check writing: the mailing block and the amount line printed on a check.
''' </summary>
Public Class CheckTests

  <Fact>
  Public Sub TheMailingBlockLeavesOutAnEmptySecondAddressLine()
    Dim ck As New cCheck(Nothing, Nothing, 0, "JANE DOE", "1 MAIN ST", "", "SPRINGFIELD", "FL", "32000")
    Dim nl As String = Environment.NewLine
    Assert.Equal("JANE DOE" & nl & "1 MAIN ST" & nl & "SPRINGFIELD, FL 32000" & nl, ck.MailingInformation)
  End Sub

  <Fact>
  Public Sub TheAmountLineSpellsTheAmountInCapitals()
    Dim ck As New cCheck(Nothing, Nothing, 0, "JANE DOE", "1 MAIN ST", "", "SPRINGFIELD", "FL", "32000")
    ck.CheckAmount = 125.5D
    Assert.StartsWith("ONE HUNDRED TWENTY FIVE DOLLARS & FIFTY C", ck.CheckText)
  End Sub
End Class
