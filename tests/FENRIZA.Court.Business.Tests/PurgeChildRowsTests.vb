Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' The evidence of a purge (tblEvidence), read through cPurge against the FakeSqlServer on
''' 127.0.0.1, which answers each read with the one evidence row of the purge asked for.
''' </summary>
Public Class PurgeChildRowsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _srv.Answer = Function(c As FakeSqlServer.SqlCall) As DataTable
                    If Not c.Text.Contains("FROM tblEvidence") Then Return Nothing
                    Dim id As Integer = CInt(c.Values("@PurgeID"))
                    Return RowTables.RowOf(GetType(cEvidence), New Dictionary(Of String, Object) From {{"EvidenceID", id * 10}, {"PurgeID", id}})
                  End Function
  End Sub

  <Fact>
  Public Sub APurgeGivenAnotherKeyReadsTheEvidenceOfThatKey()
    Dim p As New cPurge(_db, Nothing)
    p.PurgeID = 5
    Assert.Equal(50, p.Evidences.Cast(Of cEvidence)().Single().EvidenceID)
    p.PurgeID = 6
    Assert.Equal(60, p.Evidences.Cast(Of cEvidence)().Single().EvidenceID)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
