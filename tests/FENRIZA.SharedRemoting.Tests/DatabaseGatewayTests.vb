Imports FENRIZA.SharedRemoting

''' <summary>FENRIZADataBase against the FakeSqlServer: the version check and the transaction stack.</summary>
Public Class DatabaseGatewayTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  ''' <summary>
  ''' Builds a table with one string column and one row, the shape that a single-value query reads.
  ''' </summary>
  Private Shared Function OneValue(ByVal value As String) As DataTable
    Dim t As New DataTable()
    t.Columns.Add("value", GetType(String))
    t.Rows.Add(value)
    Return t
  End Function

  Private Function Texts() As List(Of String)
    Return _srv.Calls.Select(Function(c) c.Text).ToList()
  End Function

  <Fact>
  Public Sub OpeningReadsTheDatabaseVersionAndTheMinimumVersions()
    ' The three fragments answer the queries the constructor is expected to run when its last
    ' argument is True.
    _srv.AddResult("fn_listextendedproperty(N'DBVersion'", OneValue("2.10.3.0"))
    _srv.AddResult("SELECT AppName FROM tblVersion", OneValue("Court Suite"))
    _srv.AddResult("SELECT AppMinVersion FROM tblVersion", OneValue("2.9.1"))
    Dim user As New ElvaRo.FENRIZAUser With {.PartyID = 9}
    Using db As New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL, user, True)
      Assert.Equal("2.10.3.0", db.DBVersion.ToString())
      Assert.Equal("Court Suite", db.DBVersion.AppName)
      Assert.True(db.GetAppMinVersion().CompareTo(db.DBVersion) < 0)
      Assert.Same(user, db.CurrentUser)
    End Using
  End Sub

  <Fact>
  Public Sub NestedTransactionsShareOneServerTransactionThatCommitsOnTheLastPop()
    Using db As New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL, New ElvaRo.FENRIZAUser(), False)
      ' Only the outermost push starts a server transaction, and only the last pop commits it; the
      ' final assertion shows that exactly three statements reached the server.
      db.PushTrans("outer")
      db.PushTrans("inner")
      db.ExecuteNonQuery("UPDATE tblWidget SET Amount = 1")
      db.PopTrans()
      Assert.DoesNotContain("COMMIT TRAN", Texts())
      db.PopTrans()
    End Using
    Assert.Equal({"BEGIN TRAN", "UPDATE tblWidget SET Amount = 1", "COMMIT TRAN"}, Texts())
  End Sub

  <Fact>
  Public Sub AFailedSaveRollsTheTransactionBack()
    _srv.FailOn = "INSERT INTO tblWidget"
    Using db As New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL, New ElvaRo.FENRIZAUser(), False)
      db.InClient = False
      Dim w As New cWidget(db)
      w.Name = "Bolt"
      ' The failing INSERT makes Save roll back and throw, with a message naming the table, and
      ' the server then sees a ROLLBACK and no COMMIT.
      Dim ex = Assert.Throws(Of Exception)(Function() w.Save())
      Assert.StartsWith("Transaction has rolled back (commit failed) saving tblWidget", ex.Message)
    End Using
    Assert.Contains("ROLLBACK TRAN", Texts())
    Assert.DoesNotContain("COMMIT TRAN", Texts())
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
