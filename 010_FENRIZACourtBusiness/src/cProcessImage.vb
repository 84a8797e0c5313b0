Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' Shared, stateless image helpers, so the methods can be called from any thread without an
''' instance.
''' </summary>
Public Class cProcessImage

    ' Compresses an image at quality 50 using the encoder for the given MIME type.
    Public Shared Function ConvertImage(ByVal fromImage() As Byte, ByVal mimeType As String) As Byte()
        Dim newContent As Byte()
        Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream
        ms.Write(fromImage, 0, fromImage.Length)
        ' The source stream is left open because GDI+ may keep reading from it for as long as
        ' the image is alive.
        Dim img As Image = Image.FromStream(ms, True)
        Dim bitmap As Bitmap = CType(img, Bitmap)
        Try

            ' Create an EncoderParameters object.
            ' An EncoderParameters object has an array of EncoderParameter
            ' objects. In this case, there is only one
            ' EncoderParameter object in the array.
            Dim myEncoderParameters As EncoderParameters = New EncoderParameters
            ' Quality 50 is passed to whatever encoder the MIME type selects. The default
            ' EncoderParameters constructor provides exactly one slot for it.
            myEncoderParameters.Param(0) = New EncoderParameter(Encoder.Quality, 50)

            ' Nothing comes back when no installed encoder matches mimeType exactly.
            Dim myImageCodecInfo As ImageCodecInfo = GetEncoderInfo(mimeType)

            Dim newStream As System.IO.MemoryStream = New System.IO.MemoryStream ' New stream to place image to after converting.
            bitmap.Save(newStream, myImageCodecInfo, myEncoderParameters)
            newContent = newStream.ToArray
            Return newContent
        Finally
            img.Dispose()
            ms.Dispose()
        End Try
    End Function

    ' Converts an image to a bitonal TIFF stream
    Public Shared Function ConvertToBitonalStream(original As Bitmap) As System.IO.Stream

        Dim newStream As System.IO.MemoryStream = New System.IO.MemoryStream ' New stream to place image to after converting.
        ' The 1bpp copy is disposed once it has been saved. The caller's original bitmap is
        ' never disposed here.
        Using bitmap As Bitmap = ConvertToBitonal(original)
            ' Create an ImageCodecInfo object for our type reqested.
            Dim myImageCodecInfo As ImageCodecInfo = GetEncoderInfo("image/tiff")

            ' Create an Encoder object based on the GUID
            ' for the Compression parameter category.
            Dim myEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Compression

            ' Create an EncoderParameters object.
            ' An EncoderParameters object has an array of EncoderParameter
            ' objects. In this case, there is only one
            ' EncoderParameter object in the array.
            Dim myEncoderParameters As EncoderParameters = New EncoderParameters(1)

            'The TIFF must be set up for CCITT4 Bi-tonal compression.
            Dim myEncoderParameter As EncoderParameter = New EncoderParameter(myEncoder, CInt(EncoderValue.CompressionCCITT4))
            myEncoderParameters.Param(0) = myEncoderParameter
            bitmap.Save(newStream, myImageCodecInfo, myEncoderParameters)
        End Using
        ' After Save the stream position is at the end, so callers must seek to 0 before
        ' reading it.
        Return newStream
    End Function

    ' Converts a Bitmap to a 1 bit per pixel bitonal Bitmap
    Public Shared Function ConvertToBitonal(original As Bitmap) As Bitmap
        Dim source As Bitmap = Nothing

        ' If original bitmap is not already in 32 BPP, ARGB format, then
        ' convert
        If original.PixelFormat <> System.Drawing.Imaging.PixelFormat.Format32bppArgb Then
            ' The bitmap is redrawn as 32bpp ARGB so that the loop below can always read 4
            ' bytes per pixel in B, G, R, A order.
            source = New Bitmap(original.Width, original.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
            ' Matching the DPI keeps DrawImageUnscaled at a 1:1 size, so no pixels are cropped
            ' or scaled.
            source.SetResolution(original.HorizontalResolution, original.VerticalResolution)
            Using g As Graphics = Graphics.FromImage(source)
                g.DrawImageUnscaled(original, 0, 0)
            End Using
        Else
            source = original
        End If

        ' Lock source bits into memory
        Dim srcBmData As System.Drawing.Imaging.BitmapData = source.LockBits(
        New System.Drawing.Rectangle(0, 0, source.Width, source.Height),
        System.Drawing.Imaging.ImageLockMode.[ReadOnly],
        System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        ' Copy source bits to the managed byte array
        Dim dataSize As Integer = srcBmData.Stride * srcBmData.Height
        Dim srcBytes As Byte() = New Byte(dataSize - 1) {}
        Marshal.Copy(srcBmData.Scan0, srcBytes, 0, dataSize)

        ' Release memory.
        source.UnlockBits(srcBmData)

        ' Create destination bitmap
        Dim destination As New Bitmap(source.Width, source.Height, System.Drawing.Imaging.PixelFormat.Format1bppIndexed)

        ' Lock destination bits into memory
        Dim destBmData As System.Drawing.Imaging.BitmapData = destination.LockBits(
        New System.Drawing.Rectangle(0, 0, destination.Width, destination.Height),
        System.Drawing.Imaging.ImageLockMode.WriteOnly,
        System.Drawing.Imaging.PixelFormat.Format1bppIndexed)

        ' Scan through the pixels Y by X
        dataSize = destBmData.Stride * destBmData.Height
        ' Each destination row is padded to a 4-byte stride. For example, a width of 10 needs
        ' 2 bytes of bits but gets a stride of 4.
        Dim destBytes As Byte() = New Byte(dataSize - 1) {}

        Dim x As Integer, y As Integer
        Dim indexSrc As Integer = 0
        Dim indexDest As Integer = 0
        Dim pixelTotal As Integer = 0
        Dim destValue As Byte = 0
        ' 128 is the high bit, because 1bpp indexed data stores the leftmost pixel in the most
        ' significant bit.
        Dim pixelValue As Integer = 128
        Dim height As Integer = source.Height
        Dim width As Integer = source.Width
        ' The sum of B+G+R ranges from 0 to 765. A pixel of 170,170,170 sums to 510 and sets
        ' its bit (palette index 1, white by default), while 166,166,166 sums to 498 and stays
        ' 0 (black).
        Dim threshold As Integer = 500

        For y = 0 To height - 1
            ' Both indexes restart at the stride offset for each row, so padding bytes are
            ' never read as pixels.
            indexSrc = y * srcBmData.Stride
            indexDest = y * destBmData.Stride
            destValue = 0
            pixelValue = 128

            For x = 0 To width - 1
                ' Compute the pixel's color value based
                '  on the values stored in the BGRA bytes

                Dim blue As Integer = srcBytes(indexSrc)
                Dim green As Integer = srcBytes(indexSrc + 1)
                Dim red As Integer = srcBytes(indexSrc + 2)

                pixelTotal = blue + green + red

                If pixelTotal > threshold Then
                    destValue += pixelValue
                End If

                ' The mask reaches 1 after the 8th pixel, so the full byte is written and the
                ' mask resets.
                If pixelValue = 1 Then
                    destBytes(indexDest) = destValue
                    indexDest += 1
                    destValue = 0
                    pixelValue = 128
                Else
                    pixelValue >>= 1
                End If

                ' Alpha is skipped, so transparency has no effect on the result.
                indexSrc += 4
            Next

            ' This flushes the partial last byte when the width is not a multiple of 8. For a
            ' width of 10, the final 2 pixels sit in the top bits and the rest stay 0.
            If pixelValue <> 128 Then
                destBytes(indexDest) = destValue
            End If
        Next

        ' Copy our bytes back to the image
        Marshal.Copy(destBytes, 0, destBmData.Scan0, dataSize)

        ' Release destination bits
        destination.UnlockBits(destBmData)

        ' Release the source if it was cloned
        If source IsNot original Then
            ' Only the temporary 32bpp copy is disposed. A bitmap passed in as 32bpp ARGB is
            ' left to its caller.
            source.Dispose()
        End If

        Return destination
    End Function

    ''' <summary>
    ''' The MIME type is compared with case-sensitive string equality.
    ''' </summary>
    Private Shared Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
        Dim j As Integer
        Dim encoders As ImageCodecInfo()
        encoders = ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = mimeType Then
                Return encoders(j)
            End If
        Next j
        Return Nothing
    End Function


End Class
