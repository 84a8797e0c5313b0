Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' The queue rows of a scan batch (tblScanBatchQueue), read through cScanBatch against the
''' FakeSqlServer on 127.0.0.1, which answers each read with the one queue row of the batch asked for.
''' </summary>
Public Class ScanBatchChildRowsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _srv.Answer = Function(c As FakeSqlServer.SqlCall) As DataTable
                    If Not c.Text.Contains("FROM tblScanBatchQueue") Then Return Nothing
                    Dim id As Integer = CInt(c.Values("@ScanBatchID"))
                    Return RowTables.RowOf(GetType(cScanBatchQueue), New Dictionary(Of String, Object) From {{"ScanBatchQueueID", id * 10}, {"ScanBatchID", id}})
                  End Function
  End Sub

  <Fact>
  Public Sub AScanBatchGivenAnotherKeyReadsTheQueueRowsOfThatKey()
    Dim b As New cScanBatch(_db, Nothing)
    b.ScanBatchID = 5
    Assert.Equal(50, b.ScanBatchQueues.Cast(Of cScanBatchQueue)().Single().ScanBatchQueueID)
    b.ScanBatchID = 6
    Assert.Equal(60, b.ScanBatchQueues.Cast(Of cScanBatchQueue)().Single().ScanBatchQueueID)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
