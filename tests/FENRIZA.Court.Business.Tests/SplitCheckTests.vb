Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' Splitting a check (cSplitCheck): the amounts it offers come from the details of the check it
''' holds, loaded through the FakeSqlServer on 127.0.0.1.
''' </summary>
Public Class SplitCheckTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
    ' Check 1 has details of 100 and 50, check 2 one detail of 30.
    Dim first = RowOf(GetType(cCheckDetail), New Dictionary(Of String, Object) From {{"CheckDetailID", 11}, {"CheckID", 1}, {"InvoiceAmount", 100D}})
    ' ImportRow copies the 50 detail into the first table, so check 1 answers two rows and its
    ' possible total is 100 + 50 = 150.
    first.ImportRow(RowOf(GetType(cCheckDetail), New Dictionary(Of String, Object) From {{"CheckDetailID", 12}, {"CheckID", 1}, {"InvoiceAmount", 50D}}).Rows(0))
    Dim second = RowOf(GetType(cCheckDetail), New Dictionary(Of String, Object) From {{"CheckDetailID", 21}, {"CheckID", 2}, {"InvoiceAmount", 30D}})
    ' Any statement that does not read tblCheckDetail gets Nothing; detail reads are told apart
    ' only by @CheckID, and any ID but 1 gets check 2's table.
    _srv.Answer = Function(c As FakeSqlServer.SqlCall) As DataTable
                    If Not c.Text.Contains("FROM tblCheckDetail") Then Return Nothing
                    Return If(CInt(c.Values("@CheckID")) = 1, first, second)
                  End Function
  End Sub

  ''' <summary>
  ''' Builds a check that carries only its ID: CheckID is assigned while SuppressDirty is True, and
  ''' the flag is back at False when the check is returned.
  ''' </summary>
  Private Function CheckOf(ByVal id As Integer) As cCheck
    Dim ck As New cCheck(_db, Nothing)
    ck.SuppressDirty = True
    ck.CheckID = id
    ck.SuppressDirty = False
    Return ck
  End Function

  <Fact>
  Public Sub AnotherCheckReplacesTheDetailsOfTheFirst()
    Dim split As New cSplitCheck(CheckOf(1))
    Assert.Equal(150D, split.TotalAmountPossible)

    ' Replacing the check must reload the details for ID 2, giving 30 alone rather than 150 + 30 =
    ' 180.
    split.Check = CheckOf(2)

    Assert.Equal(30D, split.TotalAmountPossible)
    Assert.Equal(21, split.Details.Single().CheckDetailID)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
