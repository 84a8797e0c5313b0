Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' The waives of a case fee (tblCaseFeeWaive) saved as a collection through FENRIZADataBase
''' against the FakeSqlServer on 127.0.0.1.
''' </summary>
Public Class CaseFeeWaiveTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
    ' Two waives of fee 5 (IDs 11 and 12) are prepared. ImportRow copies the second table's only
    ' row into the first, so one answer returns both.
    Dim waives As DataTable = RowOf(GetType(cCaseFeeWaive), New Dictionary(Of String, Object) From {{"CaseFeeWaiveID", 11}, {"CaseFeeID", 5}, {"WaiveReasonID", 1}})
    waives.ImportRow(RowOf(GetType(cCaseFeeWaive), New Dictionary(Of String, Object) From {{"CaseFeeWaiveID", 12}, {"CaseFeeID", 5}, {"WaiveReasonID", 1}}).Rows(0))
    ' The trailing " WITH" keeps this answer off the disbursement query, since "FROM
    ' tblCaseFeeWaive" is also a prefix of "FROM tblCaseFeeWaiveDisbursement".
    _srv.AddResult("FROM tblCaseFeeWaive WITH", waives)
    ' Each waive's disbursements read as empty, so loading the waives brings in no child rows.
    _srv.AddResult("FROM tblCaseFeeWaiveDisbursement", NoRowsOf(GetType(cCaseFeeWaiveDisbursement)))
  End Sub

  <Fact>
  Public Sub SavingTheWaivesOfAFeeSavesEveryChangedWaive()
    Dim waives As New cCaseFeeWaives(_db, Nothing)
    ' LoadByCaseFeeID returns the number of rows it read, here the two waives prepared above.
    Assert.Equal(2, waives.LoadByCaseFeeID(5))
    For Each w As cCaseFeeWaive In waives
      ' Changing the reason on every waive leaves both waives changed, so Save has two to write.
      w.WaiveReasonID = 2
    Next
    ' Clearing the calls drops the load's queries, so only the statements sent by Save are
    ' examined.
    _srv.ClearCalls()
    waives.Save()
    ' Exactly two UPDATEs, with the IDs 11 and 12, mean each changed waive was written once.
    Dim updated = _srv.Calls.Where(Function(c) c.Text.Contains("UPDATE tblCaseFeeWaive SET")).Select(Function(c) c.Values("@CaseFeeWaiveID")).ToList()
    Assert.Equal(2, updated.Count)
    Assert.Contains(11, updated)
    Assert.Contains(12, updated)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
