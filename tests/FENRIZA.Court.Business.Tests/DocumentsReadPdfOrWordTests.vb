Imports System.Drawing
Imports System.IO
Imports WebSupergoo.ABCpdf11
Imports FENRIZA.Court.Business

''' <summary>
''' cDocuments.ReadPDFOrWord picks the reader by the file extension, whatever its letter case: a
''' TIFF upload adds one page per stream.
''' </summary>
Public Class DocumentsReadPdfOrWordTests

  Private Shared Function TiffStream() As Stream
    Dim ms As New MemoryStream()
    Using bmp As New Bitmap(40, 60)
      Using g = Graphics.FromImage(bmp)
        g.Clear(Color.White)
      End Using
      bmp.Save(ms, Imaging.ImageFormat.Tiff)
    End Using
    ms.Position = 0
    Return ms
  End Function

  <Fact>
  Public Sub AnUpperCaseTiffExtensionAddsEveryStreamAsAPage()
    Using doc As New Doc()
      cDocuments.ReadPDFOrWord({TiffStream(), TiffStream()}, "TIF", doc)
      Assert.Equal(2, doc.PageCount)
    End Using
  End Sub

End Class
