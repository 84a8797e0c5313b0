Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' The child rows of a transaction and of a transaction detail, read through FENRIZADataBase
''' against the FakeSqlServer on 127.0.0.1 before and after the key is set to another row.
''' </summary>
Public Class TransactionChildRowsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
  End Sub

  Private Function LastKey(ByVal table As String, ByVal param As String) As Integer
    Return Convert.ToInt32(_srv.Calls.Last(Function(c) c.Text.Contains("FROM " & table & " ")).Values(param))
  End Function

  <Fact>
  Public Sub DetailsAndPaymentsAreReadAgainForANewTransactionID()
    Dim t As New cTransaction(_db, Nothing)
    t.TransactionID = 5
    t.TransactionDetails.Count()
    t.TransactionPayments.Count()
    t.TransactionID = 6
    t.TransactionDetails.Count()
    t.TransactionPayments.Count()
    Assert.Equal(6, LastKey("tblTransactionDetail", "@TransactionID"))
    Assert.Equal(6, LastKey("tblTransactionPayment", "@TransactionID"))
  End Sub

  <Fact>
  Public Sub FeeDisbursementsAreReadAgainForANewTransactionDetailID()
    Dim d As New cTransactionDetail(_db, Nothing)
    d.TransactionDetailID = 7
    d.TransactionDetailFeeDisbursements.Count()
    d.TransactionDetailID = 8
    d.TransactionDetailFeeDisbursements.Count()
    Assert.Equal(8, LastKey("tblTransactionDetailFeeDisbursement", "@TransactionDetailID"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
