Imports System.Reflection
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
        v = If(p.PropertyType Is GetType(String), "", If(p.PropertyType Is GetType(Date), CObj(New Date(2024, 1, 1)), Activator.CreateInstance(p.PropertyType)))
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

End Module
