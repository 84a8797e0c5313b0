Imports FENRIZA.Court.Business

''' <summary>
''' The credit-card service's search by the digits of a case number (cGlobal.GetCaseIDsForNumericCaseNumber):
''' the database is asked, with the digits as a LIKE parameter, for case and uniform case numbers that hold
''' them in order; only the numbers whose digits are exactly those come back, each case once.
''' </summary>
Public Class CaseNumberSearchTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _dl As CourtDataLayer

  Public Sub New()
    _srv.AddResult("DBVersion FROM tblVersion", Rows("DBVersion", "2.8.0.0"))
    _srv.AddResult("AppName FROM tblVersion", Rows("AppName", "Court"))
    Dim noRights As New DataTable()
    noRights.Columns.Add("RightID", GetType(Integer))
    _srv.AddResult("win_LoadUserRoleRights_2_4", noRights)
    _dl = New CourtDataLayer(True, _srv.ConnectionString, False)
  End Sub

  Private Shared Function Rows(ByVal column As String, ByVal ParamArray values As Object()) As DataTable
    Dim t As New DataTable()
    t.Columns.Add(column, GetType(String))
    For Each v In values
      t.Rows.Add(v)
    Next
    Return t
  End Function

  Private Shared Function CaseRows(ByVal column As String, ByVal ParamArray idAndNumber As Object()) As DataTable
    Dim t As New DataTable()
    t.Columns.Add("CaseID", GetType(Integer))
    t.Columns.Add(column, GetType(String))
    For i As Integer = 0 To idAndNumber.Length - 2 Step 2
      t.Rows.Add(idAndNumber(i), idAndNumber(i + 1))
    Next
    Return t
  End Function

  <Fact>
  Public Sub OnlyNumbersWithExactlyTheDigitsAreFound()
    _srv.AddResult("AND CaseNumber LIKE", CaseRows("CaseNumber", 7, "2024 CF 0123", 8, "2024 CF 01234", 9, "2024-CF-0123"))
    _srv.AddResult("UniformCaseNumber LIKE", CaseRows("UniformCaseNumber", 7, "2024CF0123", 11, "12-2024-CF-0123"))
    Dim g As New cGlobal()
    g.DataLayer = _dl

    Dim ids As List(Of Integer) = g.GetCaseIDsForNumericCaseNumber("2024/CF/0123")

    Assert.Equal(New Integer() {7, 9}, ids.ToArray())
    Dim search = _srv.Calls.First(Function(c) c.Text.Contains("AND CaseNumber LIKE @Pattern"))
    Assert.Equal("%2%0%2%4%0%1%2%3%", search.Values("@Pattern"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
