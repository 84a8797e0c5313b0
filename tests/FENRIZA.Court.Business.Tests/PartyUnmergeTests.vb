Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' Undoing a party merge (cPartyUnMerge.DoUnMerge): the reversing SQL kept with the merge is run,
''' then the row is marked unmerged; a failing statement leaves it unmarked.
''' </summary>
Public Class PartyUnmergeTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
  End Sub

  <Fact>
  Public Sub TheReversingSqlIsRunBeforeTheMergeIsMarkedUndone()
    Dim um As New cPartyUnMerge(_db, Nothing)
    um.MergedPartyID = 5
    um.MergedToPartyID = 6
    um.UnMergeSql = "UPDATE tblCaseParty SET PartyID=5 WHERE PartyID=6"

    _srv.FailOn = "UPDATE tblCaseParty"
    Assert.ThrowsAny(Of Exception)(Sub() um.DoUnMerge())
    Assert.False(um.HasBeenUnMerged)

    _srv.FailOn = Nothing
    um.DoUnMerge()
    Assert.True(um.HasBeenUnMerged)
    Assert.Equal(2, _srv.Calls.Where(Function(c) c.Text = "UPDATE tblCaseParty SET PartyID=5 WHERE PartyID=6").Count())
    Dim saved = _srv.Calls.Single(Function(c) c.Text.StartsWith("INSERT INTO tblPartyUnMerge"))
    Assert.Equal(6, Convert.ToInt32(saved.Values("@MergedToPartyID")))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
