Imports System.Drawing
Imports FENRIZA.Court.Business

''' <summary>
''' Document stamping: a page is shrunk to leave white space on top for the stamp, and the
''' stamp text is drawn onto the page in the stamp colour.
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
End Class
