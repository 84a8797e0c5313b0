''' <summary>
''' Shared helpers that run named stored procedures through CourtDataLayer.DataBaseShared and return
''' their results. The private constructor means the class is used only through its Shared members.
''' </summary>
Public NotInheritable Class cAdmin

    Private Sub New()

    End Sub

    Public Shared Function GetFieldsForTable(ByVal tableName As String) As DataTable

        Dim ds As DataSet = CourtDataLayer.DataBaseShared.GetDataSetFromProcedure("win_GetFieldsForTable_2_4", "@TableName", tableName)
        Return ds.Tables(0)

    End Function

    Public Shared Function GetTables() As DataTable

        ' Nothing is cast to the parameter-list type so that overload is chosen and the procedure
        ' runs with no parameters.
        Dim ds As DataSet = CourtDataLayer.DataBaseShared.GetDataSetFromProcedure("win_GetTables_2_4", CType(Nothing, List(Of KeyValuePair(Of String, Object))))
        Return ds.Tables(0)

    End Function

    ''' <summary>
    ''' returns a dataset of the supplied size
    ''' </summary>
    ''' <param name="maxRows"></param>
    ''' <returns>
    ''' ActivityLogID/Stamp/EventType/ActionBy/Description/ComputerName - ordered by ActivityLogID DESC
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function ShowActivity(ByVal maxRows As Integer) As DataSet

        ' maxRows goes in as @MaxRows, and the whole DataSet is returned rather than one table.
        Return CourtDataLayer.DataBaseShared.GetDataSetFromProcedure("win_ShowActivityLog_2_4", "@MaxRows", maxRows)

    End Function

End Class
