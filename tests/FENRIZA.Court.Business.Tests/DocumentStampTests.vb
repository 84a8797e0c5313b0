Imports System.Drawing
Imports System.IO
Imports FENRIZA.Court.Business

''' <summary>
''' Document stamping: a page is shrunk to leave white space on top for the stamp, the stamp
''' text is drawn onto the page in the stamp colour, and a stamp that is not saved is not
''' reported as done.
''' </summary>
Public Class DocumentStampTests

  <Fact>
  Public Sub ThePageIsShrunkToLeaveWhiteSpaceOnTop()
    Using page As New Bitmap(100, 100)
      Using g = Graphics.FromImage(page)
        g.Clear(Color.Black)
      End Using
      Dim errors As String = ""
      Using stamped = CType(cDocument.AddWhitespaceToTop(page, New Size(100, 80), errors), Bitmap)
        Assert.Equal("", errors)
        Assert.Equal(Color.White.ToArgb(), stamped.GetPixel(50, 5).ToArgb())
        Assert.Equal(Color.Black.ToArgb(), stamped.GetPixel(50, 90).ToArgb())
      End Using
    End Using
  End Sub

  <Fact>
  Public Sub TheStampTextIsDrawnInItsColour()
    Using page As New Bitmap(600, 200)
      page.SetResolution(300, 300)
      Using g = Graphics.FromImage(page)
        g.Clear(Color.White)
      End Using
      cDocument.ApplyTexttoImage(page, 10, 10, 50, "Times New Roman", "Red", "FILED 2024 CF 000123")
      Dim redPixels As Integer = 0
      For x = 0 To page.Width - 1 Step 2
        For y = 0 To page.Height - 1 Step 2
          Dim c = page.GetPixel(x, y)
          If c.R > 200 AndAlso c.G < 80 AndAlso c.B < 80 Then redPixels += 1
        Next
      Next
      Assert.True(redPixels > 20, "no red stamp text found")
    End Using
  End Sub

  <Fact>
  Public Sub AStampThatFindsItsFileTakenIsNotReportedAsSaved()
    Dim target As String = Path.GetTempFileName()
    Try
      File.WriteAllBytes(target, {1, 2, 3})
      Dim doc As New cDocument(Nothing, Nothing)
      doc.DocumentID = 5
      ' The court's paths use backslashes (MONO_IOMAP maps them).
      doc.DocumentShare = Path.GetDirectoryName(target).Replace("/", "\") & "\"
      doc.DocumentPath = Path.GetFileName(target)
      Dim image As New MemoryStream()
      Using page As New Bitmap(200, 300)
        Using g = Graphics.FromImage(page)
          g.Clear(Color.White)
        End Using
        page.Save(image, Imaging.ImageFormat.Png)
      End Using
      image.Position = 0
      doc.ImageToImprint = image
      ' Stamped before, so the stamp goes onto the page as it stands.
      doc.PreviouslyStamped = True
      Dim top As New ElvaRo.TiffUtilities.StampSettings(ElvaRo.TiffUtilities.StampLocation.Top) With {.Data = "FILED", .FontSize = 10}
      Dim bottom As New ElvaRo.TiffUtilities.StampSettings(ElvaRo.TiffUtilities.StampLocation.Bottom) With {.Enabled = False}
      ' OverwriteImage off: the file already at the document's path is kept.
      Using worker As New ImprintImageBackgroundWorker(doc, top, bottom, 1, False)
        worker.DesktopUseImageWebService = False
        ' No database: the document keeps the path set above.
        worker.ConnectionString = ""
        worker.ImprintImage(Nothing, Nothing)
      End Using

      Assert.True(doc.ImprintFinished)
      Assert.False(doc.AsyncImprintSuccessful)
      Assert.False(doc.ImageStamped)
      Assert.Same(image, doc.ImageToImprint)
      Assert.Equal({CByte(1), CByte(2), CByte(3)}, File.ReadAllBytes(target))
    Finally
      File.Delete(target)
    End Try
  End Sub
End Class
