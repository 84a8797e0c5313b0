' Wraps one attached file's raw bytes together with its type, a reference name and, for a TIFF, a
' page count measured when the object is built. MimeType and FileType map the type to output
' strings, and ToFile writes the bytes to disk. GetFramesAsPages splits a multi-page TIFF into
' single-page images for DocumentsCollection.GetMultipage. Type, name and page count are set only
' by the constructors.
Imports eRecord.RecordEnums
Imports System.IO
Imports System.Security.Cryptography
Imports System.Drawing
Imports System.Drawing.Imaging
Namespace Main
	Public Class File

		#Region " Class Level Variables"
		''' <summary>
		''' Only a label: the bytes are held raw, not Base-64 encoded.
		''' </summary>
		Private Const _encodingType As String = "Base-64"
		Private _filetype As eFileType = eFileType.Tiff
		Private _fileBytes() As Byte
		Private _name As String = String.Empty
		Private _description As String
		Private _multiPage As Boolean = False
        ''' <summary>
        ''' Stays 1 for non-TIFF files. For a TIFF it becomes the frame count, which is 0 when the
        ''' bytes are Nothing.
        ''' </summary>
        Private _pageCount As Integer = 1
#End Region

		#Region " Public Properties"
		Public ReadOnly Property EncodingType() As String
			Get
				Return _encodingType
			End Get
		End Property

		''' <summary>
		''' A type without a case here, such as Html, yields an empty string.
		''' </summary>
		Public ReadOnly Property MimeType() As String
			Get
				Dim strMime As String = String.Empty
				Select Case _filetype
					Case eFileType.Bitmap
						strMime = "image/bmp"
					Case eFileType.PDF
						strMime = "application/pdf"
					Case eFileType.Tiff
						strMime = "image/tiff"
					Case eFileType.Word
						strMime = "application/msword"
				End Select
				Return strMime
			End Get
		End Property

		Public ReadOnly Property Name() As String
			Get
				Return _name
			End Get
		End Property

		Public ReadOnly Property Bytes() As Byte()
			Get
				Return _fileBytes
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return _description
			End Get
		End Property
		Public ReadOnly Property MultiPage() As Boolean
			Get
				Return _multiPage
			End Get
		End Property

        Public ReadOnly Property PageCount() As Integer
            Get
                Return _pageCount
            End Get
        End Property
		''' <summary>
		''' A type without a case here falls back to "TIF", in upper case unlike the other results.
		''' </summary>
		Public ReadOnly Property FileType() As String
			Get
				Dim strType As String = "TIF"
				Select Case _filetype
					Case eFileType.Bitmap
						strType = "bmp"
					Case eFileType.PDF
						strType = "pdf"
					Case eFileType.Tiff
						strType = "tif"
					Case eFileType.Word
						strType = "doc"
				End Select
				Return strType
			End Get
		End Property
		#End Region

		#Region " Public Methods"
		Public Sub ToFile(ByVal filePath As String)
			' filePath must contain a backslash. Without one, LastIndexOf returns -1 and Substring
			' throws.
			Dim directoryPath As String = filePath.Substring(0, filePath.LastIndexOf("\"))
			If Not Directory.Exists(directoryPath) Then
				Directory.CreateDirectory(directoryPath)
			End If
			' FileMode.Create overwrites any existing file at that path.
			Using fs As New FileStream(filePath, FileMode.Create)
				fs.Write(_fileBytes, 0, _fileBytes.Length)
			End Using
        End Sub
		#End Region

		#Region " Constructors "
		''' <summary>
		''' Private, so a File can only be built with its bytes and type.
		''' </summary>
		Private Sub New()
		End Sub

        Public Sub New(ByVal file() As Byte, ByVal fileType As eFileType)
            _fileBytes = file
            _filetype = fileType
            If fileType = eFileType.Tiff Then _multiPage = isMultiPage(file, _pageCount)
        End Sub
        Public Sub New(ByVal file() As Byte, ByVal fileType As eFileType, ByVal refName As String)
            _fileBytes = file
            _filetype = fileType
            _name = refName
            If fileType = eFileType.Tiff Then _multiPage = isMultiPage(file, _pageCount)
        End Sub
        ''' <summary>
        ''' Image.FromFile needs a path, so the bytes are written to a temp file and the page frame
        ''' count is read from it. pages receives that count, and the result is True only for two or
        ''' more frames. Bytes that cannot be read as an image make FromFile throw; that exception
        ''' leaves the constructor after the temp file is deleted.
        ''' </summary>
        Private Shared Function isMultiPage(ByVal file() As Byte, ByRef pages As Integer) As Boolean
            Dim theFrameCount As Integer = 0
            If Not file Is Nothing Then
                Dim tempFileName As String = System.IO.Path.GetTempFileName
                Try
                    IO.File.WriteAllBytes(tempFileName, file)
                    ' Using disposes the image before the Finally block's delete, because FromFile
                    ' keeps the file locked while the image is open.
                    Using tiff As System.Drawing.Image = System.Drawing.Image.FromFile(tempFileName)
                        theFrameCount = tiff.GetFrameCount(FrameDimension.Page)
                    End Using
                Finally
                Try
                    ' A failed delete is swallowed, so the temp file can be left behind.
                    System.IO.File.Delete(tempFileName)
                Catch ex As Exception

                End Try
                End Try
            End If
            If pages > -1 Then pages = theFrameCount
            Return theFrameCount > 1
        End Function
        Public Function GetFramesAsPages() As List(Of Byte())
            ' Returns Nothing rather than an empty list when there are no bytes.
            If Bytes Is Nothing Then Return Nothing
            Return Business.TIFF.ConvertMultiPageTIFToSinglePageTIFs(Bytes)
        End Function
        #End Region

    End Class
End Namespace
