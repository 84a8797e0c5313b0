Imports System.Reflection
Imports System.Text.RegularExpressions
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>Rows for the FakeSqlServer shaped like a court row class.</summary>
Friend Module RowTables

  ''' <summary>The columns a row class loads (named by its DBColumn properties) and one row: plain values but for the given ones.</summary>
  Public Function RowOf(ByVal rowType As Type, ByVal values As Dictionary(Of String, Object)) As DataTable
    Dim t As New DataTable()
    Dim row As New List(Of Object)
    For Each p As PropertyInfo In rowType.GetProperties()
      If Attribute.GetCustomAttribute(p, GetType(DBColumn), True) Is Nothing OrElse t.Columns.Contains(p.Name) Then Continue For
      t.Columns.Add(p.Name, p.PropertyType)
      Dim v As Object = Nothing
      If values Is Nothing OrElse Not values.TryGetValue(p.Name, v) Then
        v = If(p.PropertyType Is GetType(String), "", If(p.PropertyType Is GetType(Date), New Date(2024, 1, 1), Activator.CreateInstance(p.PropertyType)))
      End If
      row.Add(v)
    Next
    If values IsNot Nothing Then t.Rows.Add(row.ToArray())
    Return t
  End Function

  ''' <summary>The columns of a row class and no rows.</summary>
  Public Function NoRowsOf(ByVal rowType As Type) As DataTable
    Return RowOf(rowType, Nothing)
  End Function

  ''' <summary>tblCourtType rows as cBaseCourtType keeps them (its columns are its private fields): ID and code given, plain values else.</summary>
  Public Function CourtTypeRows(ParamArray ByVal idAndCode As Object()()) As DataTable
    Dim courtTypes As New DataTable()
    For Each f In GetType(FENRIZA.Court.Business.cBaseCourtType).GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
      If f.IsPrivate AndAlso f.Name.StartsWith("_") AndAlso Not f.Name.StartsWith("_FKT_") AndAlso (f.FieldType.IsValueType OrElse f.FieldType Is GetType(String)) Then
        courtTypes.Columns.Add(f.Name.Substring(1), f.FieldType).DefaultValue = If(f.FieldType Is GetType(String), "", If(f.FieldType Is GetType(Date), New Date(2024, 1, 1), Activator.CreateInstance(f.FieldType)))
      End If
    Next
    For Each ct In idAndCode
      Dim row As DataRow = courtTypes.NewRow()
      row("CourtTypeID") = ct(0) : row("CourtType") = ct(1)
      courtTypes.Rows.Add(row)
    Next
    Return courtTypes
  End Function

  ''' <summary>
  ''' Answers the server's queries: first its earlier Answer hook, then the given tables (by a
  ''' piece of their SQL), and a SELECT of plain column names from any other table with no rows.
  ''' </summary>
  Public Sub AnswerOthersEmpty(ByVal srv As FakeSqlServer, ByVal tables As Dictionary(Of String, DataTable))
    Dim earlier = srv.Answer
    srv.Answer = Function(c As FakeSqlServer.SqlCall) As DataTable
                   Dim t As DataTable = If(earlier Is Nothing, Nothing, earlier(c))
                   If t IsNot Nothing Then Return t
                   For Each kv In tables
                     If c.Text.IndexOf(kv.Key, StringComparison.OrdinalIgnoreCase) >= 0 Then Return kv.Value
                   Next
                   Dim m = Regex.Match(c.Text, "^(SET NOCOUNT ON;)?\s*SELECT\s+(TOP \d+\s+)?(?<cols>[\w\[\], ]+?)\s+FROM\s", RegexOptions.IgnoreCase)
                   If Not m.Success Then Return Nothing
                   Dim empty As New DataTable()
                   For Each col In m.Groups("cols").Value.Split(","c)
                     Dim name = col.Trim().Trim("["c, "]"c)
                     If name.Length = 0 OrElse name.Contains(" ") OrElse empty.Columns.Contains(name) Then Return Nothing
                     empty.Columns.Add(name, GetType(String))
                   Next
                   Return empty
                 End Function
  End Sub

  ''' <summary>
  ''' Answers SELECT @@IDENTITY with the next ID after lastID, so each row inserted keeps apart in
  ''' its collection; any other query goes to the server's earlier Answer hook.
  ''' </summary>
  Public Sub AnswerNextIdentity(ByVal srv As FakeSqlServer, ByVal lastID As Integer)
    Dim earlier = srv.Answer
    srv.Answer = Function(c As FakeSqlServer.SqlCall) As DataTable
                   If Not c.Text.Contains("@@IDENTITY") Then Return If(earlier Is Nothing, Nothing, earlier(c))
                   Dim id As New DataTable()
                   id.Columns.Add("", GetType(Integer))
                   id.Rows.Add(Threading.Interlocked.Increment(lastID))
                   Return id
                 End Function
  End Sub

End Module
