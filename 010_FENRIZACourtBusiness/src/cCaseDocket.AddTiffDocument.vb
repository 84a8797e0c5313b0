' cCaseDocket.AddTiffDocument, which the citation data reader (050) calls to attach a citation's TIFF image
' to the citation's auto docket.
Partial Public Class cCaseDocket

    ''' <summary>
    ''' Attaches the TIFF file to this docket: each page becomes its own tblDocument row of the given document
    ''' sequence, numbered on after the pages the docket already holds (a single-page file is loaded whole). A
    ''' failing page sets the result to False, but the remaining pages are still tried. The docket must be saved
    ''' (have an ID) first.
    ''' </summary>
    Public Function AddTiffDocument(ByVal file As String, ByVal documentSequence As Integer) As Boolean
        If String.IsNullOrWhiteSpace(file) OrElse Me.ID <= 0 Then Return False
        Dim result As Boolean = True
        Dim images As List(Of System.Drawing.Image) = Nothing
        If [Shared].ImageConversion.Tiff.PageCount(file) > 1 Then
            images = [Shared].ImageConversion.Tiff.GetSinglePages(file)
        Else
            images = New List(Of System.Drawing.Image)
            images.Add(System.Drawing.Image.FromFile(file))
        End If
        If images Is Nothing OrElse images.Count = 0 Then Return False

        Dim pageSequence As Integer = Me.Documents(documentSequence).Count + 1
        For Each bi In images
            Dim str As System.IO.MemoryStream = Nothing
            Try
                str = New MemoryStream
                bi.Save(str, System.Drawing.Imaging.ImageFormat.Tiff)

                Dim _doc As cDocument = Me.Documents(documentSequence).CreateNew
                With _doc
                    .DocumentExtension = "tif"
                    .DocumentSequence = documentSequence
                    .PageSequence = pageSequence
                    .SourceTableName = Me.GetTableName
                    .SourceTableID = Me.ID
                    .Save()
                    .SetImagePath()

                    .SaveImage(str, True, 0, True, "", True, True)
                    .Save()
                    pageSequence += 1
                End With
            Catch ex As Exception
                result = False
            Finally
                If str IsNot Nothing Then
                    str.Close()
                    str.Dispose()
                End If
                bi.Dispose()
            End Try
        Next
        Return result
    End Function

End Class
