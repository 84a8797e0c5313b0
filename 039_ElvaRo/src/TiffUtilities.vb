' Resizes, stamps and re-encodes TIFF page images, mostly by redrawing each page onto a 300 dpi
' canvas of the same physical size before drawing on it. A typical path runs FormatOriginalImage
' first. It squeezes the page into the space left between top and bottom stamp bands sized by
' DetermineHeight, and ApplyStamp then draws the StampSettings text lines into a strip and lays it
' over those bands; UnFormatOriginalImage reverses the squeeze. Encoding goes through GDI+, WPF's
' TiffBitmapEncoder, the ImagXpress library or ImageHelper.CompressTiff, and several of these pass
' data through temporary files. Bitmaps returned by GetBitmapFromImageStream stay bound to a temp
' file recorded in the module-wide StreamList and are released through DisposeBitmap.
' DetermineHeight and ApplyStamp also write back into the StampSettings they receive, so one
' settings object carries state from call to call.
Imports System.Drawing.Imaging
Imports System.IO
Imports Accusoft.ImagXpressSdk
Imports System.Windows.Media.Imaging
Imports System.Drawing
Imports FENRIZA.Shared.ImageManipulation

Public Module TiffUtilities


    ''' <summary>
    ''' Maps the GUID string stored in a bitmap's Tag to the path of the temp .tif file behind that
    ''' bitmap. GetBitmapFromImageStream adds entries and DisposeBitmap removes them, and one list
    ''' is shared by every caller of the module.
    ''' </summary>
    Private StreamList As New SortedList(Of String, String)
    ''' <summary>
    ''' Picks the TIFF compression for output. The result is G4 unless the caller wants the format
    ''' retained and the page is not black and white, in which case Compression.Same keeps the
    ''' source's compression. For example (isBlackAndWhite False, retain True) yields Same, while
    ''' (True, True) and (False, False) both yield G4.
    ''' </summary>
    Public Function GetTifCompression(isBlackAndWhite As Boolean, retainImageFormat As Boolean) As Compression
        Dim result As Compression = Compression.G4
        If retainImageFormat AndAlso isBlackAndWhite = False Then
            result = Compression.Same
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns True, meaning convert to Group 4, whenever the format is not retained, and otherwise
    ''' only for black-and-white pages. It agrees with GetTifCompression, which returns G4 exactly
    ''' when this returns True.
    ''' </summary>
    Public Function ConvertToGroup4(isBlackAndWhite As Boolean, retainImageFormat As Boolean) As Boolean
        Dim result As Boolean = True
        If retainImageFormat Then
            result = isBlackAndWhite
        End If
        Return result
    End Function

    ''' <summary>
    ''' Holds per-stamp options that DetermineHeight and ApplyStamp both read and write.
    ''' DetermineHeight fills DataList and LineHeight and may shorten Data, while ApplyStamp caches
    ''' StampHeight and may reset yLoc. Only Location is set by the constructor.
    ''' </summary>
    Public Class StampSettings
        Public Sub New(locale As StampLocation)
            Me.Location = locale
        End Sub

        ''' <summary>
        ''' Defaults to True. When False, ApplyStamp returns the page untouched, and a bottom
        ''' settings object makes FormatOriginalImage and UnFormatOriginalImage reserve no bottom
        ''' band.
        ''' </summary>
        Private _enabled As Boolean = True
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
            End Set
        End Property

        Private _Location As StampLocation
        Public Property Location As StampLocation
            Get
                Return _Location
            End Get
            Set(value As StampLocation)
                _Location = value
            End Set
        End Property

        ''' <summary>
        ''' Stamp text. When DataList is empty, DetermineHeight breaks this text into lines and, if
        ''' wrapping is needed, overwrites it with the last remainder it measured.
        ''' </summary>
        Private _Data As String
        Public Property Data As String
            Get
                Return _Data
            End Get
            Set(value As String)
                _Data = value
            End Set
        End Property

        Private _FontSize As Integer
        Public Property FontSize As Integer
            Get
                Return _FontSize
            End Get
            Set(value As Integer)
                _FontSize = value
            End Set
        End Property

        ''' <summary>
        ''' Horizontal pixel offset of the text inside the strip. DetermineHeight also subtracts it
        ''' from the width available for wrapping.
        ''' </summary>
        Private _xLoc As Integer
        Public Property xLoc As Integer
            Get
                Return _xLoc
            End Get
            Set(value As Integer)
                _xLoc = value
            End Set
        End Property

        ''' <summary>
        ''' Vertical pixel offset. It is added to each text row and to the band height for Top
        ''' stamps, and for UpperBottom it is the page row where the strip is laid.
        ''' </summary>
        Private _yLoc As Integer
        Public Property yLoc As Integer
            Get
                Return _yLoc
            End Get
            Set(value As Integer)
                _yLoc = value
            End Set
        End Property

        ''' <summary>
        ''' Lines drawn one per row by ApplyStamp. When Nothing or empty, DetermineHeight builds
        ''' them from Data; when already filled, they are kept as given.
        ''' </summary>
        Private _DataList As List(Of String)
        Public Property DataList As List(Of String)
            Get
                Return _DataList
            End Get
            Set(value As List(Of String))
                _DataList = value
            End Set
        End Property

        ''' <summary>
        ''' When True, ApplyStamp draws no text, so the strip is only its white fill, or nothing at
        ''' all for UpperBottom.
        ''' </summary>
        Private _WhiteOut As Boolean
        Public Property WhiteOut As Boolean
            Get
                Return _WhiteOut
            End Get
            Set(value As Boolean)
                _WhiteOut = value
            End Set
        End Property

        ''' <summary>
        ''' Strip thickness in pixels. Zero means not yet known: ApplyStamp then computes it once
        ''' with DetermineHeight and keeps it for later pages that use the same settings.
        ''' </summary>
        Private _StampHeight As Integer
        Public Property StampHeight As Integer
            Get
                Return _StampHeight
            End Get
            Set(value As Integer)
                _StampHeight = value
            End Set
        End Property
        ''' <summary>
        ''' Pixel height of one measured line, set by DetermineHeight. ApplyStamp spaces rows by
        ''' this value plus 2.
        ''' </summary>
        Private _LineHeight As Integer
        Public Property LineHeight As Integer
            Get
                Return _LineHeight
            End Get
            Set(value As Integer)
                _LineHeight = value
            End Set
        End Property
        Private _StampFirstPageOnly As Boolean = False
        Public Property StampFirstPageOnly As Boolean
            Get
                Return _StampFirstPageOnly
            End Get
            Set(value As Boolean)
                _StampFirstPageOnly = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Top, Bottom and UpperBottom produce horizontal strips as wide as the page. Left and Right
    ''' produce a strip as long as the page is tall, rotated 90 degrees. UpperBottom is laid over
    ''' page content at yLoc without a white fill and reserves no top band. None matches no
    ''' placement branch, so ApplyStamp's strip width stays 0 for it.
    ''' </summary>
    Public Enum StampLocation
        Top
        Bottom
        Left
        Right
        None
        UpperBottom
    End Enum

    ''' <summary>
    ''' Given a TIFF stream, get page count
    ''' </summary>
    ''' <param name="str">Stream</param>
    ''' <returns>Int</returns>
    ''' <remarks>8/21/2008</remarks>
    Public Function PageCount(ByVal str As Stream) As Integer
        ' A MemoryStream is copied to a temp file and opened with Image.FromFile; any other stream
        ' goes straight to Image.FromStream. Either way the page frame count is read and the image
        ' disposed. A Nothing stream returns 0, and decode errors are not caught here.
        Dim result As Integer = 0
        Dim m As MemoryStream = TryCast(str, MemoryStream)
        If m IsNot Nothing Then
            Dim b As Byte() = m.ToArray

            Dim filePath As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName())
            System.IO.File.WriteAllBytes(filePath, b)
            Using img As Bitmap = CType(System.Drawing.Image.FromFile(filePath), Bitmap)
                result = img.GetFrameCount(FrameDimension.Page)
            End Using
            ' The file delete comes only after the Using has closed the image, because
            ' Image.FromFile keeps the file open until disposal. A failed delete is ignored and
            ' leaves the file in the temp folder.
            Array.Resize(b, 0)
            b = Nothing
            Try
                System.IO.File.Delete(filePath)
            Catch
            End Try

            m = Nothing

        ElseIf str IsNot Nothing Then
            Using img As Bitmap = CType(Image.FromStream(str), Bitmap)
                result = img.GetFrameCount(FrameDimension.Page)
            End Using
        End If
        Return result
    End Function

    ''' <summary>
    ''' Selects each page frame in turn and encodes it alone with BitMapToTIFByteArray, so the VB
    ''' Collection holds one byte array per page in order, with the first page at index 1. The input
    ''' bitmap is left with its last frame active.
    ''' </summary>
    Public Function ConvertMultiPageTIFToSinglePageTIFs(ByVal pMultiPageBitMap As Bitmap) As Collection
        Dim result As New Collection
        Dim pFrameCount As Integer
        Dim pActiveFrame As Integer
        pFrameCount = pMultiPageBitMap.GetFrameCount(FrameDimension.Page)
        For pActiveFrame = 0 To pFrameCount - 1
            pMultiPageBitMap.SelectActiveFrame(FrameDimension.Page, pActiveFrame)
            result.Add(BitMapToTIFByteArray(pMultiPageBitMap))
        Next
        Return result
    End Function

    ''' <summary>
    ''' Encodes the bitmap's active frame as a single-page CCITT Group 4 TIFF. GDI+ first writes it
    ''' as TIFF into a memory stream, WPF's BitmapImage decodes that stream, and a TiffBitmapEncoder
    ''' re-encodes it into str.
    ''' </summary>
    Public Function BitMapToTIFByteArray(ByRef p1BitBitmap As Bitmap) As Byte()
        Dim bError As String = String.Empty
        ' str is declared outside the Try, so after a suppressed error the bytes written so far
        ' are still returned.
        Dim str As New MemoryStream()
        Try
            Using outputStream As New MemoryStream()
                Dim bmImage As New BitmapImage()

                bmImage.BeginInit()
                p1BitBitmap.Save(outputStream, System.Drawing.Imaging.ImageFormat.Tiff)
                bmImage.StreamSource = outputStream
                bmImage.EndInit()

                Dim newEnc As New TiffBitmapEncoder()
                newEnc.Compression = TiffCompressOption.Ccitt4

                newEnc.Frames.Add(BitmapFrame.Create(bmImage))
                newEnc.Save(str)
            End Using

        Catch exp As Exception
            bError = exp.Message.ToLower

        Finally
            ' The error is suppressed only when its lowercased message contains both
            ' "bitmapmetadata" and "not available". Any other message is rethrown with the method
            ' name as a prefix.
            If bError <> String.Empty AndAlso _
               (Not bError.Contains("bitmapmetadata".ToLower) OrElse _
                Not bError.Contains("not available".ToLower)) Then
                Throw New Exception("BitMapToTIFByteArray(): " & bError)
            End If
        End Try

        Return ByteUtils.FromMemoryStream(str)
    End Function

    ''' <summary>
    ''' Returns the pixel thickness of a stamp band for orgImg. As side effects it word-wraps
    ''' settings.Data into settings.DataList and sets settings.LineHeight. The starting value is
    ''' half the vertical resolution rounded up, e.g. 150 at 300 dpi; it is returned for Left, Right
    ''' and None, and whenever any step throws. Top gives (line height + 2) times the line count
    ''' plus yLoc, and Bottom and UpperBottom give the same without yLoc. With 40-pixel lines, three
    ''' lines and yLoc 20, a Top band is 42 * 3 + 20 = 146.
    ''' </summary>
    Public Function DetermineHeight(orgImg As Image, settings As StampSettings) As Integer
        Dim result As Integer = Convert.ToInt32(Math.Ceiling(orgImg.VerticalResolution / 2))
        Try

            Dim size As New SizeF
            Dim sList As New List(Of String)
            ' The scratch bitmap only supplies a Graphics with orgImg's size and resolution, so
            ' MeasureString returns pixels at the page's dpi.
            Using pImage As New Bitmap(orgImg.Width, orgImg.Height)
                pImage.SetResolution(orgImg.HorizontalResolution, orgImg.VerticalResolution)
                Using pGraphic As Graphics = Graphics.FromImage(pImage)
                    Using drawFont As New Font("Arial", settings.FontSize)
                        size = pGraphic.MeasureString(settings.Data, drawFont)
                        ' Despite the name, this is characters per pixel. Multiplying it by
                        ' maxWidth estimates how many characters fit on one line.
                        Dim widthPerLetter As Double = settings.Data.Length / size.Width
                        Dim maxWidth As Integer = 0
                        If settings.Location = StampLocation.Top _
                               OrElse settings.Location = StampLocation.Bottom _
                               OrElse settings.Location = StampLocation.UpperBottom Then
                            ' The available line width is the page width for horizontal strips, or
                            ' the page height for Left/Right because that strip is rotated, minus
                            ' xLoc in both cases. Other locations keep 0, which the test below
                            ' treats as no limit.
                            maxWidth = (pImage.Width - settings.xLoc)
                        ElseIf settings.Location = StampLocation.Left _
                            OrElse settings.Location = StampLocation.Right Then
                            maxWidth = (pImage.Height - settings.xLoc)
                        End If

                        Dim spaceIndex As Integer = 0
                        Dim startIndex As Integer = 0
                        ' Lines already supplied by the caller are kept. The band height is then
                        ' based on measuring the whole Data as one string.
                        If settings.DataList Is Nothing OrElse settings.DataList.Count = 0 Then
                            ' Text that fits, or that has no width limit, becomes a single
                            ' unchanged line.
                            If size.Width < maxWidth OrElse maxWidth <= 0 Then
                                sList.Add(settings.Data)

                            Else
                                ' Each pass estimates the break index, backs up to the nearest
                                ' space at or before it, and emits the text before that space as a
                                ' line. Example: 120 characters measuring 3000 pixels against a
                                ' 2500-pixel limit give 0.04 characters per pixel and startIndex
                                ' 100. A space at index 95 then yields a 95-character line and
                                ' leaves a 24-character remainder.
                                While size.Width > maxWidth
                                    startIndex = Math.Floor((widthPerLetter * maxWidth))
                                    spaceIndex = startIndex
                                    While spaceIndex >= 0
                                        If settings.Data(spaceIndex) = " "c Then
                                            sList.Add(settings.Data.Substring(0, spaceIndex))
                                            spaceIndex += 1
                                            settings.Data = settings.Data.Substring(spaceIndex, settings.Data.Length - spaceIndex)
                                            Exit While
                                        End If
                                        spaceIndex -= 1
                                    End While
                                    ' spaceIndex ends at -1 only when no space was found. A space at
                                    ' index 0 leaves spaceIndex at 1.
                                    If spaceIndex <= 0 Then
                                        ' With no space to break on, the line is cut at the
                                        ' estimated index.
                                        sList.Add(settings.Data.Substring(0, startIndex))
                                        settings.Data = settings.Data.Substring(startIndex, settings.Data.Length - startIndex)
                                    End If
                                    size = pGraphic.MeasureString(settings.Data, drawFont)
                                    ' Once the remainder fits, it becomes the last line and the
                                    ' loop ends. Otherwise widthPerLetter is refreshed from the
                                    ' remainder and the next line is split off.
                                    If size.Width <= maxWidth Then
                                        sList.Add(settings.Data)
                                    End If
                                    widthPerLetter = settings.Data.Length / size.Width
                                End While
                            End If
                            settings.DataList = sList
                        End If
                    End Using
                End Using
            End Using
            ' Both LineHeight and the band height use the last measured string, which is one line
            ' of the final remainder when wrapping happened.
            settings.LineHeight = Math.Round(size.Height)
            If settings.Location = StampLocation.Top Then
                result = ((size.Height + 2) * settings.DataList.Count) + settings.yLoc
            ElseIf settings.Location = StampLocation.Bottom Then
                result = ((size.Height + 2) * settings.DataList.Count)
            ElseIf settings.Location = StampLocation.UpperBottom Then
                result = (size.Height + 2) * settings.DataList.Count
            End If
            size = Nothing
        Catch
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Decodes the page through GetBitmapFromImageStream and redraws it onto a white 300 dpi bitmap
    ''' of the same physical size. The page is squeezed vertically into the space between the top
    ''' and bottom stamp bands, so ApplyStamp can later fill those bands without covering content.
    ''' Example: a 1700 x 2200 page at 200 dpi is 8.5 x 11 inches and becomes 2550 x 3300; with
    ''' bands of 146 and 150 pixels, the page lands in a 3004-pixel-high area starting at row 146.
    ''' Errors in the inner block are only logged, and the method then returns Nothing.
    ''' </summary>
    Public Function FormatOriginalImage(topSet As StampSettings, bottomSet As StampSettings, imageStream As Stream, Optional loglist As List(Of String) = Nothing, Optional disposeImageStream As Boolean = True) As Bitmap
        Dim result As Bitmap = Nothing
        Dim newWidth As Integer = 0
        Dim newHeight As Integer = 0
        Dim logIt As Boolean = loglist IsNot Nothing
        Try
            Dim bmWidth As Integer = 0
            Dim bmHorizontalResolution As Integer = 0
            Dim bmVerticalResolution As Integer = 0
            Dim bmheightInInches As Decimal = 0
            Dim bmwidthInInches As Decimal = 0
            Dim bmHeight As Integer = 0

            If logIt Then
                loglist.Add("Formatting Original Image")
            End If

            Dim orgImg As Image = Nothing
            Try
                orgImg = GetBitmapFromImageStream(imageStream, disposeImageStream)
                bmWidth = orgImg.Width
                bmHeight = orgImg.Height
                bmHorizontalResolution = orgImg.HorizontalResolution
                bmVerticalResolution = orgImg.VerticalResolution
                bmwidthInInches = bmWidth / bmHorizontalResolution
                bmheightInInches = bmHeight / bmVerticalResolution
                ' Assigning the Decimal inch value times 300 to an Integer rounds to the nearest
                ' pixel.
                newWidth = bmwidthInInches * 300
                newHeight = bmheightInInches * 300
                Dim pBitmap As Bitmap = Nothing
                If logIt Then
                    loglist.Add("Creating new image width:" & newWidth.ToString & " height:" & newHeight.ToString)
                End If
                pBitmap = New Bitmap(newWidth, newHeight)

                pBitmap.SetResolution(300, 300)

                If logIt Then
                    loglist.Add("Painting image white")
                End If
                Using pGraphic As Graphics = Graphics.FromImage(pBitmap)
                    pGraphic.FillRectangle(Brushes.White, 0, 0, pBitmap.Width, pBitmap.Height)
                End Using
                If logIt Then
                    loglist.Add("Determine Top Stamp Height")
                End If
                ' Band heights are measured on the 300 dpi canvas, so they are in the same pixels
                ' the stamp is later drawn in; this call also fills the settings' DataList and
                ' LineHeight. The top height is measured even when topSet is disabled. Only an
                ' UpperBottom top stamp, which is overlaid, reserves nothing.
                Dim topHeight As Integer = DetermineHeight(pBitmap, topSet)
                If topSet.Location = StampLocation.UpperBottom Then
                    topHeight = 0
                End If
                Dim bottomHeight As Integer = 0
                If bottomSet.Enabled = True Then
                    If logIt Then
                        loglist.Add("Determine Bottom Stamp Height")
                    End If
                    bottomHeight = DetermineHeight(pBitmap, bottomSet)
                End If
                If logIt Then
                    loglist.Add("Drawing image")
                End If
                Using dGraph As Graphics = Graphics.FromImage(pBitmap)
                    dGraph.Clear(Color.White)
                    ' The destination keeps the full width but only the height between the bands,
                    ' so the page shrinks vertically only. The source rectangle is the whole
                    ' original.
                    dGraph.DrawImage(orgImg, New Rectangle(New Point(0, topHeight), New Size(pBitmap.Width, pBitmap.Height - topHeight - bottomHeight)), New Rectangle(New Point(0, 0), New Size(orgImg.Width, orgImg.Height)), GraphicsUnit.Pixel)
                End Using
                result = pBitmap
            Catch exp As Exception
                If logIt Then
                    loglist.Add("ERROR in Format Image1: " & exp.Message)
                End If

            Finally
                If orgImg IsNot Nothing Then
                    ' DisposeBitmap closes the bitmap and deletes the temp file that
                    ' GetBitmapFromImageStream created for it. This runs on both success and
                    ' failure.
                    DisposeBitmap(orgImg)
                End If
                orgImg = Nothing
            End Try
        Catch exp As Exception
            If logIt Then
                loglist.Add("ERROR in Format Image2: " & exp.Message)
            End If
            ' This outer handler rethrows with the computed width and height as a prefix, keeping
            ' the original exception as the inner exception.
            Throw New Exception(newWidth.ToString & "," & newHeight.ToString & " : " & exp.Message, exp)
        End Try
        If logIt Then
            loglist.Add("Finish Formatting Image")
        End If
        Return result
    End Function

    ''' <summary>
    ''' Reverses FormatOriginalImage. It re-derives the band heights from the settings, takes the
    ''' part of the image lying between them, and stretches it back over the whole canvas. The
    ''' result is then round-tripped through Group 4 compression. The returned bitmap comes from
    ''' GetBitmapFromImageStream, so it is backed by a temp file and is released with DisposeBitmap.
    ''' The input stream is only read with ToArray and is not disposed here.
    ''' </summary>
    Public Function UnFormatOriginalImage(topSet As StampSettings, bottomSet As StampSettings, imageStream As MemoryStream) As Bitmap
        Dim result As Bitmap = Nothing

        Dim bmWidth As Integer = 0
        Dim bmHorizontalResolution As Integer = 0
        Dim bmVerticalResolution As Integer = 0
        Dim bmheightInInches As Decimal = 0
        Dim bmwidthInInches As Decimal = 0
        Dim bmHeight As Integer = 0

        Dim pByteArray As Byte() = imageStream.ToArray
        ' The bytes are written to a temp file and loaded with Image.FromFile, which keeps the
        ' file open until the Using ends. The delete is attempted only after that.
        Dim file As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName())
        System.IO.File.WriteAllBytes(file, pByteArray)
        Array.Resize(pByteArray, 0)
        pByteArray = Nothing
        Using orgImg As Image = Image.FromFile(file)

            bmWidth = orgImg.Width '3447
            bmHeight = orgImg.Height '4464
            bmHorizontalResolution = orgImg.HorizontalResolution '300
            bmVerticalResolution = orgImg.VerticalResolution '300
            bmwidthInInches = bmWidth / bmHorizontalResolution '11.49
            bmheightInInches = bmHeight / bmVerticalResolution '14.88

            ' The canvas has the same physical size at 300 dpi; for the 300 dpi values in the
            ' trailing comments the pixel size is unchanged. Convert.ToInt32 rounds half to even.
            result = New Bitmap(Convert.ToInt32(bmwidthInInches * 300), Convert.ToInt32(bmheightInInches * 300))

            result.SetResolution(300, 300)

            Using pGraphic As Graphics = Graphics.FromImage(result)
                pGraphic.FillRectangle(Brushes.White, 0, 0, result.Width, result.Height)
            End Using

            ' These heights have to match the ones used when formatting, or the cut will be off.
            ' DetermineHeight keeps an existing DataList, so settings reused from formatting give
            ' the same line counts.
            Dim topHeight As Integer = DetermineHeight(result, topSet)
            If topSet.Location = StampLocation.UpperBottom Then
                topHeight = 0
            End If
            Dim bottomHeight As Integer = 0
            If bottomSet.Enabled = True Then
                bottomHeight = DetermineHeight(result, bottomSet)
            End If

            Using dGraph As Graphics = Graphics.FromImage(result)
                dGraph.Clear(Color.White)
                ' The arguments are the reverse of FormatOriginalImage: the source rectangle is
                ' the region between the band heights and the destination is the original's full
                ' size. The squeezed content is therefore stretched back out and the bands are
                ' dropped.
                dGraph.DrawImage(orgImg, New Rectangle(New Point(0, 0), New Size(orgImg.Width, orgImg.Height)), New Rectangle(New Point(0, topHeight), New Size(result.Width, result.Height - topHeight - bottomHeight)), GraphicsUnit.Pixel)
            End Using
            ' The 300 dpi bitmap is disposed inside the save call. result is replaced by a fresh
            ' file-backed bitmap decoded from the Group 4 TIFF.
            result = GetBitmapFromImageStream(SaveBitmapAsStreamwithCCITT4Compression_AsyncSafe(result))
        End Using
        Try
            System.IO.File.Delete(file)
        Catch
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns a new 300 dpi copy of img with the stamp drawn into a separate strip bitmap and
    ''' composited at the edge set by settings.Location; when the stamp is disabled, the same img
    ''' instance comes back. The strip is as long as the page edge and StampHeight thick, and for
    ''' Left and Right it is built horizontally and then rotated 90 degrees clockwise. Text comes
    ''' from DataList, so DetermineHeight must already have filled DataList and LineHeight. That
    ''' happens here only while StampHeight is still 0. The input img is not disposed.
    ''' </summary>
    Public Function ApplyStamp(img As Bitmap, settings As StampSettings, Optional noFill As Boolean = False, Optional loglist As List(Of String) = Nothing) As Bitmap
        If settings.Enabled = False Then
            Return img
        End If
        If settings.Location = StampLocation.UpperBottom Then
            ' UpperBottom is laid over page content, so its strip is left transparent instead of
            ' being filled white.
            noFill = True
        End If
        Dim logIt As Boolean = (loglist IsNot Nothing)

        Dim bmWidth As Integer = img.Width '3447
        Dim bmHeight As Integer = img.Height '4464
        Dim bmHorizontalResolution As Integer = img.HorizontalResolution '300
        Dim bmVerticalResolution As Integer = img.VerticalResolution '300
        Dim bmwidthInInches As Decimal = bmWidth / bmHorizontalResolution '11.49
        Dim bmheightInInches As Decimal = bmHeight / bmVerticalResolution '14.88

        If logIt Then
            loglist.Add("Creating bitmap width:" & Convert.ToInt32(bmwidthInInches * 300).ToString & " height:" & Convert.ToInt32(bmheightInInches * 300).ToString)
        End If
        ' The copy is drawn at 0,0 onto a white canvas of the same physical size.
        Dim pBitmap As New Bitmap(Convert.ToInt32(bmwidthInInches * 300), Convert.ToInt32(bmheightInInches * 300))
        pBitmap.SetResolution(300, 300)
        If logIt Then
            loglist.Add("Painting new image white and drawing image")
        End If

        Using pGraphic As Graphics = Graphics.FromImage(pBitmap)
            pGraphic.FillRectangle(Brushes.White, 0, 0, pBitmap.Width, pBitmap.Height)
            pGraphic.DrawImage(img, 0, 0)
        End Using

        If settings.StampHeight = 0 Then
            If logIt Then
                loglist.Add("Determining Stamp Height")
            End If
            settings.StampHeight = DetermineHeight(img, settings)
        End If
        Dim bitMapWidth As Integer = 0
        ' The strip length is the page width for horizontal strips and the page height for
        ' Left/Right before rotation. None leaves it at 0, which the Bitmap constructor rejects.
        If settings.Location = StampLocation.Top _
            OrElse settings.Location = StampLocation.Bottom _
            OrElse settings.Location = StampLocation.UpperBottom Then
            bitMapWidth = img.Width
        ElseIf settings.Location = StampLocation.Left _
            OrElse settings.Location = StampLocation.Right Then
            bitMapWidth = img.Height
        End If
        Dim y As Integer = 0
        Dim lineheight As Integer = settings.LineHeight
        Dim format As StringFormatFlags
        ' StringFormatFlags are bit flags, so adding these two distinct values combines them. Each
        ' line then stays on one row and may extend past its rectangle.
        format = CType(format + StringFormatFlags.NoClip, StringFormatFlags)
        format = CType(format + StringFormatFlags.NoWrap, StringFormatFlags)
        Dim myRec As New Rectangle
        If logIt Then
            loglist.Add("Creating Stamp (" & bitMapWidth.ToString & "," & settings.StampHeight.ToString & ")")
        End If
        Using bm As Bitmap = New Bitmap(bitMapWidth, settings.StampHeight)
            bm.SetResolution(300, 300)
            If logIt Then
                loglist.Add("Painting stamp white")
            End If
            'White out
            If noFill = False Then
                ' A new Bitmap starts as fully transparent 32-bit ARGB, so without this fill only
                ' the text would cover the page.
                Using g As Graphics = Graphics.FromImage(bm)
                    g.FillRectangle(Brushes.White, 0, 0, bm.Width, bm.Height)
                End Using
            End If
            If settings.WhiteOut = False Then
                If logIt Then
                    loglist.Add("Adding text to stamp")
                End If
                Using drawFormat As New StringFormat(format)
                    Using drawFont As New Font("Arial", settings.FontSize, FontStyle.Regular, GraphicsUnit.Point)
                        drawFormat.Alignment = StringAlignment.Near
                        drawFormat.LineAlignment = StringAlignment.Near
                        'Stamped text
                        Dim _yLoc As Integer = 0
                        ' For Bottom and UpperBottom, text starts at the top of the strip, so yLoc
                        ' is zeroed while drawing. It is restored only for UpperBottom, which
                        ' needs it for placement; a Bottom stamp's settings keep yLoc 0
                        ' afterwards.
                        If settings.Location = StampLocation.Bottom OrElse _
                            settings.Location = StampLocation.UpperBottom Then
                            _yLoc = settings.yLoc
                            settings.yLoc = 0
                        End If
                        Using g As Graphics = Graphics.FromImage(bm)
                            For i As Integer = 0 To settings.DataList.Count - 1
                                If logIt Then
                                    loglist.Add("Adding line " & i.ToString)
                                End If
                                ' Rows step by LineHeight plus 2, the same per-line height
                                ' DetermineHeight used. With LineHeight 40, lines start at 0, 42
                                ' and 84, plus yLoc for Top.
                                y = (i * CInt(Math.Ceiling(lineheight) + 2)) 'Change stamp y coordinate to match with display of modal form.
                                myRec = New Rectangle(settings.xLoc, y + settings.yLoc, img.Width - settings.xLoc, lineheight + 2)
                                g.DrawString(settings.DataList(i), drawFont, Brushes.Black, myRec, drawFormat)
                            Next
                        End Using
                        If settings.Location = StampLocation.UpperBottom Then
                            settings.yLoc = _yLoc
                        End If
                    End Using
                End Using
            End If
            If logIt Then
                loglist.Add("Determining location")
            End If
            Dim newX As Integer = 0
            Dim newY As Integer = 0
            Dim angle As Integer = 0
            ' Bottom puts the strip flush with the lower edge: a 150-pixel strip on a 3300-pixel
            ' page starts at row 3150. Right sets the rotated strip, now StampHeight wide, against
            ' the right edge. UpperBottom uses yLoc as the row.
            Select Case settings.Location
                Case StampLocation.Top
                    newX = 0
                    newY = 0
                Case StampLocation.UpperBottom
                    newX = 0
                    newY = settings.yLoc
                Case StampLocation.Bottom
                    newX = 0
                    newY = pBitmap.Height - settings.StampHeight
                Case StampLocation.Left
                    newX = 0
                    newY = 0
                    angle = 90
                Case StampLocation.Right
                    newX = pBitmap.Width - settings.StampHeight
                    newY = 0
                    angle = 90
            End Select
            If angle > 0 Then
                bm.RotateFlip(GetRotateFlipEnum(angle))
            End If
            If logIt Then
                loglist.Add("Adding stamp to image")
            End If
            Using g As Graphics = Graphics.FromImage(pBitmap)
                ' DrawImage blends using the strip's alpha, so an unfilled UpperBottom strip adds
                ' only its text.
                g.DrawImage(bm, New Point(newX, newY))
            End Using
        End Using
        If logIt Then
            loglist.Add("Finish Adding Stamp")
        End If
        Return pBitmap
    End Function
    ''' <summary>
    ''' Converts a clockwise angle in degrees to a RotateFlipType. Any value other than 90, 180 or
    ''' 270 means no rotation.
    ''' </summary>
    Private Function GetRotateFlipEnum(angle As Integer) As Drawing.RotateFlipType
        Dim result As Drawing.RotateFlipType = Drawing.RotateFlipType.RotateNoneFlipNone
        Select Case angle
            Case 90
                result = Drawing.RotateFlipType.Rotate90FlipNone
            Case 180
                result = Drawing.RotateFlipType.Rotate180FlipNone
            Case 270
                result = Drawing.RotateFlipType.Rotate270FlipNone
            Case Else
                result = Drawing.RotateFlipType.RotateNoneFlipNone
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Runs the stream overload on the bytes and returns its output as an array, or Nothing when
    ''' that overload returns Nothing.
    ''' </summary>
    Public Function ApplyDiagonalStampLtoR(ByVal imageBytes As Byte(), ByVal stampText As String, ByVal myFontName As String, ByVal fontSize As Integer, ByVal retainCompression As Boolean) As Byte()
        Dim result As Byte() = Nothing
        Using imgStream As New MemoryStream(imageBytes)
            Dim newStamp As New IO.MemoryStream
            newStamp = ApplyDiagonalStampLtoR(imgStream, stampText, myFontName, fontSize, retainCompression)
            result = newStamp?.ToArray
        End Using
        Return result
    End Function
    ''' <summary>
    ''' Draws stampText in bold across the middle of the page at -45 degrees and re-encodes the page
    ''' through SaveBitmapAsStreamWithCompression_AsyncSafe. The original is painted onto a 300 dpi
    ''' canvas with the same pixel size. The transform moves the origin to the canvas center and
    ''' rotates it, and the text is offset by half its measured size so its center lands on that
    ''' point. The caller's stream is read but not disposed.
    ''' </summary>
    Public Function ApplyDiagonalStampLtoR(ByVal imgStream As System.IO.Stream, ByVal stampText As String, ByVal myFontName As String, ByVal fontSize As Integer, ByVal retainCompression As Boolean) As IO.MemoryStream
        Dim result As System.IO.Stream = Nothing
        Using orig As Bitmap = System.Drawing.Image.FromStream(imgStream)
            'Create Bitmap to contain the Stamp
            Using img As New Bitmap(orig.Width, orig.Height)
                img.SetResolution(300, 300)

                Dim vRes As Integer = img.VerticalResolution
                Dim hRes As Integer = img.HorizontalResolution

                'Calculations MUST be in asynch process
                fontSize = fontSize * 300 / vRes
                ' vRes is 300 here because of the SetResolution call above, so the scaling just
                ' before leaves fontSize unchanged.
                Dim convertToPoints As Double = fontSize / 72

                Dim stampWidth As Integer = convertToPoints * hRes
                Dim stampHeight As Integer = convertToPoints * vRes

                'Characters are 1.65 points wide. so 6 characters is about 10 points wide.

                Dim stampText2 As String = stampText

                ' The font size is in points, and GDI+ converts it through the canvas dpi: at 300
                ' dpi a 24-point font is 24 / 72 * 300 = 100 pixels tall.
                Using myFont As New Font(myFontName, fontSize, FontStyle.Bold, GraphicsUnit.Point)

                    Using g As Graphics = Graphics.FromImage(img)

                        'Write Text on Bitmap
                        Dim a = New Rectangle(New Point(0, 0), New Size(img.Width, img.Height))
                        g.FillRectangle(Brushes.White, a)
                        ' DrawImage into the full-canvas rectangle stretches the original to fill
                        ' it, whatever the original's dpi.
                        g.DrawImage(orig, a)

                        'Diagonals
                        'Rotate Diagonal Left Top to Right Bottom RotateTransform(-45.0F)
                        Dim sizeF As SizeF = g.VisibleClipBounds.Size
                        g.TranslateTransform(sizeF.Width / 2, sizeF.Height / 2)
                        g.RotateTransform(-45.0F)
                        sizeF = g.MeasureString(stampText2, myFont)
                        g.DrawString(stampText2, myFont, Brushes.Black, -sizeF.Width / 2, -sizeF.Height / 2)

                    End Using
                End Using

                ' Cloning into the original's pixel format converts the 32-bit canvas back to that
                ' format before compression.
                Using finalimage As Bitmap = img.Clone(New Rectangle(0, 0, orig.Width, orig.Height), orig.PixelFormat)
                    finalimage.SetResolution(300, 300)
                    result = SaveBitmapAsStreamWithCompression_AsyncSafe(finalimage, retainCompression)
                End Using
            End Using
        End Using
        Return CType(result, IO.MemoryStream)
    End Function

    Public Function ApplyBottomRightStamp(ByVal imageBytes As Byte(), ByVal stampText As String, ByVal myFontName As String, ByVal fontSize As Integer, ByVal retainCompression As Boolean, ByVal pageNumYLocation As Integer) As Byte()
        Dim result As Byte() = Nothing
        Using imgStream As New MemoryStream(imageBytes)
            Dim newStamp As New IO.MemoryStream
            newStamp = ApplyBottomRightStamp(imgStream, stampText, myFontName, fontSize, retainCompression, pageNumYLocation)
            result = newStamp?.ToArray
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Draws stampText in bold near the bottom right of the page. The original is painted onto a
    ''' 300 dpi canvas of the same pixel size, and the text is measured and placed relative to the
    ''' right edge and pageNumYLocation. The page is then cloned back to the source pixel format and
    ''' compressed through SaveBitmapAsStreamWithCompression_AsyncSafe.
    ''' </summary>
    Public Function ApplyBottomRightStamp(ByVal imgStream As System.IO.Stream, ByVal stampText As String, ByVal fontName As String, ByVal fontSize As Integer, ByVal retainCompression As Boolean, ByVal pageNumYLocation As Integer) As IO.MemoryStream
        Dim result As System.IO.Stream = Nothing
        Using orig As Bitmap = System.Drawing.Image.FromStream(imgStream)
            'Create Bitmap to contain the Stamp
            Using img As New Bitmap(orig.Width, orig.Height)
                img.SetResolution(300, 300)

                Dim vRes As Integer = img.VerticalResolution
                Dim hRes As Integer = img.HorizontalResolution

                'Calculations MUST be in asynch process
                fontSize = fontSize * 300 / vRes
                ' As in the diagonal stamp, vRes is 300, so the scaling just before leaves
                ' fontSize unchanged.
                Dim convertToPoints As Double = fontSize / 72

                Dim stampWidth As Integer = convertToPoints * hRes
                Dim stampHeight As Integer = convertToPoints * vRes

                'Use stampText for environmental name from SystemVariable.xml table
                Dim stampText2 As String = stampText

                Dim maxStampWidth As Integer = Math.Min(CInt(stampText2.Trim.Length * 0.66D * stampWidth), img.Width)
                Dim maxStampHeight As Integer = stampHeight + 4

                'Fill the background of the Bitmap with WHITE
                Using g As Graphics = Graphics.FromImage(img)
                    'Write Text on Bitmap

                    Dim a = New Rectangle(New Point(0, 0), New Size(img.Width, img.Height))
                    g.FillRectangle(Brushes.White, a)
                    g.DrawImage(orig, a)

                End Using

                'Set the format.  The format specifies how the text is drawn.
                Dim format_h As StringFormatFlags
                format_h = CType(format_h + StringFormatFlags.NoClip, StringFormatFlags)
                format_h = CType(format_h + StringFormatFlags.NoWrap, StringFormatFlags)

                Using drawFormatHorizontal As New StringFormat(format_h)
                    drawFormatHorizontal.LineAlignment = StringAlignment.Near
                    drawFormatHorizontal.Alignment = StringAlignment.Near

                    Using g As Graphics = Graphics.FromImage(img)
                        Using myFont As New Font(fontName, fontSize, FontStyle.Bold, GraphicsUnit.Point)
                            ' Example: on a 2550-pixel-wide page, text measuring 400 x 50 with
                            ' pageNumYLocation 3200 is drawn starting at x 2140 and y 3140.
                            Dim sizeF As SizeF = g.MeasureString(stampText2, myFont)
                            'Add stamp text 10 pixels from the right margin and above the given y location
                            g.DrawString(stampText2, myFont, Brushes.Black, img.Width - sizeF.Width - 10, pageNumYLocation - sizeF.Height - 10, drawFormatHorizontal)
                        End Using
                    End Using

                End Using

                Using finalimage As Bitmap = img.Clone(New Rectangle(0, 0, orig.Width, orig.Height), orig.PixelFormat)
                    finalimage.SetResolution(300, 300)
                    result = SaveBitmapAsStreamWithCompression_AsyncSafe(finalimage, retainCompression)
                End Using

            End Using
        End Using
        Return CType(result, IO.MemoryStream)
    End Function

    ''' <summary>
    ''' Decodes the source bytes with the ImagXpress library, saves them as a Group 4 TIFF to a temp
    ''' file, and reads that file into a new stream; the temp file is deleted even when saving
    ''' fails. The source stream is disposed after a successful conversion, so callers do not reuse
    ''' it. If loading or saving throws, the source stays open and the exception propagates.
    ''' </summary>
    Public Function SaveSourceStreamAsStreamWithCCITT4Compression2_AsyncSafe(source As System.IO.MemoryStream) As IO.MemoryStream
        Dim result As New IO.MemoryStream
        Using imagX As New Accusoft.ImagXpressSdk.ImagXpress()
            imagX.Licensing.UnlockRuntime(0, 0, 0, 0)
            imagX.Licensing.LicenseEditionChoice = LicenseEditionType.Eval

            Using newImage As Accusoft.ImagXpressSdk.ImageX = Accusoft.ImagXpressSdk.ImageX.FromByteArray(imagX, source.ToArray)
                Dim soptions As New Accusoft.ImagXpressSdk.SaveOptions
                soptions.Format = ImageXFormat.Tiff
                soptions.Tiff.Compression = Compression.G4

                Dim fileStream As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName())

                Try
                    newImage.Save(fileStream, soptions)
                    result = New IO.MemoryStream(System.IO.File.ReadAllBytes(fileStream))
                Finally
                    Try
                        System.IO.File.Delete(fileStream)
                    Catch exp As Exception
                    End Try
                End Try
            End Using
            source.Dispose()
        End Using

        Return result
    End Function
    ''' <summary>
    ''' Same conversion as the variant above, but SaveStream writes straight into the result stream
    ''' with no temp file. The source is likewise disposed afterwards.
    ''' </summary>
    Public Function SaveSourceStreamAsStreamWithCCITT4Compression_AsyncSafe(source As System.IO.MemoryStream) As IO.MemoryStream
        Dim result As New IO.MemoryStream
        Using imagX As New Accusoft.ImagXpressSdk.ImagXpress()
            imagX.Licensing.UnlockRuntime(0, 0, 0, 0)
            imagX.Licensing.LicenseEditionChoice = LicenseEditionType.Eval

            Using newImage As Accusoft.ImagXpressSdk.ImageX = Accusoft.ImagXpressSdk.ImageX.FromByteArray(imagX, source.ToArray)
                Dim soptions As New Accusoft.ImagXpressSdk.SaveOptions
                soptions.Format = ImageXFormat.Tiff
                soptions.Tiff.Compression = Compression.G4
                newImage.SaveStream(result, soptions)
                soptions = Nothing
            End Using
            source.Dispose()
        End Using

        Return result
    End Function
    ''' <summary>
    ''' These three helpers pass a stream, a byte array or an image to ImageHelper.CompressTiff and
    ''' wrap the returned bytes in a new MemoryStream.
    ''' </summary>
    Public Function SaveSourceStreamAsStreamWithCompression_AsyncSafe(source As System.IO.MemoryStream, retainCompression As Boolean) As IO.MemoryStream
        Dim compressedImage() As Byte = ImageHelper.CompressTiff(source, retainCompression)
        Return New IO.MemoryStream(compressedImage)
    End Function
    Public Function SaveBytesAsStreamWithCompression_AsyncSafe(bytes As Byte(), retainCompression As Boolean) As IO.MemoryStream
        Dim compressedImage() As Byte = ImageHelper.CompressTiff(bytes, retainCompression)
        Return New IO.MemoryStream(compressedImage)
    End Function
    Public Function SaveBitmapAsStreamWithCompression_AsyncSafe(source As System.Drawing.Image, retainCompression As Boolean) As IO.MemoryStream
        Dim compressedImage() As Byte = ImageHelper.CompressTiff(source, retainCompression)
        Return New IO.MemoryStream(compressedImage)
    End Function
    ''' <summary>
    ''' Saves the image to a temp file and disposes it. The ImagXpress library then reloads the file
    ''' and overwrites it as Group 4, and the file is read into the returned stream. On any
    ''' exception, the catch runs the whole conversion once more, saving the image again only if it
    ''' had not yet been disposed; a second failure propagates. The caller's image ends up disposed,
    ''' so it is not used afterwards.
    ''' </summary>
    Public Function SaveBitmapAsStreamwithCCITT4Compression2_AsyncSafe(source As System.Drawing.Image) As IO.MemoryStream
        Dim result As New IO.MemoryStream

        Dim file As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName())
        Try
            source.Save(file)
            source.Dispose()
            ' Setting the parameter to Nothing tells the catch that disposal has already happened.
            ' The caller's own reference still points at the disposed image.
            source = Nothing
            Using imagX As New Accusoft.ImagXpressSdk.ImagXpress()
                imagX.Licensing.UnlockRuntime(0, 0, 0, 0)
                imagX.Licensing.LicenseEditionChoice = LicenseEditionType.Eval

                Using newImage As Accusoft.ImagXpressSdk.ImageX = Accusoft.ImagXpressSdk.ImageX.FromFile(imagX, file)
                    Dim soptions As New Accusoft.ImagXpressSdk.SaveOptions
                    soptions.Format = ImageXFormat.Tiff
                    soptions.Tiff.Compression = Compression.G4
                    newImage.Save(file, soptions)
                    result = New IO.MemoryStream(System.IO.File.ReadAllBytes(file))
                End Using
            End Using
            Try
                System.IO.File.Delete(file)
            Catch
            End Try
        Catch
            If source IsNot Nothing Then
                source.Save(file)
                source.Dispose()
                source = Nothing
            End If
            Using imagX As New Accusoft.ImagXpressSdk.ImagXpress()
                imagX.Licensing.UnlockRuntime(0, 0, 0, 0)
                imagX.Licensing.LicenseEditionChoice = LicenseEditionType.Eval

                Using newImage As Accusoft.ImagXpressSdk.ImageX = Accusoft.ImagXpressSdk.ImageX.FromFile(imagX, file)
                    Dim soptions As New Accusoft.ImagXpressSdk.SaveOptions
                    soptions.Format = ImageXFormat.Tiff
                    soptions.Tiff.Compression = Compression.G4
                    newImage.Save(file, soptions)
                    result = New IO.MemoryStream(System.IO.File.ReadAllBytes(file))
                End Using
            End Using
            Try
                System.IO.File.Delete(file)
            Catch
            End Try
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Same as the variant above, except the Group 4 output goes straight into result through
    ''' SaveStream, so the temp file holds only the first save.
    ''' </summary>
    Public Function SaveBitmapAsStreamwithCCITT4Compression_AsyncSafe(source As System.Drawing.Image) As IO.MemoryStream
        Dim result As New IO.MemoryStream

        Dim file As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName())
        Try
            source.Save(file)
            source.Dispose()
            source = Nothing
            Using imagX As New Accusoft.ImagXpressSdk.ImagXpress()
                imagX.Licensing.UnlockRuntime(0, 0, 0, 0)
                imagX.Licensing.LicenseEditionChoice = LicenseEditionType.Eval

                Using newImage As Accusoft.ImagXpressSdk.ImageX = Accusoft.ImagXpressSdk.ImageX.FromFile(imagX, file)
                    Dim soptions As New Accusoft.ImagXpressSdk.SaveOptions
                    soptions.Format = ImageXFormat.Tiff
                    soptions.Tiff.Compression = Compression.G4
                    newImage.SaveStream(result, soptions)
                    soptions = Nothing
                End Using
            End Using
            Try
                System.IO.File.Delete(file)
            Catch
            End Try
        Catch
            If source IsNot Nothing Then
                source.Save(file)
                source.Dispose()
                source = Nothing
            End If
            Using imagX As New Accusoft.ImagXpressSdk.ImagXpress()
                imagX.Licensing.UnlockRuntime(0, 0, 0, 0)
                imagX.Licensing.LicenseEditionChoice = LicenseEditionType.Eval

                Using newImage As Accusoft.ImagXpressSdk.ImageX = Accusoft.ImagXpressSdk.ImageX.FromFile(imagX, file)
                    Dim soptions As New Accusoft.ImagXpressSdk.SaveOptions
                    soptions.Format = ImageXFormat.Tiff
                    soptions.Tiff.Compression = Compression.G4
                    newImage.SaveStream(result, soptions)
                    soptions = Nothing
                End Using
            End Using
            Try
                System.IO.File.Delete(file)
            Catch
            End Try
        End Try

        Return result
    End Function
    ''' <summary>
    ''' Encodes the image as a single-frame CCITT Group 4 TIFF in three steps: a GDI+ TIFF save, a
    ''' WPF BitmapImage decode, and a TiffBitmapEncoder. The returned stream is not rewound after
    ''' the encoder writes to it.
    ''' </summary>
    Public Function SaveImageAsStreamWithCCITT4Compression(source As System.Drawing.Image) As IO.MemoryStream
        Dim result As New IO.MemoryStream

        Using newBM As New IO.MemoryStream()
            Dim bmImage As New BitmapImage()

            bmImage.BeginInit()
            source.Save(newBM, System.Drawing.Imaging.ImageFormat.Tiff)
            bmImage.StreamSource = newBM
            bmImage.EndInit()

            Dim newEnc As New TiffBitmapEncoder()
            newEnc.Compression = TiffCompressOption.Ccitt4

            newEnc.Frames.Add(BitmapFrame.Create(bmImage))
            newEnc.Save(result)
            newEnc.Frames.Clear()
            bmImage.StreamSource = Nothing
            bmImage = Nothing
        End Using


        Return result
    End Function
    ''' <summary>
    ''' Runs the same Group 4 encoding, then decodes the result with GetBitmapFromImageStream, which
    ''' disposes the intermediate stream. The returned bitmap is backed by a temp file and is
    ''' released with DisposeBitmap.
    ''' </summary>
    Public Function SaveImageAsBITMAPWithCCITT4Compression(source As System.Drawing.Image) As Bitmap
        Dim result As New IO.MemoryStream

        Using newBM As New IO.MemoryStream()
            Dim bmImage As New BitmapImage()

            bmImage.BeginInit()
            source.Save(newBM, System.Drawing.Imaging.ImageFormat.Tiff)
            bmImage.StreamSource = newBM
            bmImage.EndInit()

            Dim newEnc As New TiffBitmapEncoder()
            newEnc.Compression = TiffCompressOption.Ccitt4

            newEnc.Frames.Add(BitmapFrame.Create(bmImage))
            newEnc.Save(result)
            newEnc.Frames.Clear()
            bmImage.StreamSource = Nothing
            bmImage = Nothing
        End Using

        Return GetBitmapFromImageStream(result)
    End Function


    ''' <summary>
    ''' Walks the list from ImageCodecInfo.GetImageDecoders and returns the first codec whose
    ''' FormatID equals the format's Guid, or Nothing when none matches.
    ''' </summary>
    Public Function GetEncoder(ByVal format As ImageFormat) As ImageCodecInfo

        Dim codecs As ImageCodecInfo() = ImageCodecInfo.GetImageDecoders()

        Dim codec As ImageCodecInfo
        For Each codec In codecs
            If codec.FormatID = format.Guid Then
                Return codec
            End If
        Next codec
        Return Nothing

    End Function


    ''' <summary>
    ''' Turns an in-memory image into a Bitmap loaded from a temp .tif file. Image.FromFile keeps
    ''' that file open for the bitmap's lifetime, so the file is tracked until disposal. A fresh
    ''' GUID string goes into the bitmap's Tag and is mapped in StreamList to the file path, which
    ''' lets DisposeBitmap close the bitmap before deleting its file. The input stream is disposed
    ''' unless disposeImageStream is False.
    ''' </summary>
    Public Function GetBitmapFromImageStream(ByVal imgStream As System.IO.MemoryStream, Optional disposeImageStream As Boolean = True) As System.Drawing.Bitmap
        Dim stamp = Guid.NewGuid
        Dim stampKey = stamp.ToString
        stamp = Nothing
        Dim file As String = System.IO.Path.Combine(System.IO.Path.GetTempPath, System.IO.Path.GetRandomFileName())
        System.IO.File.WriteAllBytes(file & ".tif", imgStream.ToArray)
        If disposeImageStream = True Then
            imgStream.Dispose()
        End If
        StreamList.Add(stampKey, file & ".tif")
        Dim result As Bitmap = Nothing
        Try
            result = CType(Bitmap.FromFile(file & ".tif"), Bitmap)
        Catch
            StreamList.Remove(stampKey)
            Try
                System.IO.File.Delete(file & ".tif")
            Catch
            End Try
            Throw
        End Try
        result.Tag = stampKey

        Try
            System.IO.File.Delete(file)
        Catch
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Disposes the bitmap. When its Tag is a key found in StreamList, the backing temp file is
    ''' deleted after disposal, since the file stays locked until then, and the key is forgotten.
    ''' Bitmaps without such a tag are only disposed. Assigning Nothing to the ByVal parameter
    ''' leaves the caller's reference unchanged.
    ''' </summary>
    Public Sub DisposeBitmap(bm As Bitmap)
        If bm.Tag IsNot Nothing Then
            Dim stampKey As String = CStr(bm.Tag)
            bm.Tag = Nothing
            If StreamList.ContainsKey(stampKey) Then
                bm.Dispose()
                bm = Nothing
                Try
                    System.IO.File.Delete(StreamList(stampKey))
                Catch
                End Try
                StreamList(stampKey) = Nothing
                StreamList.Remove(stampKey)
            Else
                bm.Dispose()
                bm = Nothing
            End If
        Else
            bm.Dispose()
            bm = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Create a deep copy of the image
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FormatImage300X300(source As System.Drawing.Image) As Bitmap
        ' Redraws the image onto a white 300 dpi bitmap of the same physical size; for example,
        ' 1700 x 2200 at 200 dpi becomes 2550 x 3300. DrawImage at a point draws by physical size,
        ' so the source fills the canvas at the new resolution. The source is not disposed.
        Dim result As Bitmap = Nothing
        Dim newHeight As Integer = CInt(source.Height / (source.VerticalResolution) * 300)
        Dim newWidth As Integer = CInt(source.Width / (source.HorizontalResolution) * 300)
        result = New Bitmap(newWidth, newHeight)
        result.SetResolution(300, 300)
        Using g As Graphics = Graphics.FromImage(result)
            g.FillRectangle(Brushes.White, New Rectangle(0, 0, result.Width, result.Height))
            g.DrawImage(source, 0, 0)
        End Using
        Return result
    End Function


End Module
