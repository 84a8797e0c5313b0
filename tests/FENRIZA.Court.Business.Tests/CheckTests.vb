Imports FENRIZA.Court.Business

''' <summary>
''' Check writing: the mailing block and the amount line printed on a check, and the approvals a
''' check combined into another takes along, and a reload of documents never read (through the FakeSqlServer on 127.0.0.1).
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

  <Fact>
  Public Sub DocumentsNeverReadCanBeReloaded()
    Dim ck As New cCheck(Nothing, Nothing, 0, "JANE DOE", "1 MAIN ST", "", "SPRINGFIELD", "FL", "32000")
    Assert.Null(Record.Exception(Sub() ck.ReloadDocuments()))
  End Sub

  <Fact>
  Public Sub ACombinedApprovalNamesTheCheckItCameFrom()
    Using srv As New FakeSqlServer()
      Dim g As cGlobal = SettingRows.DataLayer(srv).Globals
      ' Check 5 has one approval and no details; it is combined into check 7. Neither is printed.
      AnswerOthersEmpty(srv, New Dictionary(Of String, DataTable) From {
        {"FROM tblCheckApproval", RowOf(GetType(cCheckApproval), New Dictionary(Of String, Object) From {{"CheckApprovalID", 3}, {"CheckID", 5}})}})
      Dim source As cCheck = CheckOf(g, 5)
      Dim target As cCheck = CheckOf(g, 7)

      target.CombineCheckIntoThisCheck(source)

      Assert.StartsWith("COMBINED FROM CheckID=5,", source.CheckApprovals.Items(0).Comment)
    End Using
  End Sub

  Private Shared Function CheckOf(ByVal g As cGlobal, ByVal id As Integer) As cCheck
    Dim ck As New cCheck(g.Database, g)
    ck.SuppressDirty = True
    ck.CheckID = id
    ck.CheckNumber = "0"
    ck.SuppressDirty = False
    Return ck
  End Function
End Class
