' Builds one recordable document in memory: a fixed document type, plus a code, county, state and
' execution date set at construction. It also holds grantor and grantee name lists, a single
' prepared-by party and a single return-to party, and an ordered list of attached files. Callers
' construct it, then add names and parties through AddName and AddParty and attach content through
' the AddFile overloads. Every path-based adder ends in the byte overload, which builds the File
' and gives it its sequence name. The path-based adders read a file from disk, classify it by
' extension, and then try to delete the source or a converted copy.
Imports eRecord.RecordEnums
Imports System.IO
Imports eRecord.Business.TIFF
Imports System.Collections.ObjectModel
Imports eRecord.Pria
Namespace Main
	Public Class Document

		#Region " Class Level variables"
		''' <summary>
		''' Defaults to "1.2" and can be changed through PriaVersion. It is a separate value from
		''' eRecordPackage.PriaVersion, which starts empty, and nothing here links the two.
		''' </summary>
		Private _priaVersion As String = "1.2"
        ''' <summary>
        ''' A constant, so every instance reports the same document type.
        ''' </summary>
        Private Const _type As Pria.PRIA_DOCUMENT_Type = Pria.PRIA_DOCUMENT_Type.Other
		Private _code As String = String.Empty
		''' <summary>
		''' These collections are handed out directly by their properties, so callers can add or
		''' remove entries without going through AddName or AddFile.
		''' </summary>
		Private _grantors As New Collection(Of Name)
		Private _grantees As New Collection(Of Name)
		Private _files As New Collection(Of eRecord.Main.File)
		''' <summary>
		''' Both parties stay Nothing until AddParty is called with the matching party type.
		''' </summary>
		Private _returnToParty As Name
		Private _preparedByParty As Name
		''' <summary>
		''' The Date.Now default never survives construction, because both constructors assign the
		''' execution date after the field initializers run.
		''' </summary>
		Private _executionDate As Date = Date.Now
		Private _countyName As String = String.Empty
		Private _state As String = String.Empty
		#End Region

		#Region " Public Properties "

		Public ReadOnly Property Files() As Collection(Of File)
			Get
				Return _files
			End Get
		End Property
		Public ReadOnly Property Grantors() As Collection(Of Name)
			Get
				Return _grantors
			End Get
		End Property

		Public ReadOnly Property Grantees() As Collection(Of Name)
			Get
				Return _grantees
			End Get
		End Property

		Public ReadOnly Property PreparedByParty() As Name
			Get
				Return _preparedByParty
			End Get
		End Property
		Public ReadOnly Property ReturnToParty() As Name
			Get
				Return _returnToParty
			End Get
		End Property
		Public ReadOnly Property Code() As String
			Get
				Return _code
			End Get
		End Property

		Public ReadOnly Property Type() As String
			Get
                ' GetName looks up the constant's member name at run time, so this returns the
                ' text "Other" rather than a number.
                Return [Enum].GetName(_type.GetType, _type)
			End Get
		End Property

		Public Property PriaVersion() As String
			Get
				Return _priaVersion
			End Get
			Set(ByVal value As String)
				_priaVersion = value
			End Set
		End Property

		Public ReadOnly Property County() As String
			Get
				Return _countyName
			End Get
		End Property

		Public ReadOnly Property State() As String
			Get
				Return _state
			End Get
		End Property

		Public ReadOnly Property ExecutionDate() As Date
			Get
				Return _executionDate
			End Get
		End Property

		#End Region

		#Region " Constructor(S)"
        Public Sub New(ByVal documentCode As String, ByVal countyName As String, ByVal state As String, ByVal executionDate As Date)
            _code = documentCode
            _countyName = countyName
            _state = state
            _executionDate = executionDate
        End Sub
        Public Sub New(ByVal documentCode As String, ByVal countyName As String, ByVal state As String, ByVal executionDate As Date, ByVal systemType As String)
            _code = documentCode
            _countyName = countyName
            _state = state
            _executionDate = executionDate
        End Sub
        #End Region

		#Region " Public Methods"
        ''' <summary>
        ''' Builds a Name from the three parts and appends it to the grantor or grantee list; any
        ''' other nameType is ignored without error. Name's constructor calls Trim on each part, so
        ''' passing Nothing for any part throws, while a blank part is stored as Nothing.
        ''' </summary>
        Public Sub AddName(ByVal firstName As String, ByVal middleName As String, ByVal lastName As String, ByVal individual As Boolean, ByVal nameType As eNameType)

            Select Case nameType
                Case RecordEnums.eNameType.Grantor
                    _grantors.Add(New Name(firstName, middleName, lastName, individual))
                Case eNameType.Grantee
                    _grantees.Add(New Name(firstName, middleName, lastName, individual))
            End Select
        End Sub
        ''' <summary>
        ''' Each call replaces the earlier party of that kind rather than adding another. The whole
        ''' name goes into Name's last-name slot, with first and middle left as Nothing;
        ''' UnparsedName returns it unchanged for a non-individual.
        ''' </summary>
        Public Sub AddParty(ByVal fullName As String, ByVal individual As Boolean, ByVal partyType As ePartyType)

            Select Case partyType
                Case RecordEnums.ePartyType.PreparedBy
                    _preparedByParty = New Name(fullName, individual)
                Case RecordEnums.ePartyType.ReturnTo
                    _returnToParty = New Name(fullName, individual)
            End Select
        End Sub
        ''' <summary>
        ''' Picks the type from the extension (case-insensitive) and stores the bytes without any
        ''' compression check. It then tries to delete the source file and, unless the extension is
        ''' ".tiff", the same path with every ".tif" removed, for example "C:\scan\a.tif" and
        ''' "C:\scan\a". Failed deletes are ignored.
        ''' </summary>
        Public Sub AddFileFromBM(ByVal fileName As String, ByVal currDate As Date)
            Dim bDidCompress As Boolean = False
            If fileName Is Nothing OrElse fileName.Trim.Length = 0 Then
                Throw New ArgumentNullException("fileName")
            End If
            ' This is only a starting value: every branch below either sets the type or throws.
            Dim _fileType As eFileType = eFileType.Tiff
            Dim fInfo As New System.IO.FileInfo(fileName)
            Dim fileBytes() As Byte
            Select Case fInfo.Extension.ToLower
                Case ".tif", ".tiff"
                    _fileType = eFileType.Tiff

                Case ".pdf"
                    _fileType = eFileType.PDF
                Case ".doc", ".docx"
                    _fileType = eFileType.Word
                Case ".bmp", ".html", ".htm"
                    _fileType = eFileType.Bitmap
                Case Else
                    Throw New NotSupportedException("File Type Not Supported")
            End Select
            ' Reads the whole file into memory at once, so a missing or locked file throws here,
            ' before anything is added to Files.
            fileBytes = System.IO.File.ReadAllBytes(fileName)

            ' The byte overload assigns the sequence name and, for a TIFF, counts its pages.
            AddFile(fileBytes, _fileType)
            fileBytes = Nothing
            If bDidCompress = False Then
                Try
                    System.IO.File.Delete(fileName)
                    If fInfo.Extension.ToLower <> ".tiff" Then
                        System.IO.File.Delete(fileName.Replace(".tif", ""))
                    End If

                Catch
                End Try
            End If
        End Sub
		''' <summary>
		''' TIFF sources go through CheckCompression first. The path it returns is the one that is
		''' read, and it is deleted afterwards only when it is a converted copy.
		''' </summary>
		Public Sub AddFile(ByVal fileName As String, ByVal currDate As Date)
            Dim bDidCompress As Boolean = False
			If fileName Is Nothing OrElse fileName.Trim.Length = 0 Then
				Throw New ArgumentNullException("fileName")
			End If
			Dim _fileType As eFileType = eFileType.Tiff
			Dim fInfo As New System.IO.FileInfo(fileName)
			Dim fileBytes() As Byte
			' FileInfo.Extension includes the dot, and lowercasing makes the match
			' case-insensitive; for example "Scan.TIF" gives ".tif". A name with no extension
			' gives an empty string and is rejected by Case Else.
			Select Case fInfo.Extension.ToLower

				Case ".tif", ".tiff"
                    _fileType = eFileType.Tiff
                    ' From here on, fileName is whatever path CheckCompression returned, so the
                    ' read and the delete below both use that path. fInfo still describes the
                    ' original file.
                    fileName = CheckCompression(fileName, bDidCompress, currDate)
                Case ".pdf"
                    _fileType = eFileType.PDF
				Case ".doc", ".docx"
					_fileType = eFileType.Word
				' .html and .htm files are classified as Bitmap, so their File.MimeType later
				' reports image/bmp.
				Case ".bmp", ".html", ".htm"
					_fileType = eFileType.Bitmap
				Case Else
                    Throw New NotSupportedException("File Type Not Supported")
            End Select
            ' FileShare.Read lets other readers keep the file open while it is read here.
            Using fs As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                ' The buffer is sized from the stream length. CInt throws OverflowException for a
                ' file longer than Integer.MaxValue bytes, and an empty file gives a zero-length
                ' array.
                ReDim fileBytes(CInt(fs.Length) - 1)
                fs.Read(fileBytes, 0, CInt(fs.Length))
            End Using

            AddFile(fileBytes, _fileType)
            fileBytes = Nothing
            ' Only a converted TIFF copy is deleted (CheckCompression sets bDidCompress, its
            ' isSource, to False for one); delete failures are ignored, so it may remain.
            If _fileType = eFileType.Tiff AndAlso bDidCompress = False Then
                Try
                    System.IO.File.Delete(fileName)

                Catch ex As Exception

                End Try
            End If
        End Sub
        Public Sub AddFile(ByVal file() As Byte, ByVal fileType As eFileType)
            ' Each name is the 1-based position at the time of adding; for example, the third file
            ' added is named "3". Names stay sequential only while files are appended.
            Dim f As File = New File(file, fileType, (_files.Count + 1).ToString())
            _files.Add(f)
        End Sub

#End Region

    End Class
End Namespace
