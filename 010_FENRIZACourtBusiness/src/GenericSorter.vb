Imports System.Reflection

''' <summary>
''' Used by cCaseFeeDisbursements: compares two items by the properties
''' named in SortString, e.g. "DisburseAmount DESC" or "Priority, DisburseAmount DESC" (ASC when
''' no direction is given). Nothing sorts before any value.
''' </summary>
Public Class GenericSorter(Of T)
    Implements IComparer(Of T)

    ''' <summary>
    ''' One entry per sort key, in the order the keys appear in SortString; the Boolean is True for
    ''' a descending key. The setter rebuilds this list each time SortString is assigned.
    ''' </summary>
    Private _keys As New List(Of KeyValuePair(Of PropertyInfo, Boolean))
    Private _sortString As String = String.Empty

    Public Property SortString As String
        Get
            Return _sortString
        End Get
        Set(value As String)
            ' Nothing becomes an empty string, which yields no keys, so Compare then returns 0 for
            ' every pair.
            _sortString = If(value, String.Empty)
            _keys.Clear()
            For Each part In _sortString.Split(","c)
                Dim words = part.Trim().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                If words.Length = 0 Then Continue For
                ' The property name is matched without regard to case; a name that T lacks throws
                ' ArgumentException.
                Dim pi As PropertyInfo = GetType(T).GetProperty(words(0), BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If pi Is Nothing Then Throw New ArgumentException(String.Format("{0} has no property {1}", GetType(T).Name, words(0)))
                ' Only a second word equal to DESC, in any case, makes the key descending; any
                ' other second word, or none, means ascending, and further words are ignored.
                Dim descending As Boolean = words.Length > 1 AndAlso String.Compare(words(1), "DESC", True) = 0
                _keys.Add(New KeyValuePair(Of PropertyInfo, Boolean)(pi, descending))
            Next
        End Set
    End Property

    Public Function Compare(x As T, y As T) As Integer Implements IComparer(Of T).Compare
        For Each key In _keys
            ' A value that is not IComparable is read as Nothing, so it is treated the same as a
            ' missing value.
            Dim a = TryCast(key.Key.GetValue(x, Nothing), IComparable)
            Dim b = TryCast(key.Key.GetValue(y, Nothing), IComparable)
            Dim r As Integer
            If a Is Nothing AndAlso b Is Nothing Then
                r = 0
            ElseIf a Is Nothing Then
                r = -1
            ElseIf b Is Nothing Then
                r = 1
            Else
                r = a.CompareTo(b)
            End If
            ' The first key that tells the items apart decides the result. With "Priority,
            ' DisburseAmount DESC" and equal priorities, 5 against 10 gives -1, negated to 1, so
            ' 10 sorts first. A negated Nothing result also puts Nothing last on a DESC key.
            If r <> 0 Then Return If(key.Value, -r, r)
        Next
        ' Reached when every key is equal, or when there are no keys.
        Return 0
    End Function
End Class
