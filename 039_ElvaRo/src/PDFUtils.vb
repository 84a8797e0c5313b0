Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Linq
Imports System.Web

Imports Accusoft.ImagXpress10.Net

Imports FENRIZA.Collections

''' <summary>
''' Holds only Shared members; the private constructor stops instances being created.
''' </summary>
Public NotInheritable Class PDFUtils
	Private Sub New()
	End Sub
	''' <summary>
	''' Sends PDF via web taking careful attention to setup appropriate headers which avoid SSL issues 
	''' with other methods of transmiting PDF file data (avoids failure to open in IE)
	''' </summary>
	''' <param name="OutResponse">Response object from web page</param>
	''' <param name="psFilePrefix">string prefixed to file's temporary filename (Default: "doc")</param>
	''' <param name="pbtPDF">Byte Array containing PDF</param>
       Public Shared Function SendPDFDataViaWeb(ByVal OutResponse As System.Web.HttpResponse, ByVal pbtPDF() As Byte, Optional ByVal psFilePrefix As String = "doc") As Long
           Dim lSent As Long = 0
           Try
               ' The generated name only feeds the Content-Disposition header below, and it is
               ' built before the null check.
               Dim sFileName As String = FileUtils.TempFilename(".pdf", psFilePrefix & "_")
               ''Write the document to the web clients browser.  
               If Not IsNothing(pbtPDF) Then
                   ' Clear drops any page output already buffered, so the body holds only the PDF
                   ' bytes.
                   OutResponse.Clear()
                   OutResponse.ContentType = "application/pdf"
                   OutResponse.BufferOutput = True
                   OutResponse.AddHeader("pragma", "no-cache")
                   OutResponse.AddHeader("Content-Type", "application/pdf")
                   ' "inline" asks the browser to show the PDF in place; the file name is what it
                   ' offers when saving.
                   OutResponse.AddHeader("Content-Disposition", "inline; filename=" & sFileName)
                   OutResponse.BinaryWrite(pbtPDF)
                   OutResponse.Flush()
                   ' After Close nothing more can be written to this response.
                   OutResponse.Close()
                   lSent = pbtPDF.Length
               Else
                   Throw New Exception("No Byte Stream passed to SendPDFData.")
               End If
           Catch ex As Exception
               ' Every failure, the null check above included, is rethrown wrapped, so its
               ' message is in InnerException. A normal return of 0 means an empty array was
               ' sent.
               Throw New Exception("Error Trying to output PDF Byte Stream", ex)
           End Try
           Return lSent
       End Function
       Public Shared Function SendPDFDataViaWeb(ByVal OutResponse As System.Web.HttpResponse, ByVal pOutStream As MemoryStream, Optional ByVal psFilePrefix As String = "doc") As Long
           Dim lSent As Long = 0
           Try
               Dim sFileName As String = FileUtils.TempFilename(".pdf", psFilePrefix & "_")
               ''Write the document to the web clients browser.  
               If Not IsNothing(pOutStream) Then
                   OutResponse.Clear()
                   OutResponse.ContentType = "application/pdf"
                   OutResponse.BufferOutput = True
                   OutResponse.AddHeader("pragma", "no-cache")
                   OutResponse.AddHeader("Content-Type", "application/pdf")
                   OutResponse.AddHeader("Content-Disposition", "inline; filename=" & sFileName)
                   ' WriteTo writes the whole buffer whatever the stream's Position, so the
                   ' caller need not rewind; Length below counts the same bytes.
                   pOutStream.WriteTo(OutResponse.OutputStream)
                   OutResponse.Flush()
                   OutResponse.Close()
                   lSent = pOutStream.Length
               Else
                   Throw New Exception("No Byte Stream passed to SendPDFData.")
               End If
           Catch ex As Exception
               Throw New Exception("Error Trying to output PDF Byte Stream", ex)
           End Try
           Return lSent
       End Function
#Region " Static DLL behavour methods "
	''' <summary>
	'''  Returns the form field name without the "vledoc" or "vdoc" prepended nor the suffix of "_cb" if checkbox.
	''' </summary>
       Public Shared ReadOnly Property PdfFieldShortName(ByVal item As clsField) As String
           Get
               ' Keeps the text after the last dot and drops a checkbox's "_cb" suffix, e.g.
               ' "a.b.Name_cb" and "a.b.Name" both give "Name".
               Return PdfFieldShortName(item.FieldName)
           End Get
       End Property
       Public Shared ReadOnly Property PdfFieldShortName(ByVal item As String) As String
           Get
               ' Same rule on a raw name; Nothing throws.
               Dim sName As String = item.Substring(item.LastIndexOf(".") + 1)
               Return If(sName.EndsWith("_cb", StringComparison.OrdinalIgnoreCase), sName.Substring(0, sName.Length - 3), sName)
           End Get
       End Property
#End Region
End Class
