Imports FENRIZA.Court.Business

''' <summary>
''' A check paid out of a case holding account (cCaseHoldingAccount.CreateCheckTransaction), saved
''' through the FakeSqlServer on 127.0.0.1: the check account's fee is stored as a NORMAL and a
''' REVERSE detail, as the other check transactions store it.
''' </summary>
Public Class CaseHoldingAccountTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub TheCheckAccountFeeIsBookedAsANormalAndAReverseDetail()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    ' Each row inserted takes the next identity, so the saved details keep apart in their collection.
    AnswerNextIdentity(_srv, 1000)
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {
      {"FROM [tblFee] ", RowOf(GetType(cFee), New Dictionary(Of String, Object) From {{"FeeID", 7}})},
      {"FROM [tblPaymentType] ", RowOf(GetType(cPaymentType), New Dictionary(Of String, Object) From {{"PaymentTypeID", 4}, {"PaymentType", "HOLDACCOUNT"}})}})
    Dim account As New cCheckAccount(g.Database, g)
    account.FeeID = 7
    Dim ck As New cCheck(Nothing, Nothing, 0, "JANE DOE", "1 MAIN ST", "", "SPRINGFIELD", "FL", "32000")

    Call New cCaseHoldingAccount(g.Database, g).CreateCheckTransaction(ck, New cCheckDetail(g.Database, g), New cFee(g.Database, g), account, 25D)

    Dim details = _srv.Calls.Where(Function(c) c.Text.StartsWith("INSERT INTO tblTransactionDetail", StringComparison.OrdinalIgnoreCase) AndAlso CInt(c.Values("@FeeID")) = 7).ToList()
    Assert.Equal({"NORMAL", "REVERSE"}, details.Select(Function(c) CStr(c.Values("@EntryType"))).OrderBy(Function(s) s).ToArray())
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
