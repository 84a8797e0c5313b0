Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' The party docket codes of a docket code (tblPartyDocketCode), read and re-read through
''' cDocketCode against the FakeSqlServer on 127.0.0.1, and a docket code (tblDocketCode) deleted
''' before they were ever read.
''' </summary>
Public Class DocketCodeChildRowsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
    Dim t As New DataTable()
    For Each col In {"PartyDocketCodeID", "PartyID", "DocketCodeID", "CreateByUserID", "ModifyByUserID"}
      t.Columns.Add(col, GetType(Integer))
    Next
    t.Columns.Add("CreateDate", GetType(Date))
    t.Columns.Add("ModifyDate", GetType(Date))
    t.Rows.Add(11, 100, 5, 1, 1, New Date(2020, 1, 2), New Date(2020, 1, 2))
    t.Rows.Add(12, 200, 5, 1, 1, New Date(2020, 1, 2), New Date(2020, 1, 2))
    _srv.AddResult("FROM tblPartyDocketCode", t)
    _srv.AddResult("FROM tblDocketCode", RowOf(GetType(cDocketCode), New Dictionary(Of String, Object) From {{"DocketCodeID", 5}, {"DocketCode", "ANS"}}))
  End Sub

  <Fact>
  Public Sub PartyDocketCodesAreReadByDocketCodeAndReReadWhenOneIsDeleted()
    Dim dc As New cDocketCode(_db, Nothing)
    dc.DocketCodeID = 5
    dc.RefreshPartyDocketCodes()

    Dim read = _srv.Calls.Single(Function(c) c.Text.Contains("FROM tblPartyDocketCode"))
    Assert.EndsWith("WHERE DocketCodeID = @DocketCodeID", read.Text)
    Assert.Equal(5, read.Values("@DocketCodeID"))
    Assert.Equal(2, dc.PartyDocketCodes.Count)
    Assert.Equal(5, dc.PartyDocketCodes.ParentID)

    ' Deleting one row raises DeleteParentComplete through the collection; the docket code then
    ' saves the rows it holds and reads the list again.
    _srv.ClearCalls()
    dc.PartyDocketCodes.GetByID(12).Delete(True)
    Assert.Equal(12, _srv.Calls.First(Function(c) c.Text.StartsWith("DELETE FROM tblPartyDocketCode")).Values("@ID"))
    Dim reread = _srv.Calls.Last(Function(c) c.Text.Contains("FROM tblPartyDocketCode"))
    Assert.Equal(0, reread.Values("@DocketCodeID"))
  End Sub

  <Fact>
  Public Sub ADocketCodeWhosePartyRowsWereNeverReadIsDeleted()
    Dim dc As New cDocketCode(_db, Nothing)
    Assert.Equal(1, dc.Load(5))

    dc.Delete()
    Assert.Equal(1, dc.Save())

    Assert.Equal(5, _srv.Calls.Single(Function(c) c.Text.StartsWith("DELETE FROM tblDocketCode")).Values("@ID"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
