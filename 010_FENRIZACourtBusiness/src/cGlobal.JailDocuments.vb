' cGlobal.UpdateDocumentDataFromJailData, which the jail import of the citation data reader (050) calls for
' each document of a jail booking that is not hidden from the court documents.
Partial Public Class cGlobal

    ''' <summary>
    ''' Puts a document sent with a jail booking on the case: a new docket with the document's docket code (found
    ''' by code; False when the court has no such code), dated with the document's date (today when it has none),
    ''' with the document's description as text (the docket code's text when it has none), and the document's
    ''' image attached to the docket ("tif" and "pdf" as such, other extensions as MEDIA).
    ''' </summary>
    Public Function UpdateDocumentDataFromJailData(ByVal doc As SydeRen.DocumentDTO, ByVal oCase As cCase) As Boolean
        If doc Is Nothing OrElse oCase Is Nothing OrElse oCase.CaseID <= 0 Then Return False
        If String.IsNullOrWhiteSpace(doc.DocketCode) Then Return False
        Dim dc As cDocketCode = DocketCodes.GetByDocketCode(doc.DocketCode.Trim)
        If dc Is Nothing Then Return False

        Dim docketDate As Date = If(doc.DocumentDate = Date.MinValue, Database.GetCurrentDateTime, doc.DocumentDate)
        Dim docketText As String = If(String.IsNullOrWhiteSpace(doc.Description), dc.DocketText, doc.Description)
        Dim docket As cCaseDocket = oCase.CaseDockets.AddCaseDocket(docketDate, dc.DocketCodeID, docketText)

        If doc.Photo IsNot Nothing AndAlso doc.Photo.Length > 0 Then
            Dim ext As String = If(doc.Extension, "").Trim.TrimStart("."c).ToLower
            If ext.Length = 0 Then ext = "pdf"
            Dim tempFile As String = IO.Path.Combine(IO.Path.GetTempPath, "JailDoc" & docket.ID.ToString & "." & ext)
            IO.File.WriteAllBytes(tempFile, doc.Photo)
            Try
                Dim _doc As cDocument = docket.Documents(1).CreateNew
                With _doc
                    .DocumentExtension = If(ext = "tif" OrElse ext = "pdf", ext, String.Format("MEDIA.{0}", ext))
                    .DocumentSequence = 1
                    .PageSequence = docket.Documents(1).Count
                    .SourceTableName = docket.GetTableName
                    .SourceTableID = docket.ID
                    .Save()
                    .SetImagePath()
                    .SaveImage(tempFile, True, False)
                    .Save()
                End With
            Finally
                Try
                    IO.File.Delete(tempFile)
                Catch ex As Exception
                End Try
            End Try
            docket.DocumentCount = docket.Documents(1).Count
            docket.UpdateDocketIcon()
        End If
        docket.Save()
        Return True
    End Function

End Class
