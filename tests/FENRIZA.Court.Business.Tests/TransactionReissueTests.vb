Imports FENRIZA.Court.Business

''' <summary>
''' A check transaction issued again to a new check account (cTransaction.ReIssueCheckTransaction
''' with the account's fee), saved through the FakeSqlServer on 127.0.0.1: the transfer payment
''' belongs to the new transaction, and its fee is stored as a NORMAL and a REVERSE detail.
''' </summary>
Public Class TransactionReissueTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub TheTransferPaymentAndANormalDetailGoToTheNewTransaction()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    RowTables.AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
    Dim original As New cTransaction(g.Database, g)
    original.TransactionID = 500

    Dim reissued As cTransaction = original.ReIssueCheckTransaction(12, 25D)

    Assert.Empty(original.TransactionPayments)
    Dim transfer As cTransactionPayment = Assert.Single(reissued.TransactionPayments)
    Assert.Equal(25D, transfer.PaymentAmount)
    Dim details = _srv.Calls.Where(Function(c) c.Text.StartsWith("INSERT INTO tblTransactionDetail", StringComparison.OrdinalIgnoreCase)).ToList()
    Assert.Equal({"NORMAL", "REVERSE"}, details.Select(Function(c) CStr(c.Values("@EntryType"))).ToArray())
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
