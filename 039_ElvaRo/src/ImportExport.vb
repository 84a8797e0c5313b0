Public Module ImportExport

    Public Function CSV2DataTable(ByVal psFileName As String, Optional ByVal sepChar As String = ",", Optional ByVal pQuoteChar As String = "", Optional ByVal pbFirstLineContainsColumnNames As Boolean = False) As DataTable
        Dim sr As IO.FileStream = Nothing
        Dim dt As DataTable = Nothing
        Try
            ' FileMode.Open throws when the file does not exist, and the file is opened for
            ' read access only. Any failure is rethrown with the file name,
            ' delimiter and quote in the message and the original exception as InnerException.
            sr = New IO.FileStream(psFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            dt = CSV2DataTable(sr, sepChar, pQuoteChar, pbFirstLineContainsColumnNames)
        Catch ex As Exception
            Throw New Exception("Error Opening Or Converting File " & psFileName & " using delimiter '" & sepChar & "' and Quote '" & pQuoteChar & "'", ex)
        Finally
            If Not IsNothing(sr) Then sr.Close() : sr = Nothing
        End Try

        Return (dt)

    End Function

    ''' <summary>
    ''' Convert A CSV File into a DataTable.  
    ''' </summary>
    ''' <param name="Stream">Stream Containing the File To Import</param>
    ''' <param name="pSepChar">Field Seperator Character.  If necessary, use string literals by including Chr({Asc Value})</param>
    ''' <param name="pQuoteChar">Quote Charachter for text fields to allow commas in text and to allow quotes in text. </param>
    ''' <param name="pbFirstLineContainsColumnNames">If True, The first line will be used as Table Column Names.  Defautls to false</param>
    ''' <returns>A Full DataTable</returns>
    Public Function CSV2DataTable(ByVal Stream As System.IO.Stream, Optional ByVal pSepChar As String = ",", Optional ByVal pQuoteChar As String = "", Optional ByVal pbFirstLineContainsColumnNames As Boolean = False) As DataTable
        Dim sr As IO.StreamReader = Nothing
        Dim dt As New DataTable
        Dim FirstLine As Boolean = False
        Dim row As DataRow
        Dim colPos As Integer = 0
        Dim l As String = String.Empty
        Dim LastLine As String = String.Empty
        Dim LastItem As String = String.Empty

        Try
            sr = New System.IO.StreamReader(Stream)
            ' Peek returns -1 only at end of stream, so a last line without a trailing newline is
            ' still read.
            While sr.Peek >= 0
                l = sr.ReadLine()
                LastLine = l
                If Not FirstLine Then
                    'Add Columns
                    LastItem = StrGetToken(l, pSepChar, pQuoteChar, True).Trim
                    While l.Trim <> "" OrElse LastItem <> ""
                        'Columns.Add("name") - If one of these statements gets a duplicate value in the column it will be VERY Upsetting... 
                        If pbFirstLineContainsColumnNames Then
                            dt.Columns.Add(LastItem)
                        Else
                            ' Without a header, names come from the field position padded to three
                            ' digits: position 0 gives "Col000" and 12 gives "Col012".
                            dt.Columns.Add("Col" & colPos.ToString("000"))
                            colPos += 1
                        End If
                        LastItem = StrGetToken(l, pSepChar, pQuoteChar, True).Trim
                    End While
                    FirstLine = True
                    If pbFirstLineContainsColumnNames Then Continue While
                    l = LastLine
                End If

                LastItem = StrGetToken(l, pSepChar, pQuoteChar, True).Trim
                row = dt.NewRow()
                colPos = 0
                ' The first line fixes the column count. A later line with more fields makes
                ' row.Item throw, and the whole import fails through the wrap below. A shorter
                ' line leaves its remaining columns DBNull.
                While l.Trim <> "" OrElse LastItem <> ""
                    row.Item(colPos) = LastItem
                    colPos += 1
                    LastItem = (StrGetToken(l, pSepChar, pQuoteChar, True).Trim)
                End While
                dt.Rows.Add(row)
            End While
            Return dt
        Catch ex As Exception
            Throw New Exception("Error during CSV2DataTable Conversion.  last line = '" & LastLine & "', Col Position = " & colPos & " Quote Char: " & pQuoteChar & " Sep Char: " & pSepChar & " Last Item Value: '" & LastItem & "'", ex)
        Finally
            If Not sr Is Nothing Then
                ' Closing the reader also closes the caller's stream, so that stream cannot be
                ' reused after this call.
                sr.Close()
            End If
        End Try

    End Function
End Module
