' Adjusts PDF documents by delegating to shared image-manipulation helpers and to ABCpdf. It adds
' annotations, rotates a page and writes the result back into a cDocument, and renders a single
' page to a bitmap for printing. It also rebuilds a PDF with its hidden pages replaced by a
' supplied image, and decides whether a document should be stored as PDF/A.
Imports System.IO
Imports WebSupergoo.ABCpdf11

Public Module PDFHelper
    Public Function AddAnnotations(ByVal pdf() As Byte, ByVal annotations As List(Of FENRIZA.Shared.ImageManipulation.CefAnnotation)) As MemoryStream
        Return FENRIZA.Shared.ImageManipulation.PDFHelper.AddAnnotations(pdf, annotations)
    End Function

    Public Sub Rotate(ByVal currentDocument As cDocument, ByVal page As Integer, ByVal rotate As Integer)
        Dim bytes As Byte()

        ' The rotated bytes are saved back into the document and then refreshed, so the cDocument
        ' shows the new content.
        bytes = FENRIZA.Shared.ImageManipulation.PDFHelper.Rotate(currentDocument.DocumentBytes, page, rotate)

        Using newImage As New MemoryStream(bytes)
            currentDocument.SaveImage(newImage, False, 0, False, "", True, True)
            currentDocument.Refresh()
        End Using
    End Sub

    Public Function PDFToBitmapForPrint(ByVal doc As Doc, ByVal page As Integer, ByVal resolution As Integer) As System.Drawing.Bitmap
        ' The page number must be set before GetBitmap, because ABCpdf renders the current page at
        ' the current resolution.
        doc.PageNumber = page
        doc.Rendering.DotsPerInch = resolution

        Return doc.Rendering.GetBitmap()
    End Function

    Public Function StoreAsPDF(ByVal doc As cDocument) As Boolean
        ' This is true only when the document is a PDF and the PDF/A storage setting is on.
        Return ((doc.eDocumentExtension = eImageType.PDF) AndAlso (doc.GlobalClass.Settings.StoreDocumentsAsPdfA))
    End Function

    Public Function GetPDFWithHiddenPages(ByVal pdf() As Byte, ByVal hiddenPages As List(Of Integer), ByVal hiddenPage() As Byte) As Byte()
        Using doc As New WebSupergoo.ABCpdf11.Doc()
            doc.Read(pdf)

            'We are removing the pages first since the AddImageToPDF function also removes the page. Removing them in order will result in a change in the page numbers.
            doc.RemapPages(Enumerable.Range(1, doc.PageCount).Where(Function(page) Not hiddenPages.Contains(page)).ToArray())

            ' Hidden pages are processed in ascending order, so each placeholder is handled in
            ' page order.
            For Each Item In hiddenPages.OrderBy(Function(page) page)
                FENRIZA.Shared.ImageManipulation.PDFHelper.AddImageToPdf(doc, Sub(img) img.SetData(hiddenPage), Item)
            Next

            Return FENRIZA.Shared.ImageManipulation.PDFHelper.GetPDFBytes(doc, False, False, False)
        End Using
    End Function
End Module
