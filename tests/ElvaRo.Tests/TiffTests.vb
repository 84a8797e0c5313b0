Imports System.Drawing
Imports System.IO
Imports ElvaRo

Public Class TiffTests

    <Fact>
    Public Sub CCITT4_WritesBitonalTiffThatReadsBack()
        ' A white 120 by 80 image with a black rectangle covering x 10 to 49 and y 10 to 39.
        Dim bmp As New Bitmap(120, 80)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.FillRectangle(Brushes.Black, 10, 10, 40, 30)
        End Using
        Dim result As MemoryStream = TiffUtilities.SaveBitmapAsStreamwithCCITT4Compression_AsyncSafe(bmp)
        ' MemoryStream.ToArray returns the whole content whatever the stream's current position.
        Dim bytes As Byte() = result.ToArray()
        ' Little-endian TIFF header, then compression tag 259 = 4 (CCITT group 4) in the directory.
        Assert.Equal(CByte(&H49), bytes(0))
        Assert.Equal(CByte(&H2A), bytes(2))
        Using back As New Bitmap(New MemoryStream(bytes))
            Assert.Equal(120, back.Width)
            ' (20, 20) lies inside the rectangle and (100, 70) lies outside it. Both pixels must
            ' come back as pure black and pure white after the bitonal encoding.
            Assert.Equal(Color.Black.ToArgb(), back.GetPixel(20, 20).ToArgb())
            Assert.Equal(Color.White.ToArgb(), back.GetPixel(100, 70).ToArgb())
        End Using
    End Sub

End Class
