' Caches AutoCompleteStringCollection lists keyed by a field name plus an optional filter. The
' lookup, existence check and add methods all build their key with GetKeyFromFieldAndFilter, so
' the same field and filter always reach the same entry. Dispose empties every cached list and
' then the dictionary.
Imports System.Text
Imports System.Windows.Forms


Public Class FENRIZAAutoCompleteHelper
    Inherits Dictionary(Of String, AutoCompleteStringCollection)
    Implements IDisposable

#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Each cached list is emptied, so a control still holding one loses its entries.
        For Each vCollection In Me.Values
            vCollection.Clear()
        Next
        Me.Clear()
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

    Public Function GetByFieldAndFilter(ByVal psField As String, ByVal pFilter As FENRIZAFilterValue) As AutoCompleteStringCollection

        Dim vKey As String = GetKeyFromFieldAndFilter(psField, pFilter)

        ' Item throws KeyNotFoundException for a missing key, so check ContainsByFieldAndfilter
        ' first.
        Return MyBase.Item(vKey)

    End Function
    Public Function ContainsByFieldAndfilter(ByVal psField As String, ByVal pFilter As FENRIZAFilterValue) As Boolean

        Dim vKey As String = GetKeyFromFieldAndFilter(psField, pFilter)

        Return MyBase.ContainsKey(vKey)

    End Function
    Public Sub addByFieldFilter(ByVal pCollection As AutoCompleteStringCollection, ByVal psField As String, ByVal pFilter As FENRIZAFilterValue)

        Dim vKey As String = GetKeyFromFieldAndFilter(psField, pFilter)

        ' Dictionary.Add throws ArgumentException if this field and filter are already cached.
        MyBase.Add(Vkey, pCollection)

    End Sub

    Public Function GetKeyFromFieldAndFilter(ByVal psField As String, ByVal pFilter As FENRIZAFilterValue) As String

        Dim SB As New StringBuilder(50)

        SB.Append(psField)
        ' The filter counts only when its field is not blank after trimming and its value is not
        ' empty; "City" with State="WA" gives "City|State|WA", but with an empty value it gives
        ' "City".
        If pFilter IsNot Nothing AndAlso pFilter.Field IsNot Nothing AndAlso pFilter.Value IsNot Nothing AndAlso pFilter.Field.Trim <> "" AndAlso pFilter.Value <> "" Then
            SB.Append("|")
            SB.Append(pFilter.Field)
            SB.Append("|")
            SB.Append(pFilter.Value)
        End If

        Return SB.ToString

    End Function


End Class
