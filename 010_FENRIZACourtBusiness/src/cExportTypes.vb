''' <summary>
''' Builds one export type per query through cExportType.GetExportTypeForQuery and skips any Nothing
''' result. It returns an empty list when the queries are Nothing or empty.
''' </summary>
Public Class cExportTypes
    Inherits List(Of cExportType)

    Public Shared Function GetExportTypesForQueries(ByVal pQueries As cQueries) As cExportTypes
        Dim result As New cExportTypes
        If pQueries IsNot Nothing _
        AndAlso pQueries.Count() > 0 Then
            For Each aQuery As cQuery In pQueries
                Dim aExportType As cExportType = cExportType.GetExportTypeForQuery(aQuery)
                If aExportType IsNot Nothing Then result.Add(aExportType)
            Next
        End If
        Return result
    End Function
End Class
