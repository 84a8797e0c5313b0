Imports FENRIZA.Court.Business

''' <summary>
''' A transaction made with the name, address and cashier constructor of cTransaction and saved
''' by it (the default save flag), through the FakeSqlServer on 127.0.0.1: the cashier given is
''' stored on the new transaction row.
''' </summary>
Public Class TransactionCashierTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub TheCashierGivenIsSavedWithTheTransaction()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    RowTables.AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))

    Dim t As New cTransaction(g.Database, g, "DOE, JANE", "1 MAIN ST", "", "SPRINGFIELD", "UT", "84000", 42)

    Dim insert = Assert.Single(_srv.Calls, Function(c) c.Text.StartsWith("INSERT INTO tblTransaction ", StringComparison.OrdinalIgnoreCase))
    Assert.Equal(42, CInt(insert.Values("@CashierByUserID")))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
