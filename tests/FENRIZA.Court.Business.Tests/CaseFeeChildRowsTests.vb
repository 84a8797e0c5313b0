Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' The interest sources of a case fee (tblCaseFeeInterest), read through cCaseFee against the
''' FakeSqlServer on 127.0.0.1.
''' </summary>
Public Class CaseFeeChildRowsTests
  Implements IDisposable

  ''' <summary>
  ''' The fake server records every statement it receives in Calls, so the test below can count the
  ''' reads of the interest table and inspect their parameters.
  ''' </summary>
  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
    ' Any statement containing this fragment is answered with an empty table shaped like
    ' cCaseFeeInterest, so the test counts queries rather than rows.
    _srv.AddResult("FROM tblCaseFeeInterest", NoRowsOf(GetType(cCaseFeeInterest)))
  End Sub

  <Fact>
  Public Sub InterestsAreReadAgainUnderANewFeeKey()
    Dim fee As New cCaseFee(_db, Nothing)
    fee.CaseFeeID = 5
    Assert.Empty(fee.CaseFeeInterests)
    ' Changing the key must make the next access query again instead of reusing the list read
    ' under fee 5.
    fee.CaseFeeID = 6
    Assert.Empty(fee.CaseFeeInterests)
    ' Two recorded reads, with the second carrying @CaseFeeID 6, show that the list was re-read
    ' under the new key.
    Dim reads = _srv.Calls.Where(Function(c) c.Text.Contains("FROM tblCaseFeeInterest")).ToList()
    Assert.Equal(2, reads.Count)
    Assert.Equal(6, reads(1).Values("@CaseFeeID"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
