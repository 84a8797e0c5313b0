Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' The fees of a case type (tblCaseTypeFee), read through cCaseType against the FakeSqlServer on
''' 127.0.0.1, which answers each read with the one fee of the case type asked for.
''' </summary>
Public Class CaseTypeChildRowsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _srv.Answer = Function(c As FakeSqlServer.SqlCall) As DataTable
                    If Not c.Text.Contains("FROM tblCaseTypeFee") Then Return Nothing
                    Dim id As Integer = CInt(c.Values("@CaseTypeID"))
                    Return RowTables.RowOf(GetType(cCaseTypeFee), New Dictionary(Of String, Object) From {{"CaseTypeFeeID", id * 10}, {"CaseTypeID", id}})
                  End Function
  End Sub

  <Fact>
  Public Sub ACaseTypeGivenAnotherKeyReadsTheFeesOfThatKey()
    Dim ct As New cCaseType(_db, Nothing)
    ct.CaseTypeID = 5
    Assert.Equal(50, ct.CaseTypeFees.Cast(Of cCaseTypeFee)().Single().CaseTypeFeeID)
    ct.CaseTypeID = 6
    Assert.Equal(60, ct.CaseTypeFees.Cast(Of cCaseTypeFee)().Single().CaseTypeFeeID)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
