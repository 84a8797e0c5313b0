Imports System.Text.RegularExpressions
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' A query of cases run through MultiResults.MultiQuery gets the CaseSecurity IN (0,3) filter,
''' as the FakeSqlServer receives it.
''' </summary>
Public Class CaseSecurityFilterTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub TheFilterHoldsForEveryOrBranchAndStaysBeforeTheOrderBy()
    ' Any tblCase query is answered with an empty table holding only a CaseID column. The test
    ' inspects the SQL sent, not the rows returned.
    Dim rows As New DataTable()
    rows.Columns.Add("CaseID", GetType(Integer))
    _srv.AddResult("FROM tblCase", rows)

    ' The query is run on the MSSQL platform. The Using block disposes it once it has run.
    Using q As New MultiResults.MultiQuery("SELECT CaseID FROM tblCase WHERE CaseTypeID = 1 OR CaseTypeID = 2 ORDER BY CaseID", FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL, _srv.ConnectionString)
      Assert.True(q.RunQuery())
    End Using

    ' Runs of whitespace collapse to single spaces, so the comparison ignores the spacing the
    ' rewrite adds.
    Dim sent As String = Regex.Replace(_srv.Calls.Single(Function(c) c.Text.Contains("FROM tblCase")).Text, "\s+", " ")
    ' The OR branches must be wrapped in parentheses. Because AND binds tighter than OR, an
    ' unwrapped filter would apply only to CaseTypeID = 2. The filter also has to come before
    ' ORDER BY.
    Assert.EndsWith("FROM tblCase WHERE ( CaseTypeID = 1 OR CaseTypeID = 2 ) AND CaseSecurity IN (0,3) ORDER BY CaseID", sent)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
