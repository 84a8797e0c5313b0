Imports System.Drawing.Imaging
Imports System.IO

Namespace Business
    ''' <summary>
    ''' Helpers for black-and-white TIFF pages held as byte arrays. Every page written here is
    ''' encoded with CCITT Group 4 compression. The constructor is private, so only the shared
    ''' members are used.
    ''' </summary>
    Public Class TIFF
        Private Sub New()

        End Sub

        ' <summary>
        ' This method is used to convert a 1-Bit bitmap into a TIF byte array
        ' </summary>
        ' <param name="p1BitBitmap">The 1-Bit Bitmap</param>
        ' <returns>The TIF Byte Array</returns>
        Public Shared Function BitMapToTIFByteArray(ByRef p1BitBitmap As Bitmap) As Byte()
            Dim pbaTifByteArray As Byte() = Nothing

            Dim pcImageEncoderInfo() As System.Drawing.Imaging.ImageCodecInfo
            Dim pcEncoderParameters As EncoderParameters
            Dim psMemoryStream As MemoryStream

            pcImageEncoderInfo = ImageCodecInfo.GetImageEncoders()

            For Each pcCurrentCodec As ImageCodecInfo In pcImageEncoderInfo
                If (pcCurrentCodec.MimeType = "image/tiff") Then
                    pcEncoderParameters = New EncoderParameters(1)
                    ' CCITT4 is a bilevel scheme, which is why the input is a 1-bit bitmap.
                    pcEncoderParameters.Param(0) = New EncoderParameter(New Encoder(Encoder.Compression.Guid), CLng(EncoderValue.CompressionCCITT4))

                    psMemoryStream = New MemoryStream()
                    p1BitBitmap.Save(psMemoryStream, pcCurrentCodec, pcEncoderParameters)
                    pcEncoderParameters.Dispose()

                    pbaTifByteArray = ByteArray.FromMemoryStream(psMemoryStream)
                    Exit For
                End If
            Next

            ' This is Nothing when no TIFF encoder is installed.
            Return pbaTifByteArray
        End Function

        ' <summary>
        ' This method is used to copy the tiff tages from 1 bitmap to another
        ' </summary>
        ' <param name="pcSource1BitBitmap">The 1BitBitmap to copy tags from</param>
        ' <param name="pcDest1BitBitmap">The 1BitBitmap to copy tags to</param>
        Private Shared Sub CopyTIFFTags(pcSource1BitBitmap As Bitmap, ByRef pcDest1BitBitmap As Bitmap)
            ' This keeps the source DPI, so the cropped page prints at the same physical scale.
            pcDest1BitBitmap.SetResolution(pcSource1BitBitmap.HorizontalResolution, pcSource1BitBitmap.VerticalResolution)

            For Each pcPropertyItem As PropertyItem In pcSource1BitBitmap.PropertyItems
                pcDest1BitBitmap.SetPropertyItem(pcPropertyItem)
            Next
        End Sub

        ''' <summary>
        ''' Removes rows from the top of the page. At 200 dpi, 0.5 inch removes 100 rows, so a
        ''' 2200-row page becomes 2100 rows. The crop must be less than the page height, or Clone
        ''' gets a rectangle outside the image and fails.
        ''' </summary>
        Public Shared Function CropTopOfTIF(ByRef pba1BitTIFBitmap As Byte(), pdAmountToCropInInches As Double) As Byte()
            Try
                Dim psSource1BitBmp As New Bitmap(ByteArray.ToMemoryStream(pba1BitTIFBitmap))
                ' CInt rounds to the nearest integer, so 0.333 inch at 300 dpi gives 100 rows, not
                ' 99.
                Dim piTopCoordinate As Integer = CInt((pdAmountToCropInInches * psSource1BitBmp.VerticalResolution))
                Dim psNewRectangle As New Rectangle(0, piTopCoordinate, psSource1BitBmp.Width, psSource1BitBmp.Height - piTopCoordinate)

                Dim pcDest1BitBitmap As Bitmap = psSource1BitBmp.Clone(psNewRectangle, Imaging.PixelFormat.Format1bppIndexed)
                TIFF.CopyTIFFTags(psSource1BitBmp, pcDest1BitBitmap)

                ' The source is disposed only after CopyTIFFTags has read its resolution and
                ' property items.
                psSource1BitBmp.Dispose()

                Dim pbaTifByteArray As Byte() = TIFF.BitMapToTIFByteArray(pcDest1BitBitmap)
                pcDest1BitBitmap.Dispose()

                Return pbaTifByteArray
            Catch ex As Exception
                ' The original exception text, including its stack trace, survives only inside the
                ' message. Callers cannot catch the original exception type.
                Throw New Exception(ex.ToString)
            End Try
        End Function

        ' <summary>
        ' Function used to Retrieve the path in which the application is 
        ' currently running.
        ' </summary>
        Public Shared ReadOnly Property AppPath() As String
            Get
                Dim psAppPath As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
                ' GetDirectoryName already ends a drive root with a backslash, as in "C:\", so the
                ' check avoids doubling it.
                If Not psAppPath.EndsWith("\") Then
                    psAppPath &= "\"
                End If

                Return psAppPath
            End Get
        End Property

        ' <summary>
        ' Function used to return the number of pages in a multipage tif
        ' </summary>
        ' <param name="MultiPageTIF">The multipage TIF to retrieve count on</param>
        Public Shared Function GetNumberOfPagesInMultiPageTIF(ByRef MultiPageTIF As Byte()) As Integer
            Try
                Dim piCount As Integer = 0
                ' Image.FromFile keeps the file locked until disposed, so the delete has to come
                ' after the Using block.
                Dim psTempPath As String = IO.Path.GetTempFileName()
                Try
                    IO.File.WriteAllBytes(psTempPath, MultiPageTIF)

                    Using psImage As System.Drawing.Image = System.Drawing.Image.FromFile(psTempPath)
                        piCount = psImage.GetFrameCount(System.Drawing.Imaging.FrameDimension.Page)
                    End Using
                Finally
                    Try
                        File.Delete(psTempPath)
                    Catch
                        'If the delete fails, leave it; it is only a temp file
                    End Try
                End Try

                Return piCount

            Catch ex As Exception
                Throw New Exception(ex.ToString)
            End Try
        End Function

        ' <summary>
        ' Function used to create a list of single page tifs from a multipage tif
        ' </summary>
        ' <param name="MultiPageTIF">The multipage TIF to break apart</param>
        Public Shared Function ConvertMultiPageTIFToSinglePageTIFs(ByRef MultiPageTIF As Byte()) As List(Of Byte())
            Try
                Dim colByteArrayOfCroppedTifs As New List(Of Byte())

                Dim psTempPath As String = IO.Path.GetTempFileName()
                Try
                    IO.File.WriteAllBytes(psTempPath, MultiPageTIF)

                    Using psImage As Bitmap = DirectCast(System.Drawing.Image.FromFile(psTempPath), Bitmap)
                        Dim piTotalFrames As Integer = psImage.GetFrameCount(System.Drawing.Imaging.FrameDimension.Page)

                        ' SelectActiveFrame chooses the page that Save writes. Each page becomes its
                        ' own single-page TIFF, and a zero page count gives an empty list.
                        For piIndex As Integer = 0 To piTotalFrames - 1
                            psImage.SelectActiveFrame(System.Drawing.Imaging.FrameDimension.Page, piIndex)
                            colByteArrayOfCroppedTifs.Add(BitMapToTIFByteArray(psImage))
                        Next
                    End Using
                Finally
                    Try
                        File.Delete(psTempPath)
                    Catch
                        'If the delete fails, leave it; it is only a temp file
                    End Try
                End Try

                Return colByteArrayOfCroppedTifs

            Catch ex As Exception
                Throw New Exception(ex.ToString)
            End Try
        End Function

        ' <summary>
        ' Function used to build a multipage TIF byte array out of an array of
        ' single page tifs
        ' </summary>
        ' <param name="colByteArrayOfImages">A list of Single-page TIFs</param>
        Public Shared Function ConvertSinglePageTIFsToMultiPageTIF(ByRef colByteArrayOfImages As List(Of Byte())) As Byte()
            Dim pbaBytes As Byte() = Nothing

            Try
                'if there is only one document in the list, then return it
                If colByteArrayOfImages.Count <= 1 Then
                    ' An empty list fails here with an index error, which is rethrown as
                    ' Exception. A single page comes back unchanged and is not re-encoded.
                    Return colByteArrayOfImages(0)
                End If

                'otherwise we'll build a multi-page tiff
                'to do so we're going to build a memory stream of the bytes
                'inject the byte strea into the first document in the list, and
                'go from there
                Dim pcMemoryStream As New MemoryStream()
                Dim pc1BitBitmap As Bitmap = Nothing

                Dim pcEncoderInfo As ImageCodecInfo = Nothing
                Dim pcImageEncoderInfo() As System.Drawing.Imaging.ImageCodecInfo = ImageCodecInfo.GetImageEncoders()


                ' The loop variable is the outer pcEncoderInfo, so after Exit For it still holds
                ' the TIFF codec used by the saves below.
                For Each pcEncoderInfo In pcImageEncoderInfo
                    If (pcEncoderInfo.MimeType = "image/tiff") Then
                        Exit For
                    End If
                Next

                ' Param(0) is the save flag and is replaced on each page. Param(1) keeps the same
                ' compression for every page.
                Dim pcEncoderParameters As EncoderParameters = New EncoderParameters(2)

                pcEncoderParameters.Param(1) = New EncoderParameter(New Encoder(Encoder.Compression.Guid), CLng(EncoderValue.CompressionCCITT4))

                Dim pbaCurrentTifImage As Byte()
                Dim pcCurrentBitmap As Bitmap
                For piIndex As Integer = 0 To colByteArrayOfImages.Count - 1
                    pbaCurrentTifImage = colByteArrayOfImages(piIndex)
                    pcCurrentBitmap = New Bitmap(ByteArray.ToMemoryStream(pbaCurrentTifImage))

                    If piIndex = 0 Then
                        'We don't need to worry about appending the first page, just save it
                        pc1BitBitmap = pcCurrentBitmap
                        ' GDI+ needs this order for multi-page saves: MultiFrame on the first
                        ' Save, FrameDimensionPage on each SaveAdd, then a single Flush.
                        pcEncoderParameters.Param(0) = New EncoderParameter(Encoder.SaveFlag, CLng(EncoderValue.MultiFrame))
                        pc1BitBitmap.Save(pcMemoryStream, pcEncoderInfo, pcEncoderParameters)
                    Else
                        'Any page that is not the first page must be added
                        pcEncoderParameters.Param(0) = New EncoderParameter(Encoder.SaveFlag, CLng(EncoderValue.FrameDimensionPage))
                        ' SaveAdd appends to the stream that the first page was saved into. That
                        ' first bitmap must stay undisposed until the Flush below.
                        pc1BitBitmap.SaveAdd(CType(pcCurrentBitmap, System.Drawing.Image), pcEncoderParameters)
                        If piIndex = colByteArrayOfImages.Count - 1 Then
                            'Case for last page
                            pcEncoderParameters.Param(0) = New EncoderParameter(Encoder.SaveFlag, CLng(EncoderValue.Flush))
                            pc1BitBitmap.SaveAdd(pcEncoderParameters)

                            pbaCurrentTifImage = Nothing
                            pcEncoderParameters.Dispose()
                            pc1BitBitmap.Dispose()
                            pcCurrentBitmap.Dispose()

                            ' The stream holds a complete file only after Flush, so the bytes are
                            ' read last.
                            pbaBytes = ByteArray.FromMemoryStream(pcMemoryStream)
                        End If
                    End If
                Next

            Catch ex As Exception
                Throw New Exception(ex.ToString)
            End Try

            Return pbaBytes
        End Function

        'Check if we need to convert the image to a multi-frame image.
        Public Shared Function CheckCompression(filename As String, ByRef isSource As Boolean, currDate As DateTime) As String
            Dim outfile As String = filename
            Dim tempFileName As String = String.Empty
            Dim img As Bitmap = Nothing
            Try
                img = New Bitmap(filename)

                ' Save to the temporary path.
                Dim tempPath As String = System.IO.Path.GetTempPath()
                ' The name starts with the short time with colons replaced, so "2:05 PM" becomes
                ' "2_05 PM_<unique>.tif", and each call gets a file name of its own.
                tempFileName = tempPath & "\" & currDate.ToShortTimeString().Replace(":", "_") & "_" & Guid.NewGuid().ToString("N") & ".tif"

                If ((System.IO.Directory.Exists(tempPath) = False)) Then
                    System.IO.Directory.CreateDirectory(tempPath)
                End If

                Dim encoderInfo As ImageCodecInfo = GetEncoderInfo("image/tiff")
                Dim encoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Compression
                Dim encoderParams As EncoderParameters = New EncoderParameters(1)
                Dim encoderParamBW As EncoderParameter = New EncoderParameter(encoder, CType(EncoderValue.CompressionCCITT4, Long))
                encoderParams.Param(0) = encoderParamBW

                'At this point we should have a new file created in the temp bin.
                img.Save(tempFileName, encoderInfo, encoderParams)
            Catch ex As Exception
                isSource = True
                outfile = filename
            Finally
                If img IsNot Nothing Then img.Dispose()
                ' The result depends only on whether the temp file exists, not on whether Save
                ' succeeded.
                If System.IO.File.Exists(tempFileName) Then
                    'We should have a new file created in the temp bin.  Use that one.
                    isSource = False
                    outfile = tempFileName
                Else
                    'Use the source file.
                    isSource = True
                    outfile = filename
                End If
            End Try

            Return outfile
        End Function

        'Get encoder type.
        Private Shared Function GetEncoderInfo(mimeType As String) As ImageCodecInfo
            Dim j As Integer
            Dim encoders As ImageCodecInfo()
            encoders = ImageCodecInfo.GetImageEncoders()
            For j = 0 To encoders.Length - 1
                If (encoders(j).MimeType = mimeType) Then
                    Return encoders(j)
                End If
            Next
            Return Nothing
        End Function
    End Class
End Namespace
