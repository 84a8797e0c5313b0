' Stores, loads, stamps and deletes one document image that lives either in a tblDocument binary
' column (path text "blob") or in a file located by the SetImagePath stored procedure, optionally
' reached through the wsImage web service. ImageAccessType picks the current or the original image
' and drives DocumentFullPath, CurrentStorageType and BlobField, so changing it drops the cached
' bytes and stream. DocumentBytes and ImageStream load lazily from whichever store applies. The
' stream overload of SaveImage is the main write path: SetImagePath, write, audit fields, record
' save, ImageUpdated notice. Stamping and endorsement methods render placeholder text onto the
' image and save it back through SaveImage.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net
Imports System.Threading
Imports FENRIZA.[Shared].ImageConversion
Imports FENRIZA.[Shared].ImageManipulation

Public Class cDocument
    Inherits cBaseDocument

    ''' <summary>
    ''' Read by the path overload of SaveImage: when False, a successful save there does not clear
    ''' VOR requests on a parent case docket. The stream overload runs its own VORStatus check
    ''' without consulting this flag.
    ''' </summary>
    Public Property OkToConvertDocImage As Boolean = True
    ''' <summary>
    ''' Read by StampImageAsync's first-page test: a value above 1 counts as a later page whatever
    ''' PageSequence says, while 0 or less leaves the decision to PageSequence.
    ''' </summary>
    Public Property PDFPage As Integer

#Region "Code Written For CourtViewDataLayerPortal"

    ''' <summary>
    ''' True as soon as one endorsement row on this document has AddWhiteSpace set; an empty
    ''' collection gives False.
    ''' </summary>
    Public ReadOnly Property HasRemovableEndorsements As Boolean
        Get
            ' Refresh runs before the test so the loop sees the collection's current rows; while
            ' Stamping is True, the DocumentEndorsements getter itself also reloads from the
            ' database.
            DocumentEndorsements.Refresh()
            If DocumentEndorsements IsNot Nothing AndAlso DocumentEndorsements.Count > 0 Then
                For Each documentEndorsement In DocumentEndorsements
                    If documentEndorsement.AddWhiteSpace Then
                        Return True
                    End If
                Next
            End If

            Return False
        End Get
    End Property

    ''' <summary>
    ''' Same AddWhiteSpace test as HasRemovableEndorsements, limited to the rows
    ''' GetNormalDocumentEndorsements returns; a Nothing result from that property counts as False.
    ''' </summary>
    Public ReadOnly Property HasRemovableNormalEndorsements As Boolean
        Get
            Dim normalEndorsements As List(Of cDocumentEndorsement) = GetNormalDocumentEndorsements
            If normalEndorsements IsNot Nothing AndAlso normalEndorsements.Count > 0 Then
                ' Where keeps only rows flagged AddWhiteSpace; a non-empty result is enough, the
                ' rows themselves are not used.
                Dim removeable As List(Of cDocumentEndorsement) = normalEndorsements.Where(Function(x) x.AddWhiteSpace = True).ToList
                If removeable IsNot Nothing AndAlso removeable.Count > 0 Then
                    Return True
                End If
            End If

            Return False
        End Get
    End Property

    ''' <summary>
    ''' True when this document carries at least one endorsement row whose definition is a normal
    ''' (SpecialUseCode 1) endorsement for the court chosen by GetNormalDocumentEndorsements.
    ''' </summary>
    Public ReadOnly Property HasNormalDocumentEndorsements As Boolean
        Get
            Dim normalEndorsements As List(Of cDocumentEndorsement) = GetNormalDocumentEndorsements
            If normalEndorsements IsNot Nothing AndAlso normalEndorsements.Count > 0 Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Picks this document's endorsement rows whose EndorsementID belongs to a global definition
    ''' with SpecialUseCode 1. Court-specific definitions win: if the court has any, only those IDs
    ''' count; otherwise the CourtID 0 definitions do. Example: court 7 defines IDs 11 and 12, so
    ''' only rows for 11 or 12 are returned; court 9 defines none, so the CourtID 0 set is used.
    ''' Returns Nothing, not an empty list, when the document has no endorsement rows.
    ''' </summary>
    Public ReadOnly Property GetNormalDocumentEndorsements As List(Of cDocumentEndorsement)
        Get
            ' CourtID walks the parent chain and can load a case from the database, so it is read
            ' once into a local and reused by the lambdas below.
            Dim docCourtID As Integer = CourtID

            Dim normalEndorsements As List(Of cDocumentEndorsement) = Nothing
            DocumentEndorsements.Refresh()
            Dim documentEndorsementIDs As List(Of Integer) = Nothing
            ' A CourtID of 0 skips the court-specific lookup and goes straight to the CourtID 0
            ' definitions.
            If docCourtID > 0 AndAlso GlobalClass.Endorsements.ToList.Where(Function(x) x.SpecialUseCode = 1 AndAlso x.CourtID = docCourtID).Count > 0 Then
                documentEndorsementIDs = (From x In GlobalClass.Endorsements
                                          Where x.SpecialUseCode = 1 AndAlso x.CourtID = docCourtID
                                          Select x.EndorsementID).ToList()
            Else
                documentEndorsementIDs = (From x In GlobalClass.Endorsements
                                          Where x.SpecialUseCode = 1 AndAlso x.CourtID = 0
                                          Select x.EndorsementID).ToList()
            End If

            If DocumentEndorsements IsNot Nothing AndAlso DocumentEndorsements.Count > 0 Then
                ' Contains on the ID list keeps a row only when its EndorsementID is among the
                ' chosen definitions; rows for other endorsement kinds drop out.
                normalEndorsements = DocumentEndorsements.Where(Function(x) documentEndorsementIDs.Contains(x.EndorsementID)).ToList
            End If

            Return normalEndorsements
        End Get
    End Property

    ''' <summary>
    ''' An e-filed document is recognised by its creator: CreateByUserID equal to either the
    ''' BenchmarkWebPartyID or the eFileServicePartyID setting.
    ''' </summary>
    Public Function IsEfileDocument() As Boolean
        If CreateByUserID = GlobalClass.Settings.BenchmarkWebPartyID OrElse
            CreateByUserID = GlobalClass.Settings.eFileServicePartyID Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Narrower than IsEfileDocument: only the BenchmarkWebPartyID creator counts. ApplyEFileStamp
    ''' uses this test as its first gate.
    ''' </summary>
    Public Function IsPortalEfileDocument() As Boolean
        If CreateByUserID = GlobalClass.Settings.BenchmarkWebPartyID Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns this document's bytes, except when it is one of several sibling pages, was opened
    ''' read-only and every sibling is a PDF; then all siblings' bytes are merged in collection
    ''' order into one PDF. Example: three single-page PDF siblings opened read-only give one
    ''' three-page PDF.
    ''' </summary>
    Public Function GetDocumentPDFBytes() As Byte()
        ' Reading DocumentBytes may load the image from storage through GetImageBytes.
        Dim DPDFBytes = DocumentBytes
        ' Count > 1 means a single document is returned as is even when read-only.
        If MyBase.ParentDocuments.Count > 1 AndAlso OpenedReadOnly Then
            If MyBase.ParentDocuments.All(Function(x) x.eDocumentExtension = eImageType.PDF) Then
                DPDFBytes = FENRIZA.[Shared].ImageManipulation.PDFHelper.SinglePagePDFsToPDF((From x In MyBase.ParentDocuments Select x.DocumentBytes))
            End If
        End If
        Return DPDFBytes
    End Function

    ''' <summary>
    ''' HiddenPages is stored as comma-separated page numbers. The getter builds a fresh list, so
    ''' changing that list does not change HiddenPages; assign it back through the setter.
    ''' </summary>
    Public Property HiddenPageList() As List(Of Integer)
        Get
            If Not String.IsNullOrWhiteSpace(HiddenPages) Then
                ' RemoveEmptyEntries drops blanks: "3,1,,5" gives 3, 1 and 5 in stored order. A
                ' non-numeric entry makes Convert.ToInt32 throw.
                Dim strList As String() = HiddenPages.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                Return strList.Select(Function(x) Convert.ToInt32(x)).ToList
            Else
                Return New List(Of Integer)
            End If
        End Get
        Set(value As List(Of Integer))
            If value Is Nothing Then
                HiddenPages = ""
            Else
                ' The setter sorts ascending before joining: a list of 5 and 1 is stored as "1,5".
                ' Nothing clears the field to an empty string.
                HiddenPages = String.Join(",", value.OrderBy(Function(p) p))
            End If
        End Set
    End Property

    ''' <summary>
    ''' TIFF documents count as one page each. PDFs use the stored PageCount, counting from the
    ''' bytes and caching the result when it is 0. Any other extension falls back to the text scan
    ''' in the Else block.
    ''' </summary>
    Public ReadOnly Property PDFPageCount As Integer
        Get
            PDFPageCount = 0
            ' String.Compare with True compares case-insensitively, so "TIF" and "Tiff" also match
            ' here.
            If String.Compare(DocumentExtension, "tif", True) = 0 OrElse
                String.Compare(DocumentExtension, "tiff", True) = 0 Then
                PDFPageCount = 1
            ElseIf String.Compare(DocumentExtension, "pdf", True) = 0 Then
                If PageCount > 0 Then
                    PDFPageCount = PageCount
                Else
                    If Not DocumentBytes Is Nothing Then
                        PDFPageCount = FENRIZA.[Shared].ImageManipulation.PDFHelper.GetPageCount(DocumentBytes)
                        ' Writing the count back to PageCount means later reads take the cheap
                        ' branch above instead of parsing the PDF again.
                        PageCount = PDFPageCount
                    End If
                End If
            Else ' Note: The Else Block is used for PDFs that haven't been properly converted, and then we use the string trick to get the PageCount
                ' The scan takes the text between the first "/N" and the first "/T", strips "/N"
                ' and parses the rest. Example: "/N 4/T" leaves " 4", which Convert.ToInt32
                ' accepts as 4. "/T" found before "/N" gives 1; a missing file gives 1; a parse
                ' failure, or both markers absent (Substring at -1 throws), lands in the Catch and
                ' gives 1.
                Try
                    If System.IO.File.Exists(DocumentFullPath) Then
                        Dim n, t As Integer
                        Dim tmp As String
                        Dim sr As New StreamReader(DocumentFullPath)
                        Using sr
                            tmp = sr.ReadToEnd
                            n = tmp.IndexOf("/N")
                            t = tmp.IndexOf("/T")
                            If t >= n Then
                                Dim numpages As String = tmp.Substring(n, t - n).Replace("/N", "")
                                PDFPageCount = Convert.ToInt32(numpages)
                            Else
                                PDFPageCount = 1
                            End If
                        End Using
                    Else
                        PDFPageCount = 1
                    End If
                Catch ex As Exception
                    PDFPageCount = 1
                End Try
            End If
        End Get
    End Property

    Public Property ExpectedPageCount As Integer = 0

#End Region

#Region "Methods"

    ''' <summary>
    ''' PreviouslyStamped starts from the ImageStamped value present once the base constructor has
    ''' finished; the ImageStampedChanged handler later only ever raises it to True.
    ''' </summary>
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
        PreviouslyStamped = Me.ImageStamped
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
    End Sub

    ''' <summary>
    ''' This function must be overriden in order for the save to use the children properly.
    ''' </summary>
    ''' <param name="pSaveDate"></param>
    ''' <returns></returns>
    Public Overrides Function Save(pSaveDate As Date) As Integer
        ' For a record not yet saved (ID <= 0) the endorsement child collection is replaced with a
        ' new, empty one before the base save runs, so the base save sees no endorsement objects
        ' built up before the first save.
        If Me.ID <= 0 Then
            _FKT_DocumentEndorsements = New cDocumentEndorsements(GlobalClass.Database, GlobalClass)
        End If
        Return MyBase.Save(pSaveDate)
    End Function

    ''' <summary>
    ''' This function must be overriden in order for the save to use the children properly.
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function Save() As Integer
        Return MyBase.Save()
    End Function

    ''' <summary>
    ''' The setter also records the current user's PartyID as FiledByUserID. Assignments made
    ''' through MyBase.FileDate, as in GetStampSettings and FormatEndorsementStampText, call the
    ''' base setter directly and leave FiledByUserID unchanged.
    ''' </summary>
    Public Overrides Property FileDate() As Date
        Get
            Return MyBase.FileDate
        End Get
        Set(pDate As Date)
            MyBase.FileDate = pDate
            Me.FiledByUserID = MyBase._DB.CurrentUser.PartyID
        End Set
    End Property

    Public Overrides Property CreateDate As Date
        Get
            Return MyBase.CreateDate
        End Get
        Set(value As Date)
            MyBase.CreateDate = value
        End Set
    End Property

    ''' <summary>
    ''' The IsDisposed guard makes a second Dispose call do nothing. DisposeOfMediaFile raises the
    ''' cancel flag for any running media copy before the base class tears down.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        If Not Me.IsDisposed Then
            ' Dropping the cached bytes lets a large image be collected even while the object
            ' itself is still referenced.
            _DocumentBytes = Nothing
            DisposeOfImageStream()
            DisposeOfMediaFile()
            ' The cached eRecord is owned by this object, so it is disposed here rather than left
            ' to the caller.
            If Not _eRecordObject Is Nothing Then
                _eRecordObject.Dispose()
                _eRecordObject = Nothing
            End If
            MyBase.Dispose(disposing)
        End If
    End Sub

#End Region

#Region "Child Collections"

    ''' <summary>
    ''' While Stamping is True and a database is attached, every read disposes the previous
    ''' collection, builds a new one and reloads rows for DocumentID. Each access therefore hits the
    ''' database and returns a new object; a reference taken earlier points at a disposed
    ''' collection. Otherwise the base collection is used and cached in the field.
    ''' </summary>
    Public Overrides ReadOnly Property DocumentEndorsements As cDocumentEndorsements
        Get
            If Not MyBase._DB Is Nothing AndAlso Stamping Then
                If Not _FKT_DocumentEndorsements Is Nothing Then
                    _FKT_DocumentEndorsements.Dispose()
                End If
                _FKT_DocumentEndorsements = New cDocumentEndorsements(Me._DB_, Me._GlobalClass)
                ' An unsaved document (ID <= 0) gets an empty collection; the parent links below
                ' are still set so new rows attach to this document.
                If Me.ID > 0 Then
                    ' NOLOCK lets the read see uncommitted rows and avoids waiting on writers;
                    ' DocumentID goes in as a parameter.
                    Dim sSQL As String = "SELECT " & _FKT_DocumentEndorsements.GetCSVListofDBFields & " FROM " & _FKT_DocumentEndorsements.GetTableName & " WITH (NOLOCK) WHERE DocumentID = @DocumentID"
                    Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sSQL)
                    cmd.Parameters.Add(MyBase._DB.Param("@DocumentID", Me.DocumentID))
                    Try
                        _FKT_DocumentEndorsements.Load(cmd)
                    Catch
                        ' Clearing the field on a failed load means the next read starts fresh
                        ' instead of returning a half-loaded collection; the exception still
                        ' propagates.
                        _FKT_DocumentEndorsements = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' Both parent links point at this document so child rows can reach it as a generic
                ' parent item and as the owning document.
                _FKT_DocumentEndorsements.ParentItem = Me
                _FKT_DocumentEndorsements.ParentDocument = Me
                MyBase.InitChildClass(_FKT_DocumentEndorsements)
            Else
                _FKT_DocumentEndorsements = MyBase.DocumentEndorsements
            End If
            Return _FKT_DocumentEndorsements
        End Get
    End Property

#End Region

#Region "ImageDeleting"
    ''' <summary>
    ''' Raised by SaveChunk and DeleteImage before an image is removed, and only when a cCase is
    ''' found above this document.
    ''' </summary>
    Public Event DeletingImage(ByVal sender As Object, ByVal e As DeletingImageEventArgs)
    ''' <summary>
    ''' Raised when the path overload of SaveImage or DeleteImage refuses to act because the
    ''' document is read-only.
    ''' </summary>
    Public Event StoppedImageSave(ByVal sender As Object, ByVal e As System.EventArgs)
#End Region

#Region "ImageData"
    ''' <summary>
    ''' Byte length of the image for the current access type. Database storage asks DATALENGTH, with
    ''' ISNULL turning a NULL column into 0; file storage asks the web service or FileInfo.
    ''' FileInfo.Length throws when the file is missing, whereas GetDataLength returns 0 in that
    ''' case.
    ''' </summary>
    Public ReadOnly Property DataLength As Long
        Get
            Dim lResult As Long = 0

            If Me.CurrentStorageType = eStorageType.InDB Then
                ' BlobField returns one of two fixed column names, and DocumentID is an integer,
                ' so the formatted SQL holds no free text.
                Dim sSQL As String = String.Format("SELECT ISNULL(DATALENGTH({0}),0) FROM tblDocument WHERE DocumentID = {1}", cDocument.BlobField(Me.ImageAccessType), Me.DocumentID)
                lResult = ElvaRo.Conversion.CLngFromObj(Me._DB.ExecuteScalar(sSQL))
            Else
                ' Only the desktop setting is consulted here, whichever kind of process is
                ' running.
                If MyBase._GlobalClass.Settings.DesktopUseImageWebService Then
                    Using ws = New wsImage(MyBase._GlobalClass.Settings.ImageWebServiceEndPoint)
                        ws.Proxy = Me.GetWebProxy
                        ' The Boolean argument asks the service for the original image when the
                        ' access type is Original.
                        lResult = ws.DataLength(Me.DocumentID, Me.ImageAccessType = eImageAccessType.Original)
                    End Using

                Else
                    Dim fi As New System.IO.FileInfo(Me.DocumentFullPath)
                    lResult = fi.Length
                End If
            End If

            Return lResult
        End Get
    End Property
#End Region

#Region "MediaImage Retrieval"
    ''' <summary>
    ''' Path of the local copy a media player can open; filled by RequestMediaFileName or
    ''' StreamGetImage and cleared after a cancelled web-service copy.
    ''' </summary>
    Private _mediaFileName As String = String.Empty
    ''' <summary>
    ''' True while StreamWritetoMediaFile runs on its worker thread; StreamGetImage checks it so a
    ''' second thread is not started.
    ''' </summary>
    Private _retrievingMediaImage As Boolean = False
    ''' <summary>
    ''' Set when the media copy completes or when RequestMediaFileName hands back the stored file
    ''' path directly.
    ''' </summary>
    Private _mediaImageReady As Boolean = False
    ''' <summary>
    ''' Polled by the copy loops in StreamWritetoMediaFile after each chunk; reset to False at the
    ''' start and in the Finally of every run.
    ''' </summary>
    Private _cancelstreamgetfile As Boolean = False

    Public ReadOnly Property MediaImageReady() As Boolean
        Get
            Return _mediaImageReady
        End Get
    End Property

    ''' <summary>
    ''' Setting True asks a running media copy to stop after its current chunk. Because the copy's
    ''' Finally resets it to False, a request made after the copy has ended is discarded.
    ''' </summary>
    Public Property CancelStreamGetFile() As Boolean
        Get
            Return _cancelstreamgetfile
        End Get
        Set(ByVal value As Boolean)
            _cancelstreamgetfile = value
        End Set
    End Property

    Public ReadOnly Property MediaFileName As String
        Get
            Return _mediaFileName
        End Get
    End Property


    ''' <summary>
    ''' When True, documents with DocumentSequence 2 report a PageSequence relative to the lowest
    ''' sibling page sharing their description (see DetermineOffset).
    ''' </summary>
    Private _purgeDocMode As Boolean = False
    Public Property PurgeDocMode As Boolean
        Get
            Return _purgeDocMode
        End Get
        Set(ByVal value As Boolean)
            _purgeDocMode = value
        End Set
    End Property

    ''' <summary>
    ''' Checks the backing field only, so it never triggers a load the way the ImageStream getter
    ''' does.
    ''' </summary>
    Public ReadOnly Property StreamIsOpen As Boolean
        Get
            Return _ImageStream IsNot Nothing
        End Get
    End Property

    Private _eRecordObject As ceRecord = Nothing
    ''' <summary>
    ''' Lazily loads the linked eRecord. An eRecordID of 0 or less gives Nothing. A link to a
    ''' missing row is logged as a warning and Nothing is returned without caching, so every later
    ''' read retries the load. The cache is dropped when eRecordIDChanged fires and on Dispose.
    ''' </summary>
    Public ReadOnly Property eRecord As ceRecord
        Get
            If Me.eRecordID <= 0 Then
                Return Nothing
            End If

            If _eRecordObject Is Nothing Then
                _eRecordObject = New ceRecord(Me._DB_, Me._GlobalClass)
                _eRecordObject.Load(Me.eRecordID)
                If _eRecordObject.ID <= 0 Then
                    MyBase._GlobalClass.LogMessage("Document ID# " & Me.ID & " for " & Me.SourceTableName & " (" & Me.SourceTableID.ToString & ") was linking to nonexisting tblERecord record ID# " & Me.eRecordID, Nothing, TraceEventType.Warning, False)
                    _eRecordObject.Dispose()
                    _eRecordObject = Nothing
                    Return Nothing
                End If
            End If

            Return _eRecordObject
        End Get
    End Property

    ''' <summary>
    ''' Defaults to 300; the DefaultValue attribute matches the field initializer for designers and
    ''' serializers.
    ''' </summary>
    Private _RenderDPI As Integer = 300
    <DefaultValue(300)>
    Public Property RenderDPI As Integer
        Get
            Return _RenderDPI
        End Get
        Set(value As Integer)
            _RenderDPI = value
        End Set
    End Property

    ''' <summary>
    ''' Maps the free-text DocumentExtension to eImageType. "MEDIA" anywhere, in any case, wins
    ''' first. Otherwise the text is lowercased with dots removed: ".PDF" gives PDF, "*docf" gives
    ''' DOC. "tiff" is not listed, so it maps to OTHER although PDFPageCount treats it as TIFF.
    ''' </summary>
    Public ReadOnly Property eDocumentExtension As eImageType
        Get
            If Me.DocumentExtension.ToUpper.Contains("MEDIA") Then
                Return eImageType.MEDIA
            End If
            Select Case Me.DocumentExtension.ToLower.Replace(".", "").Trim
                Case "pdf", "*pdf"
                    Return eImageType.PDF
                Case "tif"
                    Return eImageType.TIF
                Case "txt"
                    Return eImageType.TXT
                Case "doc", "*doc", "docf", "*docf"
                    Return eImageType.DOC
                Case Else
                    ' This test runs on the original, case-preserved text because the Select value
                    ' has lost its dots: "tblSetting.SettingKey.Foo" becomes
                    ' "tblsettingsettingkeyfoo" above, matches no case, and is then recognised
                    ' here as IMPORTFILE.
                    If Me.DocumentExtension.Contains("tblSetting.SettingKey.") Then
                        Return eImageType.IMPORTFILE
                    ElseIf Me.DocumentExtension.Trim <> "" Then
                        Return eImageType.OTHER
                    Else
                        Return eImageType.None
                    End If
            End Select
        End Get
    End Property

    Private _LastError As Exception = Nothing
    Private _TempFileName As String = String.Empty
    Private _OpenedReadOnly As Boolean = False
    Private _previousStamp As Boolean = False

    ''' <summary>
    ''' A latch for "was ever stamped": seeded in the constructor and set True by the
    ''' ImageStampedChanged handler whenever ImageStamped turns True; that handler does not set it
    ''' back to False.
    ''' </summary>
    Public Property PreviouslyStamped() As Boolean
        Get
            Return _previousStamp
        End Get
        Set(ByVal value As Boolean)
            _previousStamp = value
        End Set
    End Property


    ''' <summary>
    ''' Methods that return False instead of throwing (GetImageBytes, WriteImageTo,
    ''' WriteBlobToFilePath, SaveBlobToDataBase, SaveChunk, DeleteImage) leave their reason here;
    ''' read it right after a False result, since later calls overwrite it.
    ''' </summary>
    Public ReadOnly Property LastError() As Exception
        Get
            Return _LastError
        End Get
    End Property

    Private _eImageAccessType As eImageAccessType = eImageAccessType.Current 'Points to the current image

    ''' <summary>
    ''' Dispatches on the active access type; an unexpected enum value falls back to the
    ''' current-image check.
    ''' </summary>
    Public ReadOnly Property HasImage As Boolean
        Get
            Select Case ImageAccessType
                Case eImageAccessType.Original
                    Return HasOriginalImage
                Case eImageAccessType.Current
                    Return HasCurrentImage
            End Select
            Return HasCurrentImage
        End Get
    End Property

    ''' <summary>
    ''' Each call re-decides the channel. With an entry assembly present the desktop setting
    ''' applies; when GetEntryAssembly returns Nothing, tblSetting is reloaded from the database on
    ''' every call before the web setting is read, so repeated calls in that case cost a settings
    ''' reload each.
    ''' </summary>
    Public ReadOnly Property HasOriginalImage As Boolean
        Get
            Dim UseImageWebService As Boolean = False
            If System.Reflection.Assembly.GetEntryAssembly IsNot Nothing Then
                ' Desktop application, so we can access appSettings Setting
                If GlobalClass.Settings.DesktopUseImageWebService Then
                    UseImageWebService = True 'Send all requests through image web service instead of directly accessing the file system
                End If
            Else
                ' Web application, so we must retrieve Settings from the database
                MyBase._GlobalClass.ReloadGlobals("tblSetting")
                If GlobalClass.Settings.WebUseImageWebService Then
                    UseImageWebService = True 'Send all requests through image web service instead of directly accessing the file system
                End If
            End If

            Dim origImageExists As Boolean = True
            ' Database storage is detected by the literal path text "blob"; existence then means
            ' DATALENGTH of OriginalDocumentImage is above 0.
            If Me.OriginalDocumentPath = "blob" Then 'Check that the blob is not empty
                origImageExists = Me.BytesExist(eImageAccessType.Original)
            Else
                ' The backing field is switched instead of the property so DocumentFullPath
                ' resolves to the original path without the property setter discarding cached
                ' bytes and the open stream; the saved value is put back afterwards.
                Dim savedAccessType As eImageAccessType = Me.ImageAccessType
                Me._eImageAccessType = eImageAccessType.Original
                If UseImageWebService Then
                    Using ws = New wsImage(MyBase._GlobalClass.Settings.ImageWebServiceEndPoint)
                        ws.Proxy = Me.GetWebProxy
                        ' The True argument asks the service about the original image of this
                        ' record ID.
                        origImageExists = ws.HasImage(Me.ID, True)
                    End Using
                Else
                    origImageExists = System.IO.File.Exists(Me.DocumentFullPath) 'If image actually exists at DocumentPath
                End If
                Me._eImageAccessType = savedAccessType
            End If

            Return origImageExists
        End Get
    End Property

    ''' <summary>
    ''' Mirror of HasOriginalImage for the current image, with the same per-call channel choice and
    ''' settings reload.
    ''' </summary>
    Public ReadOnly Property HasCurrentImage As Boolean
        Get
            Dim UseImageWebService As Boolean = False
            If System.Reflection.Assembly.GetEntryAssembly IsNot Nothing Then
                ' Desktop application, so we can access appSettings Setting
                If GlobalClass.Settings.DesktopUseImageWebService Then
                    UseImageWebService = True 'Send all requests through image web service instead of directly accessing the file system
                End If
            Else
                ' Web application, so we must retrieve Settings from the database
                MyBase._GlobalClass.ReloadGlobals("tblSetting")
                If GlobalClass.Settings.WebUseImageWebService Then
                    UseImageWebService = True 'Send all requests through image web service instead of directly accessing the file system
                End If
            End If

            Dim currImageExists As Boolean = True
            ' "blob" in DocumentPath means the current image lives in the DocumentImage column; a
            ' NULL or zero-length column counts as no image.
            If Me.DocumentPath = "blob" Then  'Check that the blob is not empty
                currImageExists = Me.BytesExist(eImageAccessType.Current)
            Else
                Dim savedAccessType As eImageAccessType = Me.ImageAccessType
                ' As in HasOriginalImage, the raw field is switched so the cached bytes and stream
                ' survive the check.
                Me._eImageAccessType = eImageAccessType.Current
                If UseImageWebService Then
                    Using ws = New wsImage(MyBase._GlobalClass.Settings.ImageWebServiceEndPoint)
                        ws.Proxy = Me.GetWebProxy
                        currImageExists = ws.HasImage(Me.ID, False)
                    End Using
                Else
                    currImageExists = System.IO.File.Exists(Me.DocumentFullPath) 'If image actually exists at DocumentPath
                End If
                Me._eImageAccessType = savedAccessType
            End If

            Return currImageExists
        End Get
    End Property

    ''' <summary>
    ''' Column holding the image bytes for an access type. The result is concatenated into SQL text
    ''' by several methods, which is why only these two fixed names are ever returned.
    ''' </summary>
    Public Shared ReadOnly Property BlobField(ByVal peImageAccessType As eImageAccessType) As String
        Get
            Select Case peImageAccessType
                Case eImageAccessType.Current
                    Return "DocumentImage"
                Case eImageAccessType.Original
                    Return "OriginalDocumentImage"
            End Select
            Return "DocumentImage"
        End Get
    End Property

    ''' <summary>
    ''' Extra SET clause appended to the UPDATE in SaveBlobToDataBase. Writing an original blob also
    ''' marks OriginalDocumentPath as 'blob', so CurrentStorageType later reads the original as
    ''' InDB; for the current image SetImagePath sets DocumentPath to "blob" instead, so nothing is
    ''' added.
    ''' </summary>
    Public Shared ReadOnly Property BlobPath(ByVal peImageAccessType As eImageAccessType) As String
        Get
            If peImageAccessType = eImageAccessType.Original Then
                Return ",OriginalDocumentPath = 'blob'"
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Changing the access type resets the storage type, drops the cached bytes and closes the
    ''' stream, so the next read loads the other image. Assigning the same value keeps the caches.
    ''' Code that must keep a loaded stream across a switch writes _eImageAccessType directly.
    ''' </summary>
    Public Property ImageAccessType As eImageAccessType
        Get
            Return Me._eImageAccessType
        End Get
        Set(value As eImageAccessType)
            If Me._eImageAccessType <> value Then
                Me._CurrentStorageType = eStorageType.NotSet
                If Me._DocumentBytes IsNot Nothing Then
                    ReDim Me._DocumentBytes(0)
                    Me.DocumentBytes = Nothing
                End If
                Me.DisposeOfImageStream()
            End If
            Me._eImageAccessType = value
        End Set
    End Property

    ''' <summary>
    ''' In purge mode a DocumentSequence 2 document reports its page relative to its described
    ''' group: raw sequences 5, 6 and 7 give an offset of 4, so page 6 reports 2. Otherwise a raw 0
    ''' is normalised to 1 and written back to the base, so this getter can change state.
    ''' </summary>
    Public Overrides Property PageSequence As Integer
        Get
            If Me.DocumentSequence = 2 AndAlso Me.PurgeDocMode Then
                Return (MyBase.PageSequence - Me.DetermineOffset)
            Else
                If MyBase.PageSequence = 0 Then
                    MyBase.PageSequence = 1
                End If
                Return MyBase.PageSequence
            End If
        End Get
        Set(ByVal value As Integer)
            MyBase.PageSequence = value
        End Set
    End Property

    ''' <summary>
    ''' Share and path are joined with no separator inserted; SetImagePath fills both from the same
    ''' stored procedure call.
    ''' </summary>
    Public ReadOnly Property OriginalImagePath() As String
        Get
            Return Me.OriginalDocumentShare & Me.OriginalDocumentPath
        End Get
    End Property

    Public ReadOnly Property CurrentImagePath() As String
        Get
            Return Me.DocumentShare & Me.DocumentPath
        End Get
    End Property

    ''' <summary>
    ''' For database storage this yields the share followed by "blob", which is not a usable file
    ''' path; CurrentStorageType must be checked before treating it as one.
    ''' </summary>
    Public ReadOnly Property DocumentFullPath() As String
        Get
            Select Case Me.ImageAccessType
                Case eImageAccessType.Current
                    Return Me.CurrentImagePath
                Case eImageAccessType.Original
                    Return Me.OriginalImagePath
            End Select
            Return Me.CurrentImagePath
        End Get
    End Property

    ''' <summary>
    ''' Returns the owning item when this document sits in a parent collection. Otherwise it builds
    ''' an object from SourceTableName by reflection and loads it by SourceTableID, so each read
    ''' without a parent collection constructs and loads a new object. The loaded object is returned
    ''' whether or not Load found a row.
    ''' </summary>
    Public ReadOnly Property ImageParent As FENRIZABaseClassItem
        Get
            Dim cTable As FENRIZABaseClassItem = Nothing
            If MyBase.ParentCollection IsNot Nothing AndAlso MyBase.ParentCollection.ParentItem IsNot Nothing Then
                Return MyBase.ParentCollection.ParentItem
            Else
                ' CreateInstance receives the database and the global object, the two arguments
                ' every FENRIZABaseClassItem constructor here takes.
                Dim oplist As New List(Of Object)
                oplist.Add(GlobalClass.Database) 'Add Required Constructor Parameters
                oplist.Add(MyBase._GlobalClass)
                Dim tType As Type = Nothing
                Try
                    ' The class name is SourceTableName with every 'tbl' replaced by 'c', so
                    ' 'tblCaseDocket' becomes FENRIZA.Court.Business.cCaseDocket. Type.GetType
                    ' without an assembly name searches only the calling assembly and mscorlib,
                    ' and no match returns Nothing.
                    tType = Type.GetType(String.Format("FENRIZA.Court.Business.{0}", Me.SourceTableName.Replace("tbl", "c")), False, True)
                Catch ex As Exception
                    'Cannot create cTable object from SourceTableName and doesn't matter anyway
                End Try
                If tType IsNot Nothing Then
                    cTable = DirectCast(cGlobal.CreateInstance(System.Type.GetType(String.Format("FENRIZA.Court.Business.{0}", Me.SourceTableName.Replace("tbl", "c")), False, True), oplist.ToArray), FENRIZABaseClassItem)
                    cTable.Load(Me.SourceTableID)
                    Return cTable
                Else
                    Return Nothing
                End If
            End If
        End Get
    End Property

    Private _DocumentBytes As Byte() = Nothing
    ''' <summary>
    ''' Lazy cache of the image bytes: a Nothing field triggers GetImageBytes. When that load fails
    ''' the getter still returns Nothing and LastError holds the reason. Assigning Nothing forces
    ''' the next read to load from storage again.
    ''' </summary>
    Public Property DocumentBytes() As Byte()
        Get
            If Me._DocumentBytes Is Nothing Then
                Me.GetImageBytes()
            End If
            Return Me._DocumentBytes
        End Get
        Set(ByVal value As Byte())
            If Not Me._DocumentBytes Is Nothing Then
                Array.Resize(Me._DocumentBytes, 0)
                Me._DocumentBytes = Nothing
            End If
            Me._DocumentBytes = value
        End Set
    End Property

    ''' <summary>
    ''' Recomputed from StoreImagesInDB on every read. The value is also kept in _SaveStorageType,
    ''' which the stream overload of SaveImage copies into _CurrentStorageType after writing.
    ''' </summary>
    Private _SaveStorageType As eStorageType = eStorageType.NotSet
    Public ReadOnly Property SaveStorageType As eStorageType
        Get
            If MyBase._GlobalClass.Settings.StoreImagesInDB Then
                Me._SaveStorageType = eStorageType.InDB
            Else
                Me._SaveStorageType = eStorageType.File
            End If
            Return Me._SaveStorageType
        End Get
    End Property

    Private _CurrentStorageType As eStorageType = eStorageType.NotSet
    ''' <summary>
    ''' Derived afresh on every read from the path for the active access type: "blob" in any case
    ''' gives InDB, anything else, including an empty path, gives File. The backing field is
    ''' overwritten each time, so SetCurrentStorageType and the NotSet reset only affect code that
    ''' reads _CurrentStorageType directly.
    ''' </summary>
    Public ReadOnly Property CurrentStorageType As eStorageType
        Get
            Me._CurrentStorageType = eStorageType.File
            Dim sImagePath As String = String.Empty
            Select Case ImageAccessType
                Case eImageAccessType.Current
                    sImagePath = Me.DocumentPath
                Case eImageAccessType.Original
                    sImagePath = Me.OriginalDocumentPath
            End Select
            If sImagePath <> "" Then
                If String.Compare(sImagePath, "blob", True) = 0 Then
                    Me._CurrentStorageType = eStorageType.InDB
                Else
                    Me._CurrentStorageType = eStorageType.File
                End If
            End If
            Return Me._CurrentStorageType
        End Get
    End Property

    Private _ImageStream As System.IO.Stream = Nothing

    Public ReadOnly Property ImageStreamIsNothing() As Boolean
        Get
            Return Me._ImageStream Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' The load at the bottom runs on every read, whether or not a usable stream was cached; the
    ''' opening test only decides which channel to use. With a readable, non-empty cached stream in
    ''' a desktop process the flag stays False, so PutImageInStream reloads. Each read ends with the
    ''' stream rewound to position 0.
    ''' </summary>
    Public Property ImageStream() As System.IO.Stream
        Get
            Dim UseImageWebService As Boolean = False
            ' A missing entry assembly forces the settings path below on every read, because
            ' hidden-page rights must be rechecked.
            If Me._ImageStream Is Nothing OrElse Not Me._ImageStream.CanRead OrElse Me._ImageStream.Length = 0 OrElse System.Reflection.Assembly.GetEntryAssembly Is Nothing Then
                If System.Reflection.Assembly.GetEntryAssembly IsNot Nothing Then
                    ' Desktop application, so we can access appSettings Setting
                    If Me._GlobalClass.Settings.DesktopUseImageWebService Then
                        UseImageWebService = True 'Send all requests through image web service instead of directly accessing the file system
                    End If
                Else
                    ' Web application, so we must retrieve Settings from the database
                    MyBase._GlobalClass.ReloadGlobals("tblSetting")
                    ' AndAlso binds tighter than OrElse, so the content is hidden when
                    ' (HiddenPages is set and the document is a PDF) or HidePage is set, the user
                    ' lacks WebViewHiddenPages, and the user is not limited to exactly
                    ' WebCasePartyAccess together with WebViewSelfHiddenPages.
                    If (Not String.IsNullOrWhiteSpace(Me.HiddenPages) AndAlso Me.eDocumentExtension = eImageType.PDF OrElse Me.HidePage) AndAlso
                        Not MyBase._DB.CurrentUser.Rights.CanAccess("WebViewHiddenPages") AndAlso
                        Not (MyBase._DB.CurrentUser.Rights.OnlyCanAccess("WebCasePartyAccess") AndAlso
                            MyBase._DB.CurrentUser.Rights.OnlyCanAccess("WebViewSelfHiddenPages")) Then
                        'Returns an image that says the contents are hidden
                        Me.GetHiddenPage()
                        Return Me._ImageStream 'Retrieve the image customizing it with the hidden page image
                    End If

                    If Me._GlobalClass.Settings.WebUseImageWebService Then
                        UseImageWebService = True 'Send all requests through image web service instead of directly accessing the file system
                    End If
                End If
            End If
            If UseImageWebService Then
                ' The web-service load fills both DocumentBytes and the stream, retrying as
                ' described in GetImageFromWebService.
                Me.GetImageFromWebService()
            Else
                Me.PutImageInStream()
            End If
            If Not _ImageStream Is Nothing Then
                Me._ImageStream.Seek(0, System.IO.SeekOrigin.Begin)
            End If
            Return Me._ImageStream
        End Get
        Set(ByVal value As System.IO.Stream)
            ' The setter stores the given stream without closing the one it replaces.
            Me._ImageStream = value
        End Set
    End Property

    ''' <summary>
    ''' Starts the background copy that produces a local media file. A file name is chosen once, and
    ''' settings and the connection string are copied into private properties that the worker thread
    ''' reads. No thread starts while one is running or after the copy is ready; progress comes
    ''' through ProgressUpdate and completion through MediaImageReady.
    ''' </summary>
    Public Sub StreamGetImage()
        If Me.MediaFileName.Length = 0 Then
            _mediaFileName = Me.GetMediaFileName()
        End If

        MemoryDesktopUseImageWebservice = GlobalClass.Settings.DesktopUseImageWebService
        MemoryImageWebServiceEndPoint = GlobalClass.Settings.ImageWebServiceEndPoint
        MemoryConnectionString = GlobalClass.Database.GetConnectionStringFull

        ' The two flags are plain fields without locking, so two near-simultaneous calls from
        ' different threads can both pass this test.
        If Not _retrievingMediaImage AndAlso Not _mediaImageReady Then
            _retrievingMediaImage = True

            Dim lMediaThread As New System.Threading.Thread(AddressOf Me.StreamWritetoMediaFile)
            lMediaThread.Start()
        End If

    End Sub

    ''' <summary>
    ''' Copies of settings taken by StreamGetImage on the calling thread; StreamWritetoMediaFile
    ''' reads these instead of the settings object.
    ''' </summary>
    Private Property MemoryDesktopUseImageWebservice As Boolean = False
    Private Property MemoryImageWebServiceEndPoint As String = String.Empty
    Private Property MemoryConnectionString As String = String.Empty

    '-- Publicly accessible Event to allow for tracking the progress of the async ImageStreamer
    Public Event ProgressUpdate As ProgressUpdateEventHandler

    ''' <summary>
    ''' Worker-thread body with three sources. Database: DATALENGTH first, then 1024-byte slices
    ''' through SQL SUBSTRING. Web service: 4096-byte chunks. Otherwise: one File.Copy. Each path
    ''' raises ProgressUpdate on this worker thread. A failure shows a warning box through
    ''' GlobalClass and leaves _mediaImageReady False.
    ''' </summary>
    Private Sub StreamWritetoMediaFile()
        Dim resetMediaPath As Boolean = False

        Try
            _cancelstreamgetfile = False
            Dim savefilename As String = MediaFileName
            Dim lDocID As Integer = Me.DocumentID
            Dim peImageAccessType As eImageAccessType = Me.ImageAccessType

            Dim pFileName As String = savefilename
            ' SQL SUBSTRING counts from 1, so the offset starts at 1; the web-service branch
            ' counts its ChunkPosition from 0.
            Dim pOffset As Integer = 1
            Dim bytesSent As Integer = 0
            Dim ChunkSize As Integer = 1024
            Dim imgByteCount As Long = 0

            If Me.CurrentStorageType = eStorageType.InDB Then

                Dim sBlobField As String = BlobField(peImageAccessType)

                Dim sSQL As String = String.Format("SELECT ISNULL(datalength({0}),0) as Length from tblDocument WITH (NOLOCK) WHERE DocumentID = {1}", sBlobField, lDocID)

                Using objSQLConn As SqlConnection = New SqlConnection(MemoryConnectionString)
                    objSQLConn.Open()
                    Using command As SqlCommand = New SqlCommand(sSQL, objSQLConn) 'Get the image length
                        imgByteCount = ElvaRo.Conversion.CLngFromObj(command.ExecuteScalar())
                    End Using
                    Dim arrBtImg() As Byte
                    ReDim arrBtImg(1023)
                    sSQL = "SELECT SUBSTRING({0},{1},{2}) FROM tblDocument WITH (NOLOCK) WHERE DocumentID = {3}"
                    Dim cmdReadImage As String = String.Empty

                    ' Creating and closing the file first truncates any earlier content; the
                    ' second stream then appends chunk by chunk.
                    Using oFile As FileStream = System.IO.File.Create(pFileName)
                    End Using
                    Using oFile As New FileStream(pFileName, FileMode.Append, FileAccess.ReadWrite, FileShare.ReadWrite)
                        Do Until bytesSent >= imgByteCount
                            ' The final slice shrinks to the remainder: a 2500-byte blob is read
                            ' at offsets 1, 1025 and 2049 with sizes 1024, 1024 and 452, and the
                            ' buffer is resized to match.
                            If imgByteCount - bytesSent < 1024 Then
                                ChunkSize = CInt(imgByteCount - bytesSent)
                                ReDim arrBtImg(ChunkSize - 1)
                            End If

                            cmdReadImage = String.Format(sSQL, sBlobField, pOffset, ChunkSize, lDocID)
                            Using cmdAccessImage As New SqlCommand(cmdReadImage, objSQLConn)
                                arrBtImg = DirectCast(cmdAccessImage.ExecuteScalar(), Byte())
                            End Using
                            oFile.Write(arrBtImg, 0, ChunkSize)
                            '-- Raise the progress update event
                            RaiseEvent ProgressUpdate(Me, New ProgressUpdateEventArgs(bytesSent, imgByteCount))

                            bytesSent += ChunkSize
                            pOffset += ChunkSize
                            If _cancelstreamgetfile Then
                                Exit Do
                            End If
                        Loop
                    End Using
                    objSQLConn.Close()

                End Using
            Else
                If MemoryDesktopUseImageWebservice Then
                    ' The service's DataLength and GetImageChunk calls take a flag asking for the
                    ' original image rather than the current one.
                    Dim isOriginal As Boolean = peImageAccessType = eImageAccessType.Original
                    Using cDocImageService As New wsImage(MemoryImageWebServiceEndPoint)
                        cDocImageService.Proxy = Me.GetWebProxy

                        imgByteCount = cDocImageService.DataLength(lDocID, isOriginal)

                        ' As in the database branch, the file is created empty first and then
                        ' reopened for appending.
                        Using objFSWriteStream As New FileStream(savefilename, FileMode.Create, FileAccess.Write, FileShare.ReadWrite)
                        End Using
                        'To save memory and use FileStream instead of MemoryStream
                        Using objFSWriteStream As New FileStream(savefilename, FileMode.Append, FileAccess.Write, FileShare.ReadWrite, 1024, FileOptions.Asynchronous)
                            If imgByteCount > 0 Then
                                Dim arrBtImg As Byte() = Nothing
                                ChunkSize = 4096
                                Dim totalBytesSent As Integer = 0
                                Dim ChunkPosition As Integer = 0

                                Try

                                    Do Until totalBytesSent >= imgByteCount
                                        ' Only the last chunk is shortened: a 10000-byte image
                                        ' arrives as 4096, 4096 and 1808 bytes.
                                        If imgByteCount - totalBytesSent < 4096 Then ChunkSize = CInt(imgByteCount - totalBytesSent)
                                        Try
                                            arrBtImg = cDocImageService.GetImageChunk(Me.ID, isOriginal, ChunkPosition, ChunkSize)
                                        Catch ex As WebException
                                            CancelStreamGetFile = True
                                            Continue Do
                                        End Try

                                        objFSWriteStream.Write(arrBtImg, 0, ChunkSize)
                                        totalBytesSent += ChunkSize
                                        ChunkPosition += ChunkSize
                                        '-- Raise the progress update event
                                        RaiseEvent ProgressUpdate(Me, New ProgressUpdateEventArgs(totalBytesSent, imgByteCount))

                                        ' A cancel in this branch sets resetMediaPath, so the
                                        ' Finally deletes the partial file and clears the media
                                        ' file name; Exit Sub still runs the Finally.
                                        If _cancelstreamgetfile Then
                                            resetMediaPath = True
                                            _mediaImageReady = False
                                            Exit Sub 'Exits the streaming of the media file and renders the stream object null that was first sent to the page.
                                        End If
                                    Loop
                                Catch exStreamToFile As Exception
                                    Throw
                                End Try
                            End If

                        End Using

                    End Using

                Else
                    ' File.Copy throws when the target already exists, which lands in the Catch
                    ' and shows the warning box.
                    File.Copy(Me.DocumentFullPath, savefilename)
                    RaiseEvent ProgressUpdate(Me, New ProgressUpdateEventArgs(1, 1))
                End If
            End If

            '-- Set the Media streaming job complete
            _mediaImageReady = True

        Catch ex As Exception
            ' The warning box is the only report of failure; callers waiting on MediaImageReady
            ' see it stay False.
            GlobalClass.ShowMessageBox("Failed to retrieve media from database.",
                                             "Cannot Retrieve Media",
                                             System.Windows.Forms.MessageBoxButtons.OK,
                                             System.Windows.Forms.MessageBoxIcon.Warning)

        Finally

            ' Both flags are cleared whether the copy succeeded, failed or was cancelled, so a new
            ' StreamGetImage call can start another copy.
            _retrievingMediaImage = False
            CancelStreamGetFile = False

            If resetMediaPath Then
                File.Delete(MediaFileName)
                _mediaFileName = String.Empty
            End If
        End Try
    End Sub

    Public Property TempFileName As String
        Get
            Return _TempFileName
        End Get
        Set(ByVal value As String)
            _TempFileName = value
        End Set
    End Property

    ''' <summary>
    ''' The result is ORed with the base object's read-only flag, so setting this to False cannot
    ''' clear a read-only state set by PutImageInStream on BaseObjectReadOnly.
    ''' </summary>
    Public Property OpenedReadOnly() As Boolean
        Get
            Return _OpenedReadOnly Or MyBase.BaseObjectReadOnly
        End Get
        Set(ByVal value As Boolean)
            _OpenedReadOnly = value
        End Set
    End Property

    Public Sub SetCurrentStorageType(ByVal type As eStorageType)
        _CurrentStorageType = type
    End Sub

    ''' <summary>
    ''' Returns the path a media player should open. With files and no web service the stored file
    ''' itself is returned and marked ready, with no copy. For database storage or the web service a
    ''' fresh random temp name is chosen on each call until the copy is ready; StreamGetImage then
    ''' keeps that name because it is non-empty.
    ''' </summary>
    Public Function RequestMediaFileName() As String

        If Not _mediaImageReady Then
            ' This reads Settings.UseImageWebService, a different setting from the
            ' DesktopUseImageWebService value the copy thread uses.
            If Not Me._GlobalClass.Settings.UseImageWebService Then
                If CurrentStorageType = eStorageType.InDB Then
                    _mediaFileName = Me.GetMediaFileName
                Else
                    _mediaFileName = Me.DocumentFullPath
                    _mediaImageReady = True
                End If
            Else
                _mediaFileName = Me.GetMediaFileName
            End If
            Return MediaFileName
        Else
            Return MediaFileName
        End If

    End Function

    ''' <summary>
    ''' A random temp file name with the text from GetDocumentExtension appended as is, with no dot
    ''' inserted.
    ''' </summary>
    Public Function GetMediaFileName() As String
        Return IO.Path.Combine(System.IO.Path.GetTempPath, System.IO.Path.GetRandomFileName) & Me.GetDocumentExtension
    End Function

    ''' <summary>
    ''' Strips the "MEDIA." prefix and any "*": "MEDIA.mp4" gives "mp4" and "*pdf" gives "pdf". Both
    ''' replacements are case-sensitive.
    ''' </summary>
    Public Function GetDocumentExtension() As String
        Return Me.DocumentExtension.Replace("MEDIA.", "").Replace("*", "")
    End Function

    ''' <summary>
    ''' Offset used by PageSequence in purge mode: the lowest raw page sequence among siblings whose
    ''' description matches this one, ignoring case, minus 1. Example: matching raw sequences 5, 6
    ''' and 7 give 4. The 10000 sentinel means no match and gives 0, so a raw sequence of 10000 or
    ''' more is never taken as the lowest.
    ''' </summary>
    Public Function DetermineOffset() As Integer
        If ParentCollection Is Nothing Then
            Return 0
        Else
            Dim lowestPageSequence = 10000
            For Each d In MyBase.ParentDocuments
                If String.Equals(d.DocumentDescription, Me.DocumentDescription, StringComparison.OrdinalIgnoreCase) Then
                    ' Raw sequences are compared so the purge-mode PageSequence getter, which
                    ' itself calls this method, is not re-entered.
                    If d.PageSequenceWithoutOffset() < lowestPageSequence Then
                        lowestPageSequence = d.PageSequenceWithoutOffset()
                    End If
                End If
            Next
            If lowestPageSequence = 10000 Then
                Return 0
            Else
                Return lowestPageSequence - 1
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the backing field directly, without the purge offset or the 0-to-1 normalisation the
    ''' PageSequence getter applies.
    ''' </summary>
    Public Function PageSequenceWithoutOffset() As Integer
        Return Me._PageSequence
    End Function

    ''' <summary>
    ''' For IMPORTFILE documents the setting key is the third dot-separated part of
    ''' DocumentExtension: "tblSetting.SettingKey.Foo" gives "Foo", so a key containing dots is cut
    ''' at its first dot. The setting value is split on "|" into name=value parts.
    ''' </summary>
    Public Function ImportFileDelimeter() As String

        Dim delimiter As String = String.Empty
        If Me.eDocumentExtension = eImageType.IMPORTFILE Then
            'extract the setting key from the DocumentExtension
            Dim sParts() As String = Split(DocumentExtension, ".")
            Dim sKey As String = sParts(2)
            Dim importFileSetting As cSetting = GlobalClass.Settings.GetBySettingKey(sKey)
            If importFileSetting IsNot Nothing Then
                Dim settingParts() As String = importFileSetting.SettingValue.Split("|".ToCharArray)
                For Each settingPart In settingParts
                    ' Any part containing "delimeter", in any case, is read; with several such
                    ' parts the last one wins. A matching part with no "=" makes delimParts(1)
                    ' throw.
                    If settingPart.ToLower.Contains("delimeter") Then
                        Dim delimParts() As String = settingPart.Split("=".ToCharArray)
                        Dim delimValue As String = delimParts(1).Trim
                        ' The word "tab" in any case becomes a tab character; any other value is
                        ' used trimmed, so "delimeter=;" gives ";". With no matching part the
                        ' result stays an empty string.
                        If String.Compare(delimValue, "tab", StringComparison.OrdinalIgnoreCase) = 0 Then
                            delimiter = vbTab
                        Else
                            delimiter = delimValue
                        End If
                        ' Clearing and shrinking these local arrays has no effect on the returned
                        ' value.
                        Array.Clear(delimParts, 0, delimParts.Length)
                        Array.Resize(delimParts, 0)
                        delimParts = Nothing
                    End If
                Next
                Array.Clear(sParts, 0, sParts.Length)
                Array.Resize(sParts, 0)
                sParts = Nothing
                Array.Clear(settingParts, 0, settingParts.Length)
                Array.Resize(settingParts, 0)
                settingParts = Nothing
                importFileSetting = Nothing
            End If
        End If
        Return delimiter
    End Function

    ''' <summary>
    ''' Same key and setting parsing as ImportFileDelimeter, reading the part containing "partyid".
    ''' "partyid=42" gives 42; a non-integer such as "partyid=abc" leaves 0, as does a missing
    ''' setting or a non-import document.
    ''' </summary>
    Public Function ImportFilePartyID() As Integer

        Dim partyID As Integer = 0
        If Me.eDocumentExtension = eImageType.IMPORTFILE Then
            'extract the setting key from the DocumentExtension
            Dim sParts() As String = Split(DocumentExtension, ".")
            Dim sKey As String = sParts(2)
            Dim importFileSetting As cSetting = GlobalClass.Settings.GetBySettingKey(sKey)
            If importFileSetting IsNot Nothing Then
                Dim settingParts() As String = importFileSetting.SettingValue.Split("|".ToCharArray)
                For Each settingPart In settingParts
                    If settingPart.ToLower.Contains("partyid") Then
                        Dim delimParts() As String = settingPart.Split("=".ToCharArray)
                        Dim partyValue As String = delimParts(1).Trim
                        Dim testParse As Integer = 0
                        If Integer.TryParse(partyValue, testParse) Then
                            partyID = testParse
                        End If
                        Array.Clear(delimParts, 0, delimParts.Length)
                        Array.Resize(delimParts, 0)
                        delimParts = Nothing
                    End If
                Next
                Array.Clear(sParts, 0, sParts.Length)
                Array.Resize(sParts, 0)
                sParts = Nothing
                Array.Clear(settingParts, 0, settingParts.Length)
                Array.Resize(settingParts, 0)
                settingParts = Nothing
                importFileSetting = Nothing
            End If
        End If
        Return partyID
    End Function


    ''' <summary>
    ''' Up to ten attempts: nTimes becomes 1 before the first try, and the tenth failure rethrows,
    ''' so nine 500 ms pauses (4.5 seconds) precede the final error. A success sets DocumentBytes
    ''' and wraps them in a new stream, or sets the stream to Nothing when the service returned no
    ''' bytes.
    ''' </summary>
    Private Sub GetImageFromWebService()
        Dim nTimes As Integer = 0
        Dim bSuccess As Boolean = False
        While nTimes <= 10 AndAlso Not bSuccess
            nTimes += 1
            Try
                Using ws = New wsImage(MyBase._GlobalClass.Settings.ImageWebServiceEndPoint)

                    ws.Proxy = Me.GetWebProxy
                    ' Only Current and Original are fetched; any other access type leaves
                    ' DocumentBytes as it was and still counts as success.
                    If Me.ImageAccessType = eImageAccessType.Current Then
                        Me.DocumentBytes = ws.GetCurrentImage(MyBase.ID)
                    ElseIf Me.ImageAccessType = eImageAccessType.Original Then
                        Me.DocumentBytes = ws.GetOriginalImage(MyBase.ID)
                    End If
                End Using
                If Not Me._DocumentBytes Is Nothing Then
                    Me.ImageStream = New System.IO.MemoryStream(Me._DocumentBytes)
                Else
                    Me.ImageStream = Nothing
                End If
                bSuccess = True
            Catch ex As Exception
                If nTimes = 10 Then
                    Throw
                Else
                    Thread.Sleep(500)
                End If
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Same retry loop as the parameterless overload, but with the endpoint supplied by the caller,
    ''' as the ClientOnly methods do from values they were given instead of reading settings.
    ''' </summary>
    Private Sub GetImageFromWebService(ByVal endpoint As String)
        Dim nTimes As Integer = 0
        Dim bSuccess As Boolean = False
        While nTimes <= 10 AndAlso Not bSuccess
            nTimes += 1
            Try
                Using ws = New wsImage(endpoint)

                    ws.Proxy = Me.GetWebProxy
                    If Me.ImageAccessType = eImageAccessType.Current Then
                        Me.DocumentBytes = ws.GetCurrentImage(MyBase.ID)
                    ElseIf Me.ImageAccessType = eImageAccessType.Original Then
                        Me.DocumentBytes = ws.GetOriginalImage(MyBase.ID)
                    End If
                End Using
                If Not Me._DocumentBytes Is Nothing Then
                    Me.ImageStream = New System.IO.MemoryStream(Me._DocumentBytes)
                Else
                    Me.ImageStream = Nothing
                End If
                bSuccess = True
            Catch ex As Exception
                If nTimes = 10 Then
                    Throw
                Else
                    Thread.Sleep(500)
                End If
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Sets the ImageStream to the image stream and substitutes it for the hidden with the hidden page image.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetHiddenPage()
        Dim tmpBytes() As Byte
        Using ms As New System.IO.MemoryStream
            My.Resources.hiddenpage.Save(ms, ImageFormat.Tiff)
            ' Rewinding after Save lets BinaryReader read the full TIFF from the start.
            ms.Seek(0, SeekOrigin.Begin)
            Using br As New BinaryReader(ms)
                tmpBytes = br.ReadBytes(Convert.ToInt32(ms.Length))
            End Using
        End Using
        If PDFHelper.StoreAsPDF(Me) AndAlso Not String.IsNullOrWhiteSpace(Me.HiddenPages) Then tmpBytes = PDFHelper.GetPDFWithHiddenPages(Me.DocumentBytes, Me.HiddenPageList, tmpBytes)
        ' The result replaces the DocumentBytes cache as well as the stream, so later reads of
        ' DocumentBytes on this object return the placeholder content, not the stored image.
        Me.DocumentBytes = tmpBytes
        Me.ImageStream = New System.IO.MemoryStream(Me.DocumentBytes)
    End Sub

    ''' <summary>
    ''' Loads the active image into the stream from its store. Files come from the web service when
    ''' the desktop setting asks for it, otherwise straight from disk; database images come from the
    ''' blob through DocumentBytes. A file that does not exist leaves the stream as it was and
    ''' returns without error.
    ''' </summary>
    Private Sub PutImageInStream()

        Try
            Select Case Me.CurrentStorageType
                Case eStorageType.File
                    If MyBase._GlobalClass.Settings.DesktopUseImageWebService Then
                        'Send all requests through image web service instead of directly accessing the file system
                        Me.GetImageFromWebService()
                    Else
                        If Not System.IO.File.Exists(Me.DocumentFullPath) Then
                            Dim SB As New System.Text.StringBuilder
                            SB.Append("Failed to find an image at """ & vbLf)
                            SB.Append(Me.DocumentFullPath & vbLf)
                            SB.Append(""" which corresponds to tblDocument.ID = " & Me.DocumentID.ToString & "." & vbLf)
                            SB.Append("This document is attached to " & Me.SourceTableName & ".ID = " & Me.SourceTableID.ToString & "." & vbLf)
                            Exit Sub
                        End If
                        Me.DocumentBytes = System.IO.File.ReadAllBytes(Me.DocumentFullPath)
                        Me.ImageStream = New System.IO.MemoryStream(Me.DocumentBytes)
                    End If
                    ' A path matching any entry of the comma-separated ReadOnlyImagePath setting,
                    ' in any case, marks both read-only flags, which makes the SaveImage overloads
                    ' and DeleteImage refuse to change this image.
                    If ElvaRo.StringUtils.StringMatchesFromArray(Me.DocumentFullPath, Me._GlobalClass.Settings.ReadOnlyImagePath.Split(","c), True) Then
                        MyBase.BaseObjectReadOnly = True
                        Me.OpenedReadOnly = True
                    End If
                Case eStorageType.InDB
                    ' A NULL blob leaves DocumentBytes as Nothing, and MemoryStream then throws,
                    ' which reaches the generic Catch below.
                    Me.ImageStream = New System.IO.MemoryStream(Me.DocumentBytes)
            End Select
        Catch imExp As ImageNotFoundException
            ' ImageNotFoundException keeps its type and details but is rebuilt with no inner
            ' exception; every other error is wrapped with the path in the message.
            Throw New ImageNotFoundException(imExp.Message, imExp.ImageClass, imExp.Document, Nothing)
        Catch ex As Exception
            Throw New System.ApplicationException("DocumentPath: " & Me.DocumentFullPath & " - " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current image stream to a destination file. StreamToFile reports failure as
    ''' returned text rather than an exception: non-empty text is stored in LastError and gives
    ''' False. Exceptions from loading the stream or writing are wrapped with the document ID and
    ''' destination.
    ''' </summary>
    Public Function WriteImageTo(ByVal psDestPath As String) As Boolean
        Try
            Dim psReturn As String = String.Empty
            psReturn = MyBase._GlobalClass.StreamToFile(Me.ImageStream, psDestPath, True, False, False)
            If psReturn.Length > 0 Then
                Me._LastError = New Exception(psReturn)
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw New System.ApplicationException("Failure Writing Copy of document " & Me.DocumentID.ToString & " to path """ & psDestPath & """: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Closes and drops the cached stream so file handles or memory are released; the next
    ''' ImageStream read reloads it.
    ''' </summary>
    Public Sub DisposeOfImageStream()
        Try
            If Me._ImageStream IsNot Nothing Then
                Me._ImageStream.Close()
                Me._ImageStream.Dispose()
            End If
            Me._ImageStream = Nothing
        Catch ex As Exception
            Throw New System.ApplicationException("Could not Close Image Stream for DocumentID:" & Me.ID.ToString & ":" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The cancel flag stops a running media copy. Only a file name containing "PTGTEMP" is deleted
    ''' here, so a media name pointing at the stored image itself, as RequestMediaFileName can
    ''' return, is left alone.
    ''' </summary>
    Public Sub DisposeOfMediaFile()
        CancelStreamGetFile = True 'Set the completion of the copy of the mediafile to true.
        If MediaFileName.Contains("PTGTEMP") Then
            If File.Exists(MediaFileName) Then
                MyBase._GlobalClass.DeleteFile(MediaFileName, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the image bytes to a file, whichever store they came from, creating missing folders
    ''' first. An empty array triggers one reload. A Nothing DocumentBytes makes .Length throw,
    ''' which the Catch turns into LastError and False.
    ''' </summary>
    Public Function WriteBlobToFilePath(ByVal DestPath As String) As Boolean
        Dim bOK As Boolean = True
        Try
            If Me.DocumentBytes.Length = 0 Then
                bOK = Me.GetImageBytes()
                If Not bOK Then
                    Return False
                End If
            End If

            cGlobal.MakeDirectories(DestPath)
            Using fs As New FileStream(DestPath, FileMode.Create, FileAccess.Write)
                fs.Write(Me.DocumentBytes, 0, Me.DocumentBytes.Length)
                fs.Close()
            End Using
            Return True
        Catch ex As Exception
            Me._LastError = New Exception("Could not write image from Database Blob Field """ & cDocument.BlobField(Me.ImageAccessType) & """ to """ & DestPath & """. Error: " & ex.Message, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills _DocumentBytes for the active access type. Files are read through the ImageStream
    ''' getter, which loads the stream, and the stream is then closed. Database images are read only
    ''' after BytesExist confirms a non-empty blob. Every failure returns False with LastError set.
    ''' </summary>
    Private Function GetImageBytes() As Boolean
        'Load Image Bytes from Filesystem Before Async return or from Database.
        Try
            Select Case Me.CurrentStorageType
                Case eStorageType.File
                    If Me.ImageStream Is Nothing Then
                        Return False
                    Else
                        ' The stream length is converted to Integer, so images past
                        ' Integer.MaxValue bytes cannot be held in one array here.
                        Dim iSize As Integer = ElvaRo.Conversion.CIntFromObj(Me.ImageStream.Length)
                        ReDim Me._DocumentBytes(iSize - 1)
                        Me.ImageStream.Read(Me._DocumentBytes, 0, iSize)
                        ' Closing the stream here means the next ImageStream read loads the image
                        ' again.
                        Me.DisposeOfImageStream()
                    End If

                Case eStorageType.InDB
                    If Me.BytesExist(Me.ImageAccessType) Then
                        Me._DocumentBytes = DirectCast(Me._DB.ExecuteScalar("Select " & cDocument.BlobField(Me.ImageAccessType) & " from tblDocument WITH (NOLOCK) where DocumentID = " & Me.DocumentID), Byte())
                    Else
                        Me._LastError = New Exception("The field " & cDocument.BlobField(Me.ImageAccessType) & " for tblDocument.ID = " & Me.DocumentID & " is null.")
                        Return False
                    End If
            End Select
            Return True
        Catch ex As Exception
            Me._LastError = New Exception("Could not retrieve image for tblDocumentID = " & Me.DocumentID & ".  Error: " & ex.Message, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the bytes using only the arguments, with its own SqlConnection, so it can run off the
    ''' thread that owns the global settings and database object. Cached bytes are returned at once.
    ''' File read errors are swallowed and give Nothing; a NULL or empty blob also gives Nothing. A
    ''' saveType other than File or InDB loads nothing.
    ''' </summary>
    Public Function GetDocumentBytesWhileAsync_ClientOnly(usewebservice As Boolean, connectionstring As String, endpoint As String, saveType As eStorageType) As Byte()
        If Me._DocumentBytes IsNot Nothing Then
            Return Me._DocumentBytes
        End If

        If usewebservice Then
            GetImageFromWebService(endpoint)
        Else
            If saveType = eStorageType.File Then
                Try
                    Me._DocumentBytes = System.IO.File.ReadAllBytes(DocumentFullPath)

                Catch

                End Try

            ElseIf saveType = eStorageType.InDB Then
                Using sqlconn As SqlConnection = New SqlConnection(connectionstring)
                    sqlconn.Open()
                    Dim sSQL As String = String.Empty
                    Dim Exists As Boolean = False
                    Try
                        sSQL = "Select ISNULL(datalength(" & cDocument.BlobField(Me.ImageAccessType) & "),0) as Length from tblDocument WITH (NOLOCK) where DocumentID = " & Me.DocumentID
                        Using sqlcmd As SqlCommand = New SqlCommand(sSQL, sqlconn)
                            ' ISNULL and DATALENGTH make a NULL column read as 0, so only a
                            ' non-empty blob is fetched below; a failure of this check is
                            ' swallowed and treated as no image.
                            Exists = CInt(sqlcmd.ExecuteScalar()) > 0
                        End Using
                    Catch
                    End Try
                    If Exists Then
                        sSQL = "Select " & cDocument.BlobField(Me.ImageAccessType) & " from tblDocument WITH (NOLOCK) where DocumentID = " & Me.DocumentID
                        Using sqlcmd As SqlCommand = New SqlCommand(sSQL, sqlconn)

                            Me._DocumentBytes = DirectCast(sqlcmd.ExecuteScalar(), Byte())

                        End Using
                    End If
                    sqlconn.Close()
                End Using

            End If
        End If

        Return Me._DocumentBytes

    End Function

    ''' <summary>
    ''' Loads the bytes like GetDocumentBytesWhileAsync_ClientOnly when none are cached, then splits
    ''' the PDF into single pages and returns the one numbered PDFPageNumber, counting from 1.
    ''' Example: a five-page PDF with PDFPageNumber 3 keeps index 2. A number outside the page range
    ''' leaves the list empty, and bytesList(0) throws.
    ''' </summary>
    Public Function GetDocumentBytesByPdfPageNumberWhileAsync_ClientOnly(usewebservice As Boolean, connectionstring As String, endpoint As String, saveType As eStorageType, PDFPageNumber As Integer) As Byte()
        Dim bytesList As New List(Of Byte())
        If Me._DocumentBytes Is Nothing Then
            If usewebservice Then
                GetImageFromWebService(endpoint)
            Else
                If saveType = eStorageType.File Then
                    Try
                        Me._DocumentBytes = System.IO.File.ReadAllBytes(DocumentFullPath)

                    Catch

                    End Try

                ElseIf saveType = eStorageType.InDB Then
                    Using sqlconn As SqlConnection = New SqlConnection(connectionstring)
                        sqlconn.Open()
                        Dim sSQL As String = String.Empty
                        Dim Exists As Boolean = False
                        Try
                            sSQL = "Select ISNULL(datalength(" & cDocument.BlobField(Me.ImageAccessType) & "),0) as Length from tblDocument WITH (NOLOCK) where DocumentID = " & Me.DocumentID
                            Using sqlcmd As SqlCommand = New SqlCommand(sSQL, sqlconn)
                                Exists = CInt(sqlcmd.ExecuteScalar()) > 0
                            End Using
                        Catch
                        End Try
                        If Exists Then
                            sSQL = "Select " & cDocument.BlobField(Me.ImageAccessType) & " from tblDocument WITH (NOLOCK) where DocumentID = " & Me.DocumentID
                            Using sqlcmd As SqlCommand = New SqlCommand(sSQL, sqlconn)

                                Me._DocumentBytes = DirectCast(sqlcmd.ExecuteScalar(), Byte())

                            End Using
                        End If
                        sqlconn.Close()
                    End Using

                End If
            End If
        End If

        Using doc As New WebSupergoo.ABCpdf11.Doc()
            doc.Read(Me._DocumentBytes)
            Dim bytesList2 As List(Of Byte()) = FENRIZA.[Shared].ImageManipulation.PDFHelper.SplitPDFPages(Me._DocumentBytes)
            ' Walking backward lets RemoveAt drop entries without shifting the indexes still to be
            ' visited.
            For i As Integer = bytesList2.Count - 1 To 0 Step -1
                If (i + 1) <> PDFPageNumber Then
                    Array.Resize(bytesList2(i), 0)
                    bytesList2.RemoveAt(i)
                End If
            Next
            bytesList = bytesList2
        End Using

        Return bytesList(0)

    End Function

    ''' <summary>
    ''' Must run before an image write, because DocumentFullPath is built from the fields it sets.
    ''' For file storage the SetImagePath stored procedure receives the source table and ID, the
    ''' access type ("" for current, "ORIGINAL" otherwise), the document ID, the extension and the
    ''' page number, and returns a share (ImageUNC) and a file name (FileName). For database storage
    ''' only DocumentPath becomes "blob".
    ''' </summary>
    Public Overridable Sub SetImagePath()

        Try
            If Me.SaveStorageType = eStorageType.File Then

                Dim sSP As String = "SetImagePath"
                Dim cmd As System.Data.Common.DbCommand = Me._DB.GetCommand
                Try
                    cmd.CommandType = CommandType.StoredProcedure
                    cmd.CommandText = sSP
                    cmd.Connection = Me._DB.GetConnection

                    Dim oParam As System.Data.Common.DbParameter = cmd.CreateParameter
                    With oParam
                        .Value = Me.SourceTableName
                        .ParameterName = "SourceTableName"
                        .DbType = DbType.String
                    End With
                    cmd.Parameters.Add(oParam)

                    oParam = cmd.CreateParameter
                    With oParam
                        .Value = Me.SourceTableID
                        .ParameterName = "SourceTableID"
                        .DbType = DbType.Int32
                    End With
                    cmd.Parameters.Add(oParam)

                    oParam = cmd.CreateParameter
                    With oParam
                        ' The procedure tells current from original only by this text parameter.
                        If Me.ImageAccessType = eImageAccessType.Current Then
                            .Value = ""
                        Else
                            .Value = "ORIGINAL"
                        End If
                        .ParameterName = "ImageAccessType"
                        .DbType = DbType.String
                    End With
                    cmd.Parameters.Add(oParam)

                    oParam = cmd.CreateParameter
                    With oParam
                        .Value = Me.DocumentID
                        .ParameterName = "DocumentID"
                        .DbType = DbType.Int32
                    End With
                    cmd.Parameters.Add(oParam)

                    oParam = cmd.CreateParameter
                    With oParam
                        .Value = Me.DocumentExtension
                        .ParameterName = "DocumentExtension"
                        .DbType = DbType.String
                    End With
                    cmd.Parameters.Add(oParam)

                    oParam = cmd.CreateParameter
                    With oParam
                        ' PageSequence goes through the overridden getter, so purge-mode offsets
                        ' and the 0-to-1 normalisation apply to the path as well.
                        .Value = Me.PageSequence
                        .ParameterName = "PageNumber"
                        .DbType = DbType.Int32
                    End With
                    cmd.Parameters.Add(oParam)

                    oParam = cmd.CreateParameter
                    With oParam
                        ' Output parameters need a declared size; 2500 characters bounds the share
                        ' and file name the procedure can return.
                        .ParameterName = "ImageUNC"
                        .DbType = DbType.String
                        .Direction = ParameterDirection.Output
                        .Size = 2500
                    End With
                    cmd.Parameters.Add(oParam)

                    oParam = cmd.CreateParameter
                    With oParam
                        .ParameterName = "FileName"
                        .DbType = DbType.String
                        .Direction = ParameterDirection.Output
                        .Size = 2500
                    End With
                    cmd.Parameters.Add(oParam)

                    If cmd.Connection.State <> ConnectionState.Open Then
                        cmd.Connection.Open()
                    End If
                    cmd.ExecuteNonQuery()
                    ' The outputs go to the Original* fields or the Document* fields depending on
                    ' the access type; a DBNull output turns into an empty string through
                    ' ToString.
                    If Me.ImageAccessType = eImageAccessType.Original Then
                        Me.OriginalDocumentPath = cmd.Parameters("FileName").Value.ToString
                        Me.OriginalDocumentShare = cmd.Parameters("ImageUNC").Value.ToString
                    Else
                        Me.DocumentPath = cmd.Parameters("FileName").Value.ToString
                        Me.DocumentShare = cmd.Parameters("ImageUNC").Value.ToString
                    End If
                Finally
                    cmd = Nothing
                End Try
            Else
                'Set Temp Document Path blob text that retrieves image from database.  The ImageFiler from Production takes care of removing those characters replacing it with nothing for the file transfer.
                Me.DocumentPath = "blob"
            End If
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the same stored procedure for a full path (share then file name) without storing it, or
    ''' returns "blob" for database storage. The access type is switched through the property, so
    ''' cached bytes and the stream are dropped whenever it differs from the requested one; the
    ''' Finally restores the previous access type.
    ''' </summary>
    Public Function GetFullImagePathFromStoredProcedure(Optional ByVal original As Boolean = False) As String
        Dim sPath As String = String.Empty
        Dim oldAccessType As eImageAccessType = Me.ImageAccessType
        If original Then
            Me.ImageAccessType = eImageAccessType.Original
        Else
            Me.ImageAccessType = eImageAccessType.Current
        End If
        Try
            If Me.SaveStorageType = eStorageType.File Then

                Dim sSP As String = "SetImagePath"
                Dim cmd As System.Data.Common.DbCommand = Me._DB.GetCommand
                Try
                    cmd.CommandType = CommandType.StoredProcedure
                    cmd.CommandText = sSP
                    cmd.Connection = Me._DB.GetConnection

                    Dim oParam As System.Data.Common.DbParameter = cmd.CreateParameter
                    With oParam
                        .Value = Me.SourceTableName
                        .ParameterName = "SourceTableName"
                        .DbType = DbType.String
                    End With
                    cmd.Parameters.Add(oParam)

                    oParam = cmd.CreateParameter
                    With oParam
                        .Value = Me.SourceTableID
                        .ParameterName = "SourceTableID"
                        .DbType = DbType.Int32
                    End With
                    cmd.Parameters.Add(oParam)

                    oParam = cmd.CreateParameter
                    With oParam
                        If Me.ImageAccessType = eImageAccessType.Current Then
                            .Value = ""
                        Else
                            .Value = "ORIGINAL"
                        End If
                        .ParameterName = "ImageAccessType"
                        .DbType = DbType.String
                    End With
                    cmd.Parameters.Add(oParam)

                    oParam = cmd.CreateParameter
                    With oParam
                        .Value = Me.DocumentID
                        .ParameterName = "DocumentID"
                        .DbType = DbType.Int32
                    End With
                    cmd.Parameters.Add(oParam)

                    oParam = cmd.CreateParameter
                    With oParam
                        .Value = Me.DocumentExtension
                        .ParameterName = "DocumentExtension"
                        .DbType = DbType.String
                    End With
                    cmd.Parameters.Add(oParam)

                    oParam = cmd.CreateParameter
                    With oParam
                        .Value = Me.PageSequence
                        .ParameterName = "PageNumber"
                        .DbType = DbType.Int32
                    End With
                    cmd.Parameters.Add(oParam)

                    oParam = cmd.CreateParameter
                    With oParam
                        .ParameterName = "ImageUNC"
                        .DbType = DbType.String
                        .Direction = ParameterDirection.Output
                        .Size = 2500
                    End With
                    cmd.Parameters.Add(oParam)

                    oParam = cmd.CreateParameter
                    With oParam
                        .ParameterName = "FileName"
                        .DbType = DbType.String
                        .Direction = ParameterDirection.Output
                        .Size = 2500
                    End With
                    cmd.Parameters.Add(oParam)

                    If cmd.Connection.State <> ConnectionState.Open Then
                        cmd.Connection.Open()
                    End If
                    cmd.ExecuteNonQuery()
                    sPath = cmd.Parameters("ImageUNC").Value.ToString & cmd.Parameters("FileName").Value.ToString
                Finally
                    cmd = Nothing
                End Try
            Else
                'Images stored in the database have the path "blob".
                sPath = "blob"
            End If
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message, ex)
        Finally
            Me.ImageAccessType = oldAccessType
        End Try
        Return sPath
    End Function

    ''' <summary>
    ''' Gives "tblName ID# 5" form text, used in the error messages of RestoreOriginalImage and
    ''' CreateOriginalImage.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.SourceTableName & " ID# " & Me.SourceTableID.ToString
    End Function

    ''' <summary>
    ''' A Short string used to locate a row in the audit history trail
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Needed to locate when item is changed on a child collection</remarks>
    Public Overrides Function AuditString() As String
        Return Me.SourceTableName & " ID# " & Me.SourceTableID.ToString & " Page# " & Me.PageSequence.ToString
    End Function

    ''' <summary>
    ''' Saves the image at the source path to this document.
    ''' </summary>
    ''' <param name="psSourcePath"></param>
    ''' <param name="pbForceOverwriteForUneditableImage">Forced an overwrite despite the File access permissions at the file storage location.</param>
    Public Function SaveImage(ByVal psSourcePath As String, Optional ByVal pbForceOverwriteForUneditableImage As Boolean = False, Optional ByVal closeStream As Boolean = False) As Boolean
        Dim fs As System.IO.FileStream = Nothing

        Try

            ' Read-only documents raise StoppedImageSave and return False before any path or file
            ' work.
            If Me.BaseObjectReadOnly OrElse Me.OpenedReadOnly Then
                RaiseEvent StoppedImageSave(Me, System.EventArgs.Empty)
                Return False
            End If

            ' A missing source file is reported through LastError and False rather than an
            ' exception.
            If Not System.IO.File.Exists(psSourcePath) Then
                Me._LastError = New Exception("Could not save image: Source image does not exist. (" & psSourcePath & ")")
                Return False
            End If

            Dim bOK As Boolean
            If psSourcePath.Length > 0 AndAlso String.Compare(psSourcePath.Substring(psSourcePath.LastIndexOf(".") + 1), "doc", True) = 0 Then
                Thread.Sleep(3000) 'if the extension is doc, request a 3 second wait to avoid overlapping images if converted from doc to tiff.  If conversion is to PDF, then don't need this.  This is a temporary approach.
            End If
            ' The path is fixed before branching so media and TIFF splitting both write to the
            ' procedure's location.
            Me.SetImagePath()
            If Me.eDocumentExtension = eImageType.MEDIA Then
                ' The record is saved before the chunked write, which passes Me.ID to the web
                ' service in SaveChunk.
                Me.Save()
                bOK = Me.StreamSaveimage(psSourcePath, Me.DocumentFullPath, pbForceOverwriteForUneditableImage)
            Else
                ' The extension test takes the text after the last dot in any case; ".tiff" does
                ' not match and goes to the plain stream branch without splitting.
                If String.Compare(psSourcePath.Substring(psSourcePath.LastIndexOf(".") + 1), "tif", True) = 0 Then
                    Try
                        ' A multi-page TIFF is split: page 1 is saved into this document and later
                        ' pages become separate documents. Example: a three-page file leaves page
                        ' 1 here and adds two sibling documents for pages 2 and 3.
                        If Tiff.PageCount(psSourcePath) > 1 Then

                            Dim bytesList As List(Of Byte()) = Tiff.ToSinglePages(System.IO.File.ReadAllBytes(psSourcePath))
                            For i As Integer = 0 To bytesList.Count - 1
                                Dim Page As Stream = ByteArray.AsMemoryStream(bytesList(i))
                                If i = 0 Then bOK = Me.SaveImage(Page, pbForceOverwriteForUneditableImage, 0, closeStream) 'Save changes to this document.

                                If i <> 0 Then 'Loop through those documents that are not matching the current document and add them to the collection of document items to be saved in the database.
                                    If Me.ParentDocuments IsNot Nothing Then
                                        ' With a parent collection, later pages are handed to
                                        ' AddTiffDocument with this document's DocumentSequence.
                                        Me.ParentDocuments.AddTiffDocument(Page, Me.DocumentSequence)
                                    Else
                                        '-- Save the split pages in a tiff when
                                        '-- saving image previously not associated with a case
                                        '-- but associated with an eRecord Document .

                                        Dim lDocument As cDocument = New cDocument(GlobalClass.Database, GlobalClass)
                                        ' Without a parent collection each later page becomes a
                                        ' new document with PageSequence i + 1, saved once to get
                                        ' an ID and path, then again after its image is written.
                                        lDocument.ImageAccessType = eImageAccessType.Current
                                        With lDocument
                                            .DocumentSequence = Me.DocumentSequence
                                            .DocumentExtension = "tif"
                                            .PageSequence = i + 1
                                            .SourceTableName = Me.SourceTableName
                                            .SourceTableID = Me._SourceTableID
                                            .Save()

                                            ' Rewinding is needed because the stream overload of
                                            ' SaveImage expects the source at its beginning.
                                            Page.Seek(0, SeekOrigin.Begin)
                                            .SaveImage(Page, pbForceOverwriteForUneditableImage)
                                            .Save()
                                        End With


                                    End If

                                End If

                            Next
                            bytesList.Clear()
                            bytesList = Nothing
                        Else
                            fs = New FileStream(psSourcePath, FileMode.Open, FileAccess.Read, FileShare.Read)
                            bOK = Me.SaveImage(fs, pbForceOverwriteForUneditableImage, 0, closeStream)
                        End If
                    Catch ex As Exception
                        fs = New FileStream(psSourcePath, FileMode.Open, FileAccess.Read, FileShare.Read)
                        bOK = Me.SaveImage(fs, pbForceOverwriteForUneditableImage, 0, closeStream)

                    End Try

                Else
                    fs = New FileStream(psSourcePath, FileMode.Open, FileAccess.Read, FileShare.Read)
                    bOK = Me.SaveImage(fs, pbForceOverwriteForUneditableImage, 0, closeStream)
                End If
            End If
            ' VOR requests on a parent case docket are cleared only when the save succeeded,
            ' OkToConvertDocImage is True and the docket's VORStatus is 2.
            If bOK Then
                If Not Me.ParentCollection Is Nothing AndAlso Not Me.ParentCollection.ParentItem Is Nothing Then
                    Dim caseDocket As cCaseDocket = TryCast(Me.ParentCollection.ParentItem, cCaseDocket)
                    If Not caseDocket Is Nothing Then
                        If Me.OkToConvertDocImage Then
                            If caseDocket.VORStatus = 2 Then
                                caseDocket.ClearAllVORRequests()
                            End If
                        End If
                    End If
                End If
            End If
            Return bOK
        Catch ex As Exception
            Throw New ApplicationException("Could not save image: " + ex.Message, ex)
        Finally
            ' The FileStream opened here is always disposed once the save is done.
            If Not fs Is Nothing Then
                fs.Dispose()
                fs = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' When either resolution is below dpi, the larger axis is set to dpi and the other keeps the
    ''' original ratio: 200 x 100 dpi with dpi 300 becomes 300 x 150, and 200 x 200 becomes 300 x
    ''' 300. Only resolution metadata changes, not pixel size. The source stream is disposed and the
    ''' ByRef argument replaced by the recompressed TIFF; otherwise False leaves the stream
    ''' undisposed, though Image.FromStream has read from it.
    ''' </summary>
    Public Shared Function UpdateDPIOfStream(ByRef pFromStream As System.IO.Stream, ByVal dpi As Integer, retainFormat As Boolean) As Boolean
        Using myBitmap As Bitmap = DirectCast(Image.FromStream(pFromStream), Bitmap)
            If myBitmap.HorizontalResolution < dpi OrElse myBitmap.VerticalResolution < dpi Then
                Dim xDPI As Single = dpi
                Dim yDPI As Single = dpi
                If myBitmap.HorizontalResolution < myBitmap.VerticalResolution Then
                    xDPI = dpi * (myBitmap.HorizontalResolution / myBitmap.VerticalResolution)
                ElseIf myBitmap.HorizontalResolution > myBitmap.VerticalResolution Then
                    yDPI = dpi * (myBitmap.VerticalResolution / myBitmap.HorizontalResolution)
                End If
                myBitmap.SetResolution(xDPI, yDPI)
                Dim updatedStream As New IO.MemoryStream(ImageHelper.CompressTiff(myBitmap, retainFormat))
                ' Because the caller's stream is disposed here, a caller passing a stream ByVal
                ' into SaveImage loses it once the DPI is raised, even when closeStream is False.
                pFromStream.Dispose()
                pFromStream = updatedStream
                Return True
            End If
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Linear search of the installed GDI+ encoders by MIME type, such as "image/tiff"; Nothing
    ''' when no encoder matches.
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


    ''' <summary>
    ''' Saves the image from the source stream to this image's current file path. The source stream MUST
    ''' be at the beginning of the stream.
    ''' </summary>
    ''' <param name="pFromStream"></param>
    ''' <param name="pbForceOverwriteForUneditableImage">Forced an overwrite despite the File access permissions at the file storage location.</param>
    Public Function SaveImage(ByVal pFromStream As System.IO.Stream,
                              Optional ByVal pbForceOverwriteForUneditableImage As Boolean = False,
                              Optional ByVal piPDFPageNumber As Integer = 0,
                              Optional closeStream As Boolean = True,
                              Optional ByVal SetDocExtension As String = "",
                              Optional ByVal autoSave As Boolean = True,
                              Optional ByVal DeleteSourceImage_FileSystemOnly As Boolean = True
                              ) As Boolean

        ' Unlike the path overload, a read-only document returns False here without raising
        ' StoppedImageSave.
        If Me.BaseObjectReadOnly Then
            Return False
        End If
        Dim psMessage As String = String.Empty
        Dim bOK As Boolean = True
        Dim tempFile As String = ""
        Try
            ' A Nothing stream is raised as an exception, which propagates because this overload
            ' only has a Try/Finally.
            If pFromStream Is Nothing Then
                Throw New System.ApplicationException("Could not save image: Source stream is nothing. ")
            End If
            ' The path before SetImagePath runs; after a successful file write the old file is
            ' deleted when the procedure moved the image elsewhere.
            Dim oldPath As String = Me.DocumentFullPath

            ' The new extension is stored before SetImagePath so the procedure builds the path
            ' with it; "*pdf" is normalised to "pdf" first.
            If SetDocExtension.Length > 0 Then
                If SetDocExtension = "*pdf" Then SetDocExtension = "pdf"
                If Me.ImageAccessType = eImageAccessType.Current Then
                    Me.DocumentExtension = SetDocExtension
                ElseIf Me.ImageAccessType = eImageAccessType.Original Then
                    Me.OriginalDocumentExtension = SetDocExtension
                End If
            End If
            Me.SetImagePath() 'Get the image path from the server and put these values in the tblDocument table.
            If Me.eDocumentExtension = eImageType.MEDIA Then
                ' The media write's result is not kept, so bOK stays True in this branch.
                Me.StreamSaveimage(pFromStream, Me.DocumentFullPath, pbForceOverwriteForUneditableImage)
            Else
                Select Case Me.SaveStorageType
                    Case eStorageType.File
                        Dim targetResolution As Integer = Me._GlobalClass.Settings.ImageMinimumDPI
                        ' DPI normalisation applies only to TIFF documents and only when
                        ' ImageMinimumDPI is above 0.
                        If targetResolution > 0 AndAlso eDocumentExtension = eImageType.TIF Then
                            UpdateDPIOfStream(pFromStream, targetResolution, Me._GlobalClass.Settings.RetainReceivedImageFormat)
                        End If
                        If MyBase._GlobalClass.Settings.DesktopUseImageWebService Then
                            ' For the web service the stream is first copied to a temp file and
                            ' read back as bytes; the Finally below deletes that temp file.
                            tempFile = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName)
                            MyBase._GlobalClass.StreamToFile(pFromStream, tempFile, True, closeStream, True)
                            If closeStream Then
                                If (pFromStream IsNot Nothing) Then
                                    pFromStream.Dispose()
                                    pFromStream = Nothing
                                End If
                            End If
                            Dim tempBytes() As Byte = File.ReadAllBytes(tempFile)
                            Using ws = New wsImage(MyBase._GlobalClass.Settings.ImageWebServiceEndPoint)

                                ws.Proxy = Me.GetWebProxy
                                If Me.ImageAccessType = eImageAccessType.Original Then
                                    ' The share and path sent to the service are the ones
                                    ' SetImagePath just filled for the active access type.
                                    bOK = ws.SaveImage_v2_2(Me.ID,
                                                            tempBytes,
                                                            Me.OriginalDocumentExtension,
                                                            Me.OriginalDocumentShare,
                                                            Me.OriginalDocumentPath,
                                                            pbForceOverwriteForUneditableImage)
                                Else
                                    bOK = ws.SaveImage_v2_2(Me.ID,
                                                            tempBytes,
                                                            Me.DocumentExtension,
                                                            Me.DocumentShare,
                                                            Me.DocumentPath,
                                                            pbForceOverwriteForUneditableImage)
                                End If
                            End Using
                            ' The uploaded bytes become the cache, so a following DocumentBytes
                            ' read needs no download.
                            Me.DocumentBytes = tempBytes
                            tempBytes = Nothing
                        Else
                            'First overwrite protections if not forced.
                            Dim nTimes As Integer = 0
                            Dim bSuccess As Boolean = True
                            Dim returnStr As String = String.Empty

                            ' With force, an existing file is renamed to ".bak" first, with up to
                            ' 11 attempts and no pause. File.Move fails when a ".bak" is already
                            ' there, so a leftover backup makes every attempt fail and the save
                            ' throws. Without force no backup is made and WriteAllBytes replaces
                            ' any existing file.
                            If pbForceOverwriteForUneditableImage Then
                                If System.IO.File.Exists(Me.DocumentFullPath) Then
                                    bSuccess = False
                                    Do Until bSuccess OrElse nTimes > 10
                                        Try
                                            nTimes += 1
                                            System.IO.File.Move(Me.DocumentFullPath, Me.DocumentFullPath & ".bak")
                                            bSuccess = True
                                        Catch ex As Exception
                                            returnStr = ex.Message
                                        End Try
                                    Loop
                                End If
                            End If
                            If Not bSuccess Then
                                Dim exptn As New Exception(String.Format("Could not move existing image: {0}", returnStr))
                                Throw exptn
                            End If
                            cGlobal.MakeDirectories(Me.DocumentFullPath)

                            Dim bSuccessfullyWrite As Boolean = False
                            Dim WriteError As String = String.Empty
                            Dim recoveryResultMessage As String = String.Empty

                            nTimes = 0
                            ' Up to 11 write attempts. ToArray copies the whole MemoryStream
                            ' whatever its Position; other stream types are copied through
                            ' CreateMemoryStream on each attempt.
                            While bSuccessfullyWrite = False AndAlso nTimes <= 10
                                Try
                                    nTimes += 1
                                    Dim writeStream As MemoryStream = TryCast(pFromStream, MemoryStream)

                                    Dim gotMem As Boolean = False
                                    If writeStream Is Nothing Then
                                        writeStream = CreateMemoryStream(pFromStream)
                                        gotMem = True
                                    End If
                                    System.IO.File.WriteAllBytes(Me.DocumentFullPath, writeStream.ToArray())
                                    bSuccessfullyWrite = True
                                    If gotMem Then
                                        writeStream.Dispose()
                                    End If
                                    writeStream = Nothing
                                Catch exWrite As Exception
                                    WriteError = exWrite.Message
                                End Try
                            End While
                            If Not bSuccessfullyWrite Then
                                recoveryResultMessage = "Could not write image to disk.  "
                            End If

                            ' After a good write the backup is deleted, up to 11 tries with
                            ' failures ignored. After a failed forced write the backup is moved
                            ' back to the document path, and the outcome is added to the error
                            ' text.
                            If System.IO.File.Exists(Me.DocumentFullPath & ".bak") Then
                                If bSuccessfullyWrite Then
                                    'Delete the backup.
                                    nTimes = 0
                                    Dim bDeleteSuccess As Boolean = False
                                    Do Until bDeleteSuccess OrElse nTimes > 10
                                        Try
                                            nTimes += 1
                                            System.IO.File.Delete(Me.DocumentFullPath & ".bak")
                                            bDeleteSuccess = True
                                        Catch
                                            'Nothing can be done.
                                        End Try
                                    Loop
                                Else
                                    'Attempt Recovery due to Failure to write image.
                                    nTimes = 0
                                    Dim bMoveSuccess As Boolean = True
                                    Dim movemessage As String = String.Empty
                                    If pbForceOverwriteForUneditableImage Then
                                        If System.IO.File.Exists(Me.DocumentFullPath & ".bak") Then
                                            bMoveSuccess = False
                                            Do Until bMoveSuccess OrElse nTimes > 10
                                                Try
                                                    nTimes += 1
                                                    System.IO.File.Move(Me.DocumentFullPath & ".bak", Me.DocumentFullPath)
                                                    bMoveSuccess = True
                                                Catch ex As Exception
                                                    movemessage = ex.Message
                                                End Try
                                            Loop
                                            If Not bMoveSuccess Then
                                                recoveryResultMessage &= String.Format("Also could NOT move the existing image ({0}) back to the document path ({1}).  ", Me.DocumentFullPath & ".bak", Me.DocumentFullPath)
                                            Else
                                                recoveryResultMessage &= String.Format("The existing image was successfully moved back to {0}.", Me.DocumentFullPath)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            ' The exception also goes into LastError; the Finally still deletes
                            ' temp files and closes the stream.
                            If Not bSuccessfullyWrite Then
                                Dim exptn As New Exception(String.Format("{0} Error: {1}", recoveryResultMessage, WriteError))
                                Me._LastError = exptn
                                bOK = False
                                Throw exptn
                            End If
                            Try
                                ' The freshly written file is read back so DocumentBytes matches
                                ' what is on disk.
                                Me.DocumentBytes = System.IO.File.ReadAllBytes(Me.DocumentFullPath)
                                ' The old file is deleted only when asked, when it differs from
                                ' the new path ignoring case, and when it exists; delete failures
                                ' are ignored.
                                If DeleteSourceImage_FileSystemOnly AndAlso
                                    oldPath.Trim.Length > 0 AndAlso
                                    String.Compare(oldPath, Me.DocumentFullPath, True) <> 0 AndAlso
                                    System.IO.File.Exists(oldPath) Then
                                    nTimes = 0
                                    Dim bDeleteSuccess As Boolean = False
                                    Do Until bDeleteSuccess OrElse nTimes > 10
                                        Try
                                            nTimes += 1
                                            System.IO.File.Delete(oldPath)
                                            bDeleteSuccess = True
                                        Catch
                                            'Something cannot be done.
                                        End Try
                                    Loop
                                End If
                            Catch
                                'Nothing can be done.
                            End Try
                        End If
                    Case eStorageType.InDB
                        ' Copying to a temp file and reading it back turns any stream type into a
                        ' byte array before the blob update.
                        tempFile = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName)
                        MyBase._GlobalClass.StreamToFile(pFromStream, tempFile, True, closeStream, True)
                        If closeStream Then
                            If (pFromStream IsNot Nothing) Then
                                pFromStream.Dispose()
                                pFromStream = Nothing
                            End If
                        End If
                        Me.DocumentBytes = System.IO.File.ReadAllBytes(tempFile)

                        ' Without force an existing non-empty blob is not overwritten:
                        ' SaveBlobToDataBase returns False and sets LastError. Callers that
                        ' replace an image pass True.
                        bOK = Me.SaveBlobToDataBase(Me.DocumentBytes, pbForceOverwriteForUneditableImage)
                End Select
            End If
            ' The storage type just written becomes the current one; _SaveStorageType was
            ' refreshed when SaveStorageType was read in the Select above.
            Me._CurrentStorageType = Me._SaveStorageType
            Me.ModifyByUserID = Me._DB.CurrentUser.PartyID
            ' With the PDF/A setting on, a PDF is recorded as Conformance "PDFA" and its pages
            ' recounted from DocumentBytes; no conversion happens in this method.
            If Me._GlobalClass.Settings.StoreDocumentsAsPdfA AndAlso Me.eDocumentExtension = eImageType.PDF Then
                Me.Conformance = "PDFA"
                Me.PageCount = FENRIZA.[Shared].ImageManipulation.PDFHelper.GetPageCount(Me.DocumentBytes)
            End If
            Me.ModifyDate = Me._DB.GetCurrentDateTime
            ' With autoSave False the caller must save the record, or the new path, audit fields
            ' and page count stay unsaved.
            If autoSave Then Me.Save()
            ' This VORStatus 2 check runs after every successful write, without the
            ' OkToConvertDocImage flag the path overload applies.
            If Not Me.ParentCollection Is Nothing AndAlso Not Me.ParentCollection.ParentItem Is Nothing Then
                Dim caseDocket As cCaseDocket = TryCast(Me.ParentCollection.ParentItem, cCaseDocket)
                If Not caseDocket Is Nothing Then
                    If caseDocket.VORStatus = 2 Then
                        caseDocket.ClearAllVORRequests()
                    End If
                End If
            End If
            ' Listeners receive "ImageUpdated" only when the save got this far; an exception skips
            ' it.
            Dim e As New System.ComponentModel.PropertyChangedEventArgs("ImageUpdated")
            MyBase.RaiseThePropertyChangedEvent(Me, e)
        Finally
            If tempFile.Length > 0 Then
                Try
                    IO.File.Delete(tempFile)
                Catch
                End Try
            End If
            ' closeStream defaults to True, so callers' streams are disposed unless they pass
            ' False; the ByVal parameter means the caller's variable still points at the disposed
            ' stream.
            If closeStream Then
                If (pFromStream IsNot Nothing) Then
                    pFromStream.Dispose()
                    pFromStream = Nothing
                End If
            End If
        End Try
        Return bOK

    End Function

    ''' <summary>
    ''' Creates a Memory Stream and guarantees it is at the beginning.
    ''' </summary>
    ''' <param name="sourceStream"></param>
    ''' <returns></returns>
    ''' <remarks>Public so can be used in Win Application</remarks>
    Public Shared Function CreateMemoryStream(sourceStream As Stream) As MemoryStream
        Return FENRIZA.[Shared].DynamicCalls.CreateMemoryStream(sourceStream)
    End Function

    ''' <summary>
    ''' True when this document belongs to a case docket attached to a tblCaseProcessAction row
    ''' whose current status docket code is that docket's code. Each ImageParent read can construct
    ''' and load an object when no parent collection exists.
    ''' </summary>
    Public Function IsCurrentWarrantStatusDocument() As Boolean
        If Not Me.ImageParent Is Nothing AndAlso
            TypeOf Me.ImageParent Is cCaseDocket Then
            Dim cdocket As cCaseDocket = TryCast(Me.ImageParent, cCaseDocket)
            If Not cdocket Is Nothing Then
                If String.Compare(cdocket.SourceTableName, "tblCaseProcessAction", True) = 0 Then
                    If Not cdocket.ParentCollection Is Nothing Then
                        If Not cdocket.ParentCollection.ParentItem Is Nothing Then
                            Dim parentCase As cCase = TryCast(cdocket.ParentCollection.ParentItem, cCase)
                            If Not parentCase Is Nothing Then
                                If Not parentCase.CaseProcessActions Is Nothing Then
                                    ' The process action is looked up by the docket's
                                    ' SourceTableID within the case's loaded actions.
                                    Dim processAction As cCaseProcessAction = parentCase.CaseProcessActions.GetByID(cdocket.SourceTableID)
                                    If Not processAction Is Nothing Then
                                        If Not processAction.CurrentStatusDocketCode Is Nothing Then
                                            If processAction.CurrentStatusDocketCode.DocketCodeID = cdocket.DocketCodeID Then
                                                Return True
                                            End If
                                        End If
                                    End If

                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same chain as IsCurrentWarrantStatusDocument, returning the matching docket instead of True,
    ''' or Nothing when any link is missing.
    ''' </summary>
    Public Function GetCurrentWarrantStatusDocket() As cCaseDocket
        If Not Me.ImageParent Is Nothing AndAlso
            TypeOf Me.ImageParent Is cCaseDocket Then
            Dim cdocket As cCaseDocket = TryCast(Me.ImageParent, cCaseDocket)
            If Not cdocket Is Nothing Then
                If String.Compare(cdocket.SourceTableName, "tblCaseProcessAction", True) = 0 Then
                    If Not cdocket.ParentCollection Is Nothing Then
                        If Not cdocket.ParentCollection.ParentItem Is Nothing Then
                            Dim parentCase As cCase = TryCast(cdocket.ParentCollection.ParentItem, cCase)
                            If Not parentCase Is Nothing Then
                                If Not parentCase.CaseProcessActions Is Nothing Then
                                    Dim processAction As cCaseProcessAction = parentCase.CaseProcessActions.GetByID(cdocket.SourceTableID)
                                    If Not processAction Is Nothing Then
                                        If Not processAction.CurrentStatusDocketCode Is Nothing Then
                                            If processAction.CurrentStatusDocketCode.DocketCodeID = cdocket.DocketCodeID Then
                                                Return cdocket
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Handler-shaped entry point. The sender, when it is a cCaseProcessAction with a case and
    ''' court type, supplies the court. An enabled endorsement with SpecialUseCode 0 and code
    ''' "warrnum" in any case is sought for that court, then for CourtID 0. Example: court 4 has
    ''' none but a CourtID 0 one exists, so that is used; with neither, the classic raster stamp
    ''' runs.
    ''' </summary>
    Public Sub PerformWarrantNumberStamp(ByVal sender As Object, ByVal e As System.EventArgs)

        'determine if an endorsement exists for the court and warrant number or a general warrant number endorsement exists.
        'if endorsement exists apply the endorsement
        'if not, apply the deprecated option.

        Dim caseCourtID As Integer = 0
        Dim cDocProcAction As cCaseProcessAction = TryCast(sender, cCaseProcessAction)
        If Not cDocProcAction Is Nothing AndAlso
            Not cDocProcAction.ParentCase Is Nothing AndAlso
            Not cDocProcAction.ParentCase.CourtType Is Nothing Then
            caseCourtID = cDocProcAction.ParentCase.CourtType.CourtID
        End If
        Dim warrantEndorsement As cEndorsement = Nothing
        If caseCourtID > 0 Then
            warrantEndorsement = GlobalClass.Endorsements.ToList.Where(Function(x) x.Enabled AndAlso
                                                                 x.SpecialUseCode = 0 AndAlso
                                                                 x.Code.ToLower = "warrnum" AndAlso
                                                                 x.CourtID = caseCourtID).FirstOrDefault
            If warrantEndorsement Is Nothing Then
                warrantEndorsement = GlobalClass.Endorsements.ToList.Where(Function(x) x.Enabled AndAlso
                                                                     x.SpecialUseCode = 0 AndAlso
                                                                     x.Code.ToLower = "warrnum" AndAlso
                                                                     x.CourtID = 0).FirstOrDefault
            End If
        Else
            warrantEndorsement = GlobalClass.Endorsements.ToList.Where(Function(x) x.Enabled AndAlso
                                                               x.SpecialUseCode = 0 AndAlso
                                                               x.Code.ToLower = "warrnum" AndAlso
                                                                     x.CourtID = 0).FirstOrDefault
        End If
        If Not warrantEndorsement Is Nothing Then
            PerformWarrantNumberStampEndorsement(sender, e, warrantEndorsement)
            Return
        Else
            PerformWarrantNumberStampClassic(sender, e)
            Return
        End If


    End Sub

    ''' <summary>
    ''' Needs a current warrant status docket with a first document; then the chosen endorsement is
    ''' applied to this document through ApplyEndorsements, which records it and skips pages already
    ''' carrying it.
    ''' </summary>
    Private Sub PerformWarrantNumberStampEndorsement(ByVal sender As Object, ByVal e As System.EventArgs, endorsement As cEndorsement)
        Dim currentWarrantStatusDocket As cCaseDocket = GetCurrentWarrantStatusDocket()

        If currentWarrantStatusDocket Is Nothing OrElse
            currentWarrantStatusDocket.Documents(0) Is Nothing Then
            Return

        End If

        ApplyEndorsements(New List(Of cEndorsement) From {endorsement})

    End Sub

    ''' <summary>
    ''' Raster fallback: builds the warrant number text, renders it as the top stamp of this
    ''' document's image at 300 dpi and saves the result as CCITT4 TIFF. The image stream must
    ''' decode as a bitmap, so this suits raster documents.
    ''' </summary>
    Private Sub PerformWarrantNumberStampClassic(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lStampSettings As List(Of ElvaRo.TiffUtilities.StampSettings) = Nothing
        Dim topstampsetting As ElvaRo.TiffUtilities.StampSettings = Nothing
        Dim pagestampsetting As ElvaRo.TiffUtilities.StampSettings = Nothing
        'get the current warrant status document.
        Dim currentWarrantStatusDocket As cCaseDocket = GetCurrentWarrantStatusDocket()
        If currentWarrantStatusDocket Is Nothing OrElse
            currentWarrantStatusDocket.Documents(0) Is Nothing Then
            Return

        End If
        ' The docket's first document count becomes the expected total pages for {xx} in the stamp
        ' settings.
        Dim docpagecount As String = currentWarrantStatusDocket.Documents(0).Count.ToString

        'get the parent case of the warrant status document. get the warrant number.
        If currentWarrantStatusDocket.ImageParent Is Nothing OrElse TypeOf currentWarrantStatusDocket.ImageParent IsNot cCase Then Return
        Dim warrantCase As cCase = TryCast(currentWarrantStatusDocket.ImageParent, cCase)
        If warrantCase Is Nothing OrElse warrantCase.CaseProcessActions Is Nothing Then Return
        Dim warrantaction As cCaseProcessAction = warrantCase.CaseProcessActions.GetByID(currentWarrantStatusDocket.SourceTableID)
        If warrantaction Is Nothing Then Return
        Dim warrantText As String = String.Format("Warrant # {0}", warrantaction.WarrantNumber)

        'apply the stamp to the warrant status docket document.
        lStampSettings = GetStampSettings(docpagecount, False, Nothing, True)
        ' GetStampSettings returns the top stamp at index 0 and the page-number stamp at index 1;
        ' only the top one is used here.
        If lStampSettings IsNot Nothing Then
            topstampsetting = lStampSettings(0)
            pagestampsetting = lStampSettings(1)
        End If
        Dim customTopStampLocation As String = GlobalClass.Settings.CustomTopStampLocation
        If Not String.IsNullOrEmpty(customTopStampLocation) Then
            ' The name is matched case-sensitively; a name that is not a StampLocation member
            ' leaves the location as it is.
            Dim StampLocation As ElvaRo.TiffUtilities.StampLocation
            If [Enum].TryParse(Of ElvaRo.TiffUtilities.StampLocation)(customTopStampLocation, StampLocation) Then topstampsetting.Location = StampLocation
        End If

        Dim dataString As String = "Warrant # {{WarrantNumber}}"
        ' Only the warrant number is placed; the stamp's other placeholders were already filled by
        ' GetStampSettings.
        dataString = dataString.Replace("{{WarrantNumber}}", warrantaction.WarrantNumber)
        topstampsetting.Data = dataString
        ' Position comes from the warrant-number settings and WhiteOut is off, so the text is
        ' drawn over the page without clearing a box behind it.
        topstampsetting.WhiteOut = False
        topstampsetting.xLoc = GlobalClass.Settings.WarrantNumberStampXLoc
        topstampsetting.yLoc = GlobalClass.Settings.WarrantNumberStampYLoc
        Using bmp As New Bitmap(Me.ImageStream)
            bmp.SetResolution(300, 300)
            Using tmpBtiff As Bitmap = ElvaRo.TiffUtilities.ApplyStamp(bmp, topstampsetting, True, Nothing)
                Using ms As IO.MemoryStream = ElvaRo.TiffUtilities.SaveBitmapAsStreamwithCCITT4Compression_AsyncSafe(tmpBtiff)
                    ' SaveImage disposes ms by default, and the Using disposes it again, which a
                    ' MemoryStream allows.
                    Me.SaveImage(ms)
                    Me.ImageStamped = True
                End Using
            End Using
        End Using

        topstampsetting = Nothing
        pagestampsetting = Nothing
        lStampSettings.Clear()
        lStampSettings = Nothing
    End Sub

    ''' <summary>
    ''' Converts a font size in points to pixels at 300 dpi and moves down 1.5 line heights per
    ''' iteration. Example: yLoc 100, font 12: 12 / 72 = 0.1667 inch, 50 pixels, so 100 + CInt(50 x
    ''' 1.5 x 1) = 175; iteration 2 gives 250.
    ''' </summary>
    Public Function GetWarrantFileDateYCoordinate(yLoc As Integer, fontSize As Integer, stampIteration As Integer) As Integer
        'yLoc is the yLocation where you want the first line of stamp text
        'stampIteration, the first line of the stamp is 1, the second line is 2
        Dim yResult As Integer = 0

        'calculate the height of the stamp text.
        Dim inches As Double = fontSize / 72
        'calculate the pixels for the height of the stamp text.
        Dim pixels = CInt(inches * 300)

        yResult = yLoc + CInt(pixels * 1.5 * stampIteration)

        Return yResult
    End Function

    ''' <summary>
    ''' Stamps a filed-date top stamp and the page-number stamp onto the warrant status docket's
    ''' image of this document. An unstamped image is stamped once; an already stamped image is
    ''' re-stamped only when unformat is True; otherwise nothing changes.
    ''' </summary>
    Public Sub PerformWarrantFiledDateStamp(ByVal sender As Object,
                                            ByVal e As System.EventArgs,
                                            Optional unformat As Boolean = False,
                                            Optional initialCaseDocket As cCaseDocket = Nothing)
        Dim lStampSettings As List(Of ElvaRo.TiffUtilities.StampSettings) = Nothing
        Dim topstampsetting As ElvaRo.TiffUtilities.StampSettings = Nothing
        Dim pagestampsetting As ElvaRo.TiffUtilities.StampSettings = Nothing
        Dim recentWarrantStatusDocket As cCaseDocket = Nothing 'to get the warrant issue date, docket date
        'get the current warrant status document.
        If initialCaseDocket IsNot Nothing Then
            ' A caller-supplied docket skips the status-docket lookup, for cases where the current
            ' status docket is not yet resolvable.
            recentWarrantStatusDocket = initialCaseDocket
        Else
            recentWarrantStatusDocket = GetCurrentWarrantStatusDocket()
        End If
        If recentWarrantStatusDocket Is Nothing OrElse
            recentWarrantStatusDocket.Documents(0) Is Nothing Then
            Return

        End If
        Dim docpagecount As String = recentWarrantStatusDocket.Documents(0).Count.ToString

        'get the parent case of the warrant status document. get the warrant number.
        If recentWarrantStatusDocket.ImageParent Is Nothing OrElse TypeOf recentWarrantStatusDocket.ImageParent IsNot cCase Then Return
        Dim warrantCase As cCase = TryCast(recentWarrantStatusDocket.ImageParent, cCase)
        If warrantCase Is Nothing OrElse warrantCase.CaseProcessActions Is Nothing Then Return
        Dim warrantaction As cCaseProcessAction = warrantCase.CaseProcessActions.GetByID(recentWarrantStatusDocket.SourceTableID)
        If warrantaction Is Nothing Then Return

        'apply the stamp to the warrant status docket document.
        lStampSettings = GetStampSettings(docpagecount, False)
        If lStampSettings IsNot Nothing Then
            topstampsetting = lStampSettings(0)
            pagestampsetting = lStampSettings(1)
        End If
        If Not ImageStamped Then
            'Apply the stamp
            'Adjust the yloc of the stamp text if the stamp contains more than one line
            topstampsetting.yLoc = GetWarrantFileDateYCoordinate(topstampsetting.yLoc, topstampsetting.FontSize, 1)

            Dim ms As MemoryStream = TryCast(ImageStream, MemoryStream)
            If ms Is Nothing Then
                ms = CreateMemoryStream(ImageStream)
            End If
            ' The image is written to a temp file and the Bitmap opened from that file rather than
            ' from the stream; the file is deleted afterwards, with failures ignored.
            Dim tempfile As String = Path.Combine(System.IO.Path.GetTempPath, System.IO.Path.GetRandomFileName)
            System.IO.File.WriteAllBytes(tempfile, ms.ToArray)
            Using bmp As New Bitmap(tempfile)
                bmp.SetResolution(300, 300)
                Using tmpBtiff As Bitmap = ElvaRo.TiffUtilities.ApplyStamp(bmp, topstampsetting, True, Nothing)
                    Using tmpBtiff2 As Bitmap = ElvaRo.TiffUtilities.ApplyStamp(tmpBtiff, pagestampsetting, False, Nothing)
                        Using ms2 As IO.MemoryStream = ElvaRo.TiffUtilities.SaveBitmapAsStreamwithCCITT4Compression_AsyncSafe(tmpBtiff2)
                            ' ImageStamped is set before SaveImage, so the ImageStampedChanged
                            ' handler has already latched PreviouslyStamped when the save runs.
                            Me.ImageStamped = True
                            Me.SaveImage(ms2)
                        End Using
                    End Using
                End Using
            End Using
            Try
                File.Delete(tempfile)
            Catch
            End Try

            'Else if document is stamped, only have access to the pagestampsetting option
        ElseIf Me.ImageStamped AndAlso unformat Then
            ' The freshly built settings passed to UnFormatOriginalImage describe the stamps to
            ' take back out before the new ones are drawn.
            Dim newstampsettings As List(Of ElvaRo.TiffUtilities.StampSettings) = GetStampSettings(docpagecount, False, "")
            If newstampsettings IsNot Nothing AndAlso newstampsettings.Count = 2 Then

                Dim origtopstampsetting As ElvaRo.TiffUtilities.StampSettings = newstampsettings(0)
                Dim origpagestampsetting As ElvaRo.TiffUtilities.StampSettings = newstampsettings(1)

                topstampsetting.yLoc = GetWarrantFileDateYCoordinate(topstampsetting.yLoc, topstampsetting.FontSize, 1)

                Dim tiffBitMap As Bitmap = Nothing
                Try
                    ' DirectCast needs ImageStream to be a MemoryStream; the loaders here create
                    ' MemoryStreams, but a stream assigned through the setter could be another
                    ' type and throw.
                    tiffBitMap = ElvaRo.TiffUtilities.UnFormatOriginalImage(origtopstampsetting, origpagestampsetting, DirectCast(ImageStream, MemoryStream))

                    tiffBitMap.SetResolution(300, 300)
                    Using tmpBtiff As Bitmap = ElvaRo.TiffUtilities.ApplyStamp(tiffBitMap, topstampsetting, True, Nothing)
                        Using tmpBtiff2 As Bitmap = ElvaRo.TiffUtilities.ApplyStamp(tmpBtiff, pagestampsetting, False, Nothing)
                            Using ms2 As IO.MemoryStream = ElvaRo.TiffUtilities.SaveBitmapAsStreamwithCCITT4Compression_AsyncSafe(tmpBtiff2)
                                Me.ImageStamped = True
                                Me.SaveImage(ms2)
                            End Using
                        End Using
                    End Using

                Finally
                    ElvaRo.TiffUtilities.DisposeBitmap(tiffBitMap)
                End Try

                origtopstampsetting = Nothing
                origpagestampsetting = Nothing
                newstampsettings.Clear()
                newstampsettings = Nothing
            End If
        End If
        topstampsetting = Nothing
        pagestampsetting = Nothing
        lStampSettings.Clear()
        lStampSettings = Nothing
    End Sub

    ''' <summary>
    ''' FileMode.Create truncates an existing file and FileMode.Append adds to it; the result only
    ''' reports whether the file exists afterwards.
    ''' </summary>
    Public Shared Function ByteArrayToFile(ByVal byt As Byte(), ByVal filename As String, ByVal mode As FileMode) As Boolean
        Using fs As New FileStream(filename, mode)
            fs.Write(byt, 0, byt.Length)
        End Using
        Return File.Exists(filename)
    End Function

    ''' <summary>
    ''' Writes the source stream to a temporary file and saves it in chunks to this document.
    ''' </summary>
    ''' <param name="sourceStream"></param>
    ''' <param name="savefilename"></param>
    ''' <returns></returns>
    Private Function StreamSaveimage(ByVal sourceStream As Stream, ByVal savefilename As String, ByVal forceoverwrite As Boolean) As Boolean

        Dim path As String = String.Empty
        Dim keepstream As Boolean = False

        path = IO.Path.Combine(System.IO.Path.GetTempPath, System.IO.Path.GetRandomFileName)
        MyBase._GlobalClass.StreamToFile(sourceStream, path, True, keepstream, False)

        If keepstream Then
            sourceStream.Dispose()
        End If

        Try
            Return StreamSaveimage(path, Me.DocumentFullPath, forceoverwrite)
        Finally
            GlobalClass.DeleteFile(path, 0)
        End Try

    End Function

    ''' <summary>
    ''' Saves the source file in chunks through SaveChunk.
    ''' </summary>
    ''' <param name="psourcefileName"></param>
    ''' <param name="psaveFileName"></param>
    ''' <returns></returns>
    Private Function StreamSaveimage(ByVal psourcefileName As String, ByVal psaveFileName As String, Optional ByVal forceoverwrite As Boolean = False) As Boolean
        Dim savetrue As Boolean = False
        Using fs As New FileStream(psourcefileName, FileMode.Open, FileAccess.Read)
            Dim br As New BinaryReader(fs)
            Dim buffer() As Byte = New Byte(1023) {}
            Dim lengtherror As Boolean = False
            Dim bytesToRead As Long = fs.Length
            Dim WriteSize As Integer = 0

            Do Until bytesToRead <= 0
                If Not bytesToRead < 1024 Then
                    WriteSize = 1024
                Else
                    WriteSize = CInt(bytesToRead)
                    ' Shrinking the buffer makes the last chunk carry only real bytes, since
                    ' SaveChunk writes the whole array.
                    Array.Resize(buffer, WriteSize)
                End If
                br.Read(buffer, 0, WriteSize)

                If bytesToRead = fs.Length Then
                    savetrue = SaveChunk(buffer, forceoverwrite, FileMode.Create)
                Else
                    savetrue = SaveChunk(buffer, forceoverwrite, FileMode.Append)
                End If
                bytesToRead -= WriteSize
                If Not savetrue Then Exit Do
            Loop
            br.Close()
            fs.Close()
            Array.Clear(buffer, 0, buffer.Length)
            Array.Resize(buffer, 0)
            buffer = Nothing
        End Using

        Return savetrue
    End Function

    ''' <summary>
    ''' Writes one chunk of the current image. Through the web service the mode and force flag go to
    ''' SaveImageWithMode. Without it and with StoreImagesInDB set, nothing is written and False is
    ''' returned. Otherwise the chunk is written to DocumentFullPath with the given FileMode.
    ''' </summary>
    Public Function SaveChunk(ByVal buffer() As Byte, ByVal forceoverwrite As Boolean, ByVal mode As FileMode) As Boolean
        Dim savetrue As Boolean = False
        If MyBase._GlobalClass.Settings.DesktopUseImageWebService Then
            Using ws = New wsImage(MyBase._GlobalClass.Settings.ImageWebServiceEndPoint)

                ws.Proxy = Me.GetWebProxy
                savetrue = ws.SaveImageWithMode(Me.ID,
                                                buffer,
                                                Me.DocumentExtension,
                                                Convert.ToBoolean(Me.ImageAccessType = eImageAccessType.Current),
                                                forceoverwrite,
                                                mode)

            End Using
        Else
            If (Me._GlobalClass.Settings.StoreImagesInDB) Then
            Else
                ' On a forced first chunk over an existing file, listeners get DeletingImage and
                ' the file is deleted; a delete error stops the save. Without force the first
                ' chunk still opens with FileMode.Create, which truncates any existing file.
                If mode = FileMode.Create AndAlso (IO.File.Exists(Me.DocumentFullPath) AndAlso forceoverwrite) Then
                    'Raise Image Deleting Event
                    Dim deletingEventArgs As DeletingImageEventArgs = CreateDeletingImageEventArgs()
                    If deletingEventArgs.ParentCase IsNot Nothing Then
                        ' The event arguments are built a second time here, so the parent chain is
                        ' walked twice.
                        RaiseEvent DeletingImage(Me, CreateDeletingImageEventArgs)
                    End If

                    Dim sMessage As String = MyBase._GlobalClass.DeleteFile(DocumentFullPath, 0)
                    If sMessage.Length > 0 Then
                        Me._LastError = New Exception(sMessage)
                        Return False
                    End If
                Else
                    cGlobal.MakeDirectories(Me.DocumentFullPath)
                End If
                savetrue = ByteArrayToFile(buffer, Me.DocumentFullPath, mode)
            End If
        End If
        Return savetrue
    End Function

    ''' <summary>
    ''' Sniffs the first bytes: text compared to "%PDF" in any case gives PDF, a start of "II" or
    ''' "MM" (the TIFF byte-order marks) gives TIF, anything else throws ArgumentException. The
    ''' stream is rewound before and after reading.
    ''' </summary>
    Private Shared Function GetImageTypeFromStream(ByVal pStream As System.IO.Stream) As eImageType
        Dim ImageType As String = ""
        Try
            pStream.Seek(0, IO.SeekOrigin.Begin)
            Dim buffer(4) As Byte
            pStream.Read(buffer, 0, 4)
            ImageType = System.Text.Encoding.Default.GetString(buffer).Trim
            pStream.Seek(0, System.IO.SeekOrigin.Begin)
        Catch ex As Exception
            Throw New ApplicationException("Error determining Image Type from Stream: " & ex.Message, ex)
        End Try
        If String.Compare(ImageType, "%PDF", True) = 0 Then
            Return eImageType.PDF
        ElseIf ImageType.Length >= 2 AndAlso
            (ImageType.Substring(0, 2) = "II" OrElse
            ImageType.Substring(0, 2) = "MM") Then
            Return eImageType.TIF
        Else
            Throw New ArgumentException("An unknown image type with the header """ & ImageType & """ was passed into GetImageTypeFromStream.")
        End If
    End Function

    ''' <summary>
    ''' Copies the original image over the current one, then deletes the original and clears its
    ''' path fields. Throws when there is no original. On a failed save it returns False with the
    ''' access type left as Current.
    ''' </summary>
    Public Function RestoreOriginalImage() As Boolean
        If Not Me.HasOriginalImage Then
            Throw New ApplicationException("There is no Original image to restore for Document: " & Me.ToString & "!")
        End If
        Dim oldImageAccessType As eImageAccessType = Me.ImageAccessType
        Me.ImageAccessType = eImageAccessType.Original
        ' The original is loaded into the stream while the access type is Original.
        Dim stream As System.IO.Stream = Me.ImageStream 'Load Original Document Image
        ' The raw field is switched so the stream just loaded stays open; the property setter
        ' would close it.
        Me._eImageAccessType = eImageAccessType.Current
        Me.DocumentExtension = Me.OriginalDocumentExtension
        ' The original is copied into a new MemoryStream before SaveImage, which disposes the
        ' stream it is given by default.
        Dim newStream As New MemoryStream(CType(stream.Length, Integer))
        ElvaRo.[Shared].CopyStream(stream, newStream)
        If Not Me.SaveImage(newStream, True,,, "") Then
            newStream.Close()
            newStream.Dispose()
            Return False
        Else
            newStream.Close()
            newStream.Dispose()
            ' Switching through the property clears caches so DeleteImage acts on the original
            ' image's store and path.
            Me.ImageAccessType = eImageAccessType.Original
            Me.DeleteImage()  'remove original image and set OriginalImageFields to blank.
            Me.OriginalDocumentPath = ""
            Me.OriginalDocumentShare = ""
            Me.Save()
            Me.ImageAccessType = oldImageAccessType

            Return True
        End If
    End Function

    ''' <summary>
    ''' Copies the current image into the original slot if no original exists yet. Read-only gives
    ''' False; an existing original gives True without change; no current image throws. Errors are
    ''' stored in LastError and rethrown wrapped.
    ''' </summary>
    Public Function CreateOriginalImage() As Boolean
        Dim oldDocumentFullPath = Me.DocumentFullPath
        Try

            If Me.BaseObjectReadOnly Then
                Return False
            End If

            If Me.HasOriginalImage Then
                Return True
            End If
            If Not Me.HasCurrentImage Then
                Throw New ApplicationException("There is no image from which to create an original image for Document: " & Me.ToString & "!")
            End If
            Dim oldImageAccessType As eImageAccessType = Me.ImageAccessType
            Me.ImageAccessType = eImageAccessType.Current
            Dim stream As System.IO.Stream = Me.ImageStream 'Load Current Document Image

            ' The raw field is switched so the current stream just loaded stays open while
            ' SaveImage writes it under the original paths that SetImagePath fills.
            Me._eImageAccessType = eImageAccessType.Original
            Me.OriginalDocumentExtension = Me.DocumentExtension
            If Not Me.SaveImage(stream, True) Then 'Set Original Document Stream to Original Document Fields
                Return False
            End If
            If Not String.Equals(oldDocumentFullPath, Me.DocumentFullPath, StringComparison.CurrentCultureIgnoreCase) Then
                If Me.ImageAccessType <> eImageAccessType.Original Then
                    '  Don't delete the oldDocumentFullPath if we are modifying
                    '  the original because the two will be the same.

                    If MyBase._GlobalClass.Settings.DesktopUseImageWebService Then
                        Try
                            Using ws = New wsImage(MyBase._GlobalClass.Settings.ImageWebServiceEndPoint)

                                ws.Proxy = GetWebProxy()
                                ws.DeleteImageFile(oldDocumentFullPath)
                            End Using
                        Catch ex As Exception
                        End Try
                    Else
                        Try
                            System.IO.File.Delete(oldDocumentFullPath)
                        Catch ex As Exception
                        End Try
                    End If

                End If

            End If
            ' The access type is restored through the property, which drops the caches filled
            ' while writing the original.
            Me.ImageAccessType = oldImageAccessType 'Return old image access type;
            Return True
        Catch ex As Exception
            Me._LastError = New Exception(ex.Message, ex)
            Throw New ApplicationException(ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' PDFs render the requested page at the PDFRenderingDPI setting through PDFHelper. Other types
    ''' decode the whole stream as an image; GDI+ keeps reading from that stream, so it must stay
    ''' open for the Bitmap's lifetime. Decoding or rendering errors are rethrown wrapped.
    ''' </summary>
    Public Function GetBitMap(ByVal piPageNumber As Integer, ByVal Width As Integer, ByVal Height As Integer, ByVal pbEnforceAspectRatio As Boolean) As Bitmap
        Try
            If Me.eDocumentExtension = eImageType.PDF Then
                Using doc As New WebSupergoo.ABCpdf11.Doc
                    doc.Read(Me.ImageStream)
                    Return PDFHelper.PDFToBitmapForPrint(doc, piPageNumber, _GlobalClass.Settings.PDFRenderingDPI)
                End Using
            Else
                Dim bi As Image = Nothing
                Dim bm As System.IO.Stream = Me.ImageStream

                If Not bm Is Nothing Then
                    bi = Image.FromStream(bm)
                    Return DirectCast(bi, Bitmap)
                Else
                    Return Nothing
                End If
            End If
        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads the PDF straight from DocumentFullPath, so it needs file storage reachable from this
    ''' process; the caller owns the returned Doc and must dispose it.
    ''' </summary>
    Public Function GetPDFImage() As WebSupergoo.ABCpdf11.Doc

        Dim doc As New WebSupergoo.ABCpdf11.Doc

        doc.Read(DocumentFullPath)
        Return doc

    End Function

    ''' <summary>
    ''' Walks up the parent chain to the first cCase, if any, and packs it with this document.
    ''' Errors during the walk are ignored and leave the case as Nothing, so callers then skip
    ''' raising DeletingImage.
    ''' </summary>
    Private Function CreateDeletingImageEventArgs() As DeletingImageEventArgs
        Dim dCase As cCase = Nothing

        Dim deletingEventArgs As DeletingImageEventArgs = Nothing
        Try

            Dim ParentItem As FENRIZABaseClassItem = Me
            Try
                While ParentItem IsNot Nothing AndAlso Not TypeOf ParentItem Is cCase
                    If ParentItem.ParentCollection IsNot Nothing Then
                        ParentItem = ParentItem.ParentCollection.ParentItem
                    Else
                        Exit While
                    End If
                End While
            Catch ex As Exception

            End Try
            dCase = TryCast(ParentItem, cCase)
            deletingEventArgs = New DeletingImageEventArgs(dCase, Me)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        End Try
        Return deletingEventArgs

    End Function

    ''' <summary>
    ''' True when the column for the given access type holds at least one byte; ISNULL makes a NULL
    ''' column read as 0.
    ''' </summary>
    Private Function BytesExist(ByVal peImageAccessType As eImageAccessType) As Boolean
        Try
            BytesExist = False
            Dim sBlobField As String = BlobField(peImageAccessType)
            BytesExist = CInt(Me._DB.ExecuteScalar("Select ISNULL(datalength(" & sBlobField & "),0) as Length from tblDocument WITH (NOLOCK) where DocumentID = " & Me.DocumentID)) > 0
        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Like DataLength, but file-side errors and a missing file give 0 instead of throwing.
    ''' Database storage returns the DATALENGTH of the active column.
    ''' </summary>
    Public Function GetDataLength() As Long
        GetDataLength = 0
        Dim sBlobField As String = BlobField(Me.ImageAccessType)
        Select Case Me.CurrentStorageType
            Case eStorageType.File
                Try
                    If MyBase._GlobalClass.Settings.DesktopUseImageWebService Then
                        Using ws = New wsImage(MyBase._GlobalClass.Settings.ImageWebServiceEndPoint)

                            GetDataLength = ElvaRo.Conversion.CLngFromObj(ws.DataLength(Me.DocumentID, Me.ImageAccessType = eImageAccessType.Original))
                        End Using
                    Else
                        If My.Computer.FileSystem.FileExists(Me.DocumentFullPath) Then
                            Dim fi As New System.IO.FileInfo(Me.DocumentFullPath)
                            GetDataLength = fi.Length
                        End If
                    End If
                Catch
                End Try
            Case eStorageType.InDB
                Return ElvaRo.Conversion.CLngFromObj(Me._DB.ExecuteScalar("Select ISNULL(datalength(" & sBlobField & "),0) as Length from tblDocument WITH (NOLOCK) where DocumentID = " & Me.DocumentID))
        End Select
        Return GetDataLength
    End Function

    ''' <summary>
    ''' Reads up to length bytes starting at byte offset into a buffer the caller has already
    ''' allocated, and returns how many were read. Example: offset 1000 and length 500 on a
    ''' 1200-byte image return 200. Files are read from disk directly, without the web service.
    ''' </summary>
    Public Function ReadImageByteRange(buffer() As Byte, offset As Integer, length As Integer) As Long
        Dim bytesRead As Long = 0
        Try
            Dim sBlobField As String = BlobField(Me.ImageAccessType)
            Select Case Me.CurrentStorageType
                Case eStorageType.File
                    Using imageFile = New FileStream(Me.DocumentFullPath, FileMode.Open,
                                            FileAccess.Read, FileShare.Read)
                        imageFile.Seek(offset, SeekOrigin.Begin)
                        bytesRead = imageFile.Read(buffer, 0, length)
                        imageFile.Close()
                    End Using
                Case eStorageType.InDB
                    Dim DBCmd As System.Data.Common.DbCommand
                    DBCmd = Me._DB.GetCommand("SELECT " & sBlobField & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE " & Me.IDFieldName & " = @ID")
                    DBCmd.Parameters.Add(Me._DB.Param("ID", Me.ID))
                    ' SequentialAccess streams the column, so GetBytes can fetch a range without
                    ' loading the whole blob.
                    Dim FileDataReader As System.Data.Common.DbDataReader = Me._DB.GetDataReader(DBCmd, System.Data.CommandBehavior.SequentialAccess)
                    Try
                        If FileDataReader.Read() Then
                            bytesRead = FileDataReader.GetBytes(0, offset, buffer, 0, length)
                        End If
                    Finally
                        Me._DB.CloseDataReader(FileDataReader, DBCmd)
                    End Try
                    DBCmd.Dispose()

            End Select
        Catch ex As Exception
            Throw New ApplicationException("Could not read bytes into buffer (make sure its preallocated) for offset: " + offset.ToString + " count: " + length.ToString + " for DocumentID " + Me.ID.ToString + " E: " + ex.Message, ex)
        End Try
        Return bytesRead
    End Function

    ''' <summary>
    ''' Writes bytes into the active column. Read-only gives False. Without force an existing
    ''' non-empty blob is kept, with LastError set. Otherwise one UPDATE runs, and success means at
    ''' least one row changed. Database errors are rethrown wrapped.
    ''' </summary>
    Private Function SaveBlobToDataBase(ByRef pBytes() As Byte, Optional ByRef pbForceOverWrite As Boolean = False) As Boolean
        If Me.BaseObjectReadOnly Then
            Return False
        End If

        SaveBlobToDataBase = True
        Try
            'First overwrite protections if not forced.
            If Not pbForceOverWrite AndAlso Me.BytesExist(Me.ImageAccessType) Then
                SaveBlobToDataBase = False
                Me._LastError = New Exception("Image already exists... cannot overwrite image")
            Else
                Dim dbCmd As System.Data.Common.DbCommand = Me._DB.GetCommand("UPDATE tblDocument SET " & cDocument.BlobField(Me.ImageAccessType) & " = @image" & cDocument.BlobPath(Me.ImageAccessType) & " WHERE DocumentID = " & Me.DocumentID)
                ' The bytes go in as a binary parameter with their exact size, so the image is
                ' never part of the SQL text.
                Dim DBparam As System.Data.Common.DbParameter = Me._DB.Param("@image", pBytes, DbType.Binary)
                DBparam.Size = pBytes.Length
                DBparam.Value = pBytes
                dbCmd.Parameters.Add(DBparam)
                Dim rowCount As Integer = MyBase._DB.ExecuteNonQuery(dbCmd)
                SaveBlobToDataBase = rowCount > 0
                If Not SaveBlobToDataBase Then
                    Me._LastError = New Exception("Failed to update the image in the dastabase...update statement = " & dbCmd.CommandText)
                End If
                dbCmd.Dispose()
            End If
        Catch ex As Exception
            Throw New ApplicationException("Could not save image to database: " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Marks every endorsement row of this document deleted, saving that collection only when bSave
    ''' is True, then flags the record deleted and removes the active image. IsDeleted is set first,
    ''' so for database storage DeleteImage skips its blob UPDATE and the blob goes with the row
    ''' when it is saved.
    ''' </summary>
    Public Overrides Sub Delete(Optional ByVal bSave As Boolean = False)
        Me.DocumentEndorsements.Refresh()
        If DocumentEndorsements IsNot Nothing Then
            For Each docendorsement In DocumentEndorsements.ToList
                docendorsement.Delete(False)
            Next
            If bSave Then DocumentEndorsements.Save()
        End If
        MyBase.IsDeleted = True
        DeleteImage()

        If bSave Then
            Save()
        End If

    End Sub

    ''' <summary>
    ''' Deletes the record in memory without saving it, then removes both the current and the
    ''' original image. Since IsDeleted is already set, database blobs are left for the record
    ''' deletion, while file images are removed. The previous access type is restored.
    ''' </summary>
    Public Sub DeleteAndPurgeImages()
        Delete(False)
        Dim oldImageAccessType As eImageAccessType = Me.ImageAccessType
        If Me.HasCurrentImage Then
            Me.ImageAccessType = eImageAccessType.Current
            DeleteImage()
        End If
        If Me.HasOriginalImage Then
            Me.ImageAccessType = eImageAccessType.Original
            DeleteImage()
        End If
        Me.ImageAccessType = oldImageAccessType

    End Sub

    ''' <summary>
    ''' Deletes the current/original image as well as the current/original image fields in tblDocument, IF that is intended</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteImage() As Boolean
        If Me.BaseObjectReadOnly Then
            RaiseEvent StoppedImageSave(Me, System.EventArgs.Empty)
            Return False
        End If

        DeleteImage = True
        Dim psMessage As String = String.Empty
        Try
            'Raise Image Deleting Event
            Dim deletingEventArgs As DeletingImageEventArgs = CreateDeletingImageEventArgs()
            If deletingEventArgs.ParentCase IsNot Nothing Then
                RaiseEvent DeletingImage(Me, CreateDeletingImageEventArgs)
            End If
            Me.DisposeOfImageStream()
            If Me.CurrentStorageType = eStorageType.File Then
                If MyBase._GlobalClass.Settings.DesktopUseImageWebService Then
                    'Delete Image via the ImageWebService
                    Using ws = New wsImage(MyBase._GlobalClass.Settings.ImageWebServiceEndPoint)

                        ws.Proxy = Me.GetWebProxy
                        'DeleteImage2 sets both the DocPath/OrigDocPath and ShareName fields to nothing as well as
                        'deletes the image.
                        DeleteImage = ws.DeleteImage2(Me.ID, Convert.ToBoolean(Me.ImageAccessType = eImageAccessType.Current))
                    End Using
                Else
                    ' DeleteFile reports failure as returned text; an empty string means success.
                    psMessage = MyBase._GlobalClass.DeleteFile(DocumentFullPath, 1)
                    DeleteImage = psMessage.Length = 0
                    If Not DeleteImage Then
                        Me._LastError = New Exception("Failed to delete the file:  " & psMessage)
                    End If
                End If
            Else
                ' For a record already flagged deleted nothing is sent and True is returned.
                If Not Me.IsDeleted Then
                    Dim sSQL As String = "Update tblDocument SET " & cDocument.BlobField(Me.ImageAccessType) & " = NULL where DocumentID = " & Me.DocumentID
                    '-- If we are not deleting the record always update the field.
                    DeleteImage = MyBase._DB.ExecuteNonQuery(sSQL) > 0
                    If Not DeleteImage Then
                        Me._LastError = New Exception("Failed to delete the image with statement = " & sSQL)
                    End If
                End If
            End If
        Catch ex As Exception
            Throw New ApplicationException("Could not delete the image id " & Me.ID.ToString & ": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' A new proxy with no address, carrying the current process credentials, is built for every
    ''' service call.
    ''' </summary>
    Private Function GetWebProxy() As System.Net.WebProxy
        Dim vWebProxy = New System.Net.WebProxy()
        vWebProxy.Credentials = CredentialCache.DefaultCredentials
        vWebProxy.UseDefaultCredentials = True
        Return vWebProxy
    End Function

    ''' <summary>
    ''' Returns a bitmap with the input's pixel size at 300 dpi: the input is drawn scaled to the
    ''' target height in the lower part and the strip above is filled white. Example: a 2550 x 3300
    ''' image with target height 3000 gives a 300-pixel white strip. Errors go into the ByRef text,
    ''' and the bitmap is still returned.
    ''' </summary>
    Public Shared Function AddWhitespaceToTop(ByVal imgToResizeAndReturnInImageTheSameSizeWithWhiteSpaceOnTop As Image,
                                              ByVal resizeTheImageToThisSize As Size,
                                              ByRef haserrors As String) As Image

        Dim newImage As New System.Drawing.Bitmap(imgToResizeAndReturnInImageTheSameSizeWithWhiteSpaceOnTop.Width, imgToResizeAndReturnInImageTheSameSizeWithWhiteSpaceOnTop.Height)
        newImage.SetResolution(300, 300)

        Try
            Dim currentHeight As Integer = imgToResizeAndReturnInImageTheSameSizeWithWhiteSpaceOnTop.Width
            Dim currentWidth As Integer = imgToResizeAndReturnInImageTheSameSizeWithWhiteSpaceOnTop.Height
            'New width and height based on aspect ratio
            Dim originalAspectRatio As Double = 0
            originalAspectRatio = resizeTheImageToThisSize.Height / currentWidth

            Dim newWidth As Integer = imgToResizeAndReturnInImageTheSameSizeWithWhiteSpaceOnTop.Width
            Dim newHeight As Integer = CInt(currentWidth * originalAspectRatio)

            Using newImageGraphic As Graphics = Graphics.FromImage(newImage)
                Dim xi As Integer = CInt((currentHeight - newWidth) / 2)
                Dim yi As Integer = currentWidth - newHeight
                newImageGraphic.InterpolationMode = InterpolationMode.HighQualityBicubic

                newImageGraphic.DrawImage(imgToResizeAndReturnInImageTheSameSizeWithWhiteSpaceOnTop, 0, yi, newWidth, newHeight) 'draws the image with white space on top only.
                newImageGraphic.FillRectangle(Brushes.White, New Rectangle(0, 0, newImage.Width, yi)) '-- update the newImage that now has white space on top.

            End Using
        Catch ex As System.Exception
            haserrors = ex.Message
        End Try

        Return newImage
    End Function

    ''' <summary>
    ''' Draws text at a pixel position. The pixel size is turned into points with the image's
    ''' vertical resolution: 50 pixels at 300 dpi give 12 points. A font that cannot be built falls
    ''' back to Times New Roman. Graphics.FromImage throws on indexed-pixel images, so those must be
    ''' converted first.
    ''' </summary>
    Public Shared Sub ApplyTexttoImage(ByVal dest As Image, ByVal xPos As Integer, ByVal yPos As Integer, ByVal fontInPixels As Integer, ByVal fontName As String, ByVal fontColor As String, ByVal textToAdd As String)
        'Ex: ApplyTexttoImage dest:the image that the text will be on.  
        'Ex: ApplyTexttoImage xPos:the location of the text on the x coordinate of the image.  
        'Ex: ApplyTexttoImage yPos:the location of the text using the y coordinate of the image.  
        'Ex: ApplyTexttoImage fontInPixels:could be calculated based on the font and the point size of the text.  
        'Ex: ApplyTexttoImage fontName: could be 'Times New Roman'.  
        'Ex: ApplyTexttoImage fontcolor: 'Red' option currently supported.
        'Ex: ApplyTexttoImage textToAdd: this variable contains the case number.
        Dim fontInInches As Integer
        fontInInches = CInt(fontInPixels / dest.VerticalResolution * 72)

        Using dg As Graphics = Graphics.FromImage(dest)
            Dim f As Font = Nothing
            Try
                f = New Font(fontName, fontInInches, GraphicsUnit.Point)
            Catch
                f = New Font("Times New Roman", fontInInches, GraphicsUnit.Point)
            End Try

            Dim rect1 As New PointF(xPos, yPos)

            dg.DrawString(textToAdd, f, GetBrush(fontColor), rect1)

        End Using

    End Sub

    ''' <summary>
    ''' Case-insensitive colour name to a shared system brush; unknown names give black. The
    ''' returned brushes are shared instances that callers must not dispose.
    ''' </summary>
    Public Shared Function GetBrush(ByVal fontColor As String) As Brush
        Select Case fontColor.ToLower
            Case "red"
                Return Brushes.Red
            Case "orange"
                Return Brushes.Orange
            Case "yellow"
                Return Brushes.Yellow
            Case "green"
                Return Brushes.Green
            Case "blue"
                Return Brushes.Blue
            Case "indigo"
                Return Brushes.Indigo
            Case "violet"
                Return Brushes.Violet
            Case Else
                Return Brushes.Black
        End Select
    End Function

    ''' <summary>
    ''' Draws one image onto another with its upper-left corner at the given point; DrawImage with a
    ''' Point sizes the drawing from the image's resolution, not its pixel count.
    ''' </summary>
    Public Shared Sub ApplyImageToAnotherImage(ByVal imageToApply As Image, ByRef imageReceivingAppliedImage As Image, ByVal upperLeftCornerOfApplicationPoint As Point)

        Using newImageGraphic As Graphics = Graphics.FromImage(imageReceivingAppliedImage)
            newImageGraphic.DrawImage(imageToApply, upperLeftCornerOfApplicationPoint)
        End Using

    End Sub

    ''' <summary>
    ''' Builds a white-backed bitmap at 300 dpi whose height is newHeightInInches x 300 pixels, with
    ''' the width derived from the source's width in inches and the height ratio; targetResolution 0
    ''' means the source's vertical resolution is used.
    ''' </summary>
    Public Shared Function ResizeImageByHeight(ByVal imageToResize As Image, ByVal newHeightInInches As Double, ByVal haserrors As String, Optional ByVal targetResolution As Single = 0) As Image
        If targetResolution = 0 Then
            targetResolution = imageToResize.VerticalResolution
        End If
        Dim newImage As Bitmap = Nothing
        Try
            Dim ht As Integer = CInt(newHeightInInches * targetResolution)

            Dim ratio As Double = ht / imageToResize.Height

            Dim ImageWidthInInches = New Decimal(imageToResize.Width / imageToResize.HorizontalResolution)
            Dim newWidth = New Decimal(CInt(Convert.ToDouble(ImageWidthInInches) * ratio))

            ht = CInt(newHeightInInches * 300)
            Dim wd As Integer = Convert.ToInt32(Decimal.Multiply(newWidth, 300D))
            newImage = New Bitmap(wd, ht) '-- This command effects the actual resolution of the bitmap and note the pdf
            newImage.SetResolution(300, 300)
            '-- Be sure to disproportionately resample of the images when converting
            '-- the screen resolution to a PDF image Dpi instead of using a proportionate resample
            '-- distribution.
            Using graf As Graphics = Graphics.FromImage(newImage)
                Dim rect As New Rectangle(New Point(0, 0), New Size(wd, ht))
                graf.FillRectangle(Brushes.White, rect)
                graf.DrawImage(imageToResize, New Rectangle(0, 0, wd, ht))
            End Using
        Catch ex As System.Exception
            haserrors = ex.Message
        End Try

        Return newImage
    End Function

    ''' <summary>
    ''' A new eRecordID makes the cached eRecord stale, so it is disposed and the next eRecord read
    ''' loads the new link.
    ''' </summary>
    Private Sub cDocument_eRecordIDChanged(sender As Object, e As EventArgs) Handles Me.eRecordIDChanged
        If Not _eRecordObject Is Nothing Then
            _eRecordObject.Dispose()
            _eRecordObject = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Stamps the original first when one exists, then the current image. The access type is not
    ''' restored, so afterwards it is Current when a current image exists.
    ''' </summary>
    Public Sub ApplyWarrantRecallStamps(diagonalText As String, bottomRightText As String)
        If HasOriginalImage Then
            ImageAccessType = eImageAccessType.Original ' Original first, so header text created in OriginalDocumentImage matches the DocumentImage
            ApplyDiagonalStampLtoR(diagonalText)
            ApplyBottomRightStamp(bottomRightText)
        End If
        If HasCurrentImage Then
            ImageAccessType = eImageAccessType.Current
            ApplyDiagonalStampLtoR(diagonalText)
            ApplyBottomRightStamp(bottomRightText)
        End If
    End Sub

    ''' <summary>
    ''' Draws diagonal text on the active image and saves it. TIFFs are stamped directly. PDFs are
    ''' split into single-page TIFF files, stamped page by page, merged into a multi-page TIFF and
    ''' converted to PDF/A, so the saved PDF is built from those TIFF pages. Other types and blank
    ''' text leave the image unchanged.
    ''' </summary>
    Public Sub ApplyDiagonalStampLtoR(stampText As String)
        If ImageStream Is Nothing OrElse String.IsNullOrWhiteSpace(stampText) Then
            Return
        End If

        Dim stampfont As String = GlobalClass.Settings.WarrantStatusStampFont
        Dim stampfontSize As Integer = GlobalClass.Settings.WarrantStatusStampFontSize

        If eDocumentExtension = eImageType.TIF Then
            Using stampedTiff As IO.MemoryStream = ElvaRo.TiffUtilities.ApplyDiagonalStampLtoR(ImageStream, stampText, stampfont, stampfontSize, GlobalClass.Settings.RetainReceivedImageFormat)
                ImageStamped = True
                SaveImage(stampedTiff)
            End Using
        ElseIf eDocumentExtension = eImageType.PDF Then
            'convert pdf to multitiff. get bytes of multitiff 
            Dim tempMultiPageTiffBytes() As Byte
            Dim pdftotiffDirectory As String = Nothing

            ' ImageStream is read again here, which reloads it from storage.
            Dim singlepageTiffs As List(Of String) = FENRIZA.[Shared].ImageManipulation.PDFHelper.ConvertPdfToTiff(ImageStream, pdftotiffDirectory)
            'apply the stamp to each page
            For Each singletiffFilename As String In singlepageTiffs
                Dim currentTiffbytes() As Byte = IO.File.ReadAllBytes(singletiffFilename)
                currentTiffbytes = ElvaRo.TiffUtilities.ApplyDiagonalStampLtoR(currentTiffbytes, stampText, stampfont, stampfontSize, GlobalClass.Settings.RetainReceivedImageFormat)
                IO.File.WriteAllBytes(singletiffFilename, currentTiffbytes)
            Next

            tempMultiPageTiffBytes = Tiff.FromSinglePagesToMultiPage(singlepageTiffs)
            ' The per-page temp files are deleted once merged; delete failures are ignored.
            For Each singletiffFilename As String In singlepageTiffs
                Try
                    IO.File.Delete(singletiffFilename)
                Catch

                End Try
            Next

            'save multitiff in pdfa
            If tempMultiPageTiffBytes IsNot Nothing AndAlso tempMultiPageTiffBytes.Count > 0 Then
                Dim newpdf As Byte() = FENRIZA.[Shared].ImageManipulation.PDFHelper.ImageToPDFA(tempMultiPageTiffBytes)
                If newpdf IsNot Nothing Then
                    Using ms As New MemoryStream(newpdf)
                        ImageStamped = True
                        SaveImage(ms)
                    End Using
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same flow as ApplyDiagonalStampLtoR, placing the text at the bottom right with the
    ''' certification font, the imprint font size and the ImprintPageNumYLoc setting.
    ''' </summary>
    Public Sub ApplyBottomRightStamp(stampText As String)
        If ImageStream Is Nothing OrElse String.IsNullOrWhiteSpace(stampText) Then
            Return
        End If
        Dim stampfont As String = GlobalClass.Settings.StampCertificationFontName
        Dim stampfontSize As Integer = GlobalClass.Settings.ImprintFontSize

        If eDocumentExtension = eImageType.TIF Then
            Using stampedTiff As IO.MemoryStream = ElvaRo.TiffUtilities.ApplyBottomRightStamp(ImageStream, stampText, stampfont, stampfontSize, GlobalClass.Settings.RetainReceivedImageFormat, GlobalClass.Settings.ImprintPageNumYLoc)
                ImageStamped = True
                SaveImage(stampedTiff)
            End Using
        ElseIf eDocumentExtension = eImageType.PDF Then
            'convert pdf to multitiff. get bytes of multitiff 
            Dim tempMultiPageTiffBytes() As Byte
            Dim pdftotiffDirectory As String = Nothing

            Dim singlepageTiffs As List(Of String) = FENRIZA.[Shared].ImageManipulation.PDFHelper.ConvertPdfToTiff(ImageStream, pdftotiffDirectory)
            'apply the stamp to each page
            For Each singletiffFilename As String In singlepageTiffs
                Dim currentTiffbytes() As Byte = IO.File.ReadAllBytes(singletiffFilename)
                currentTiffbytes = ElvaRo.TiffUtilities.ApplyBottomRightStamp(currentTiffbytes, stampText, stampfont, stampfontSize, GlobalClass.Settings.RetainReceivedImageFormat, GlobalClass.Settings.ImprintPageNumYLoc)
                IO.File.WriteAllBytes(singletiffFilename, currentTiffbytes)
            Next

            tempMultiPageTiffBytes = Tiff.FromSinglePagesToMultiPage(singlepageTiffs)
            For Each singletiffFilename As String In singlepageTiffs
                Try
                    IO.File.Delete(singletiffFilename)
                Catch

                End Try
            Next

            'save multitiff in pdfa
            If tempMultiPageTiffBytes IsNot Nothing AndAlso tempMultiPageTiffBytes.Count > 0 Then
                Dim newpdf As Byte() = FENRIZA.[Shared].ImageManipulation.PDFHelper.ImageToPDFA(tempMultiPageTiffBytes)
                If newpdf IsNot Nothing Then
                    Using ms As New MemoryStream(newpdf)
                        ImageStamped = True
                        SaveImage(ms)
                    End Using
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Imprints the filing text on portal e-filed, not yet stamped TIFF pages: every page when
    ''' eFileImprintEveryPage is set, otherwise only the document with PageSequence 1. The image
    ''' goes through a temp CCITT4 TIFF, is redrawn on a new bitmap, has the text drawn on it and is
    ''' saved back by file path with forced overwrite.
    ''' </summary>
    Public Sub ApplyEFileStamp()

        If Me.IsPortalEfileDocument AndAlso Me.eDocumentExtension = eImageType.TIF AndAlso Not Me.ImageStamped AndAlso Me.ImageStream IsNot Nothing Then

            'apply imprint only to this first page or
            'efile imprint on all pages.
            Dim shouldApplyImprintToThisPage As Boolean = False
            If GlobalClass.Settings.eFileImprintEveryPage Then
                shouldApplyImprintToThisPage = True
            Else
                shouldApplyImprintToThisPage = Me.PageSequence = 1
            End If

            'if we just need to imprint this page, do it otherwise, skip this.
            If shouldApplyImprintToThisPage Then
                Using bmp As Image = Image.FromStream(Me.ImageStream)
                    Dim encd As ImageCodecInfo
                    encd = GetEncoder(ImageFormat.Tiff)
                    Using encdparams As New EncoderParameters(2)
                        Using encdparam As New EncoderParameter(Encoder.Quality, 100&)
                            Using encdparam2 As New EncoderParameter(Encoder.Compression, Convert.ToInt64(EncoderValue.CompressionCCITT4))
                                encdparams.Param(0) = encdparam
                                encdparams.Param(1) = encdparam2


                                'temporarily save bitmap to disk
                                Dim filename As String = Path.Combine(System.IO.Path.GetTempPath(), System.Guid.NewGuid.ToString & ".tif")
                                bmp.Save(filename, encd, encdparams)

                                'open bitmap from disk
                                Using b As Image = Image.FromFile(filename)

                                    'if stamping onto indexed colors (most common with tiffs from scanners)
                                    'the imprint/stamp will either not come through or be distored. There doesn't seem to be a way around this
                                    '(unlike with PDFHelper.cs). so...converting indexed to 32-bit ARGB first to allow imprinting/stamping to work.
                                    Dim gp As System.Drawing.Graphics = Nothing
                                    Try
                                        Select Case b.PixelFormat
                                            Case System.Drawing.Imaging.PixelFormat.Indexed,
                                                System.Drawing.Imaging.PixelFormat.Format1bppIndexed,
                                                System.Drawing.Imaging.PixelFormat.Format4bppIndexed,
                                                System.Drawing.Imaging.PixelFormat.Format8bppIndexed
                                            ' Indexed formats leave gp as Nothing, so the new
                                            ' bitmap below gets the default format and resolution
                                            ' instead of the source's.
                                            Case Else
                                                gp = Graphics.FromImage(b)
                                        End Select

                                        Dim colorConversionPicture As Image = Nothing
                                        Try
                                            If gp IsNot Nothing Then
                                                ' This constructor takes its resolution from the
                                                ' Graphics, which keeps the source resolution for
                                                ' non-indexed images.
                                                colorConversionPicture = New Bitmap(b.Width, b.Height, gp)
                                            Else
                                                colorConversionPicture = New Bitmap(b.Width, b.Height)
                                            End If

                                            Using gp2 As Graphics = Graphics.FromImage(colorConversionPicture)
                                                Dim rc As New Rectangle(New Point(0, 0), New Size(colorConversionPicture.Width, colorConversionPicture.Height))
                                                gp2.FillRectangle(Brushes.White, rc)
                                                gp2.DrawImage(bmp, rc)
                                            End Using


                                            'read any resolution-related data only from this new, converted picture
                                            'this is important
                                            Dim t As Integer = CInt(colorConversionPicture.VerticalResolution)
                                            Dim _hres As Integer = CInt(colorConversionPicture.HorizontalResolution)
                                            Dim _ifontsize As Integer = GlobalClass.Settings.ImprinteFileFontSize
                                            ' When the new bitmap did not inherit the source
                                            ' resolution, the font size is scaled by source
                                            ' resolution over new resolution: size 10, 300 dpi
                                            ' source, 96 dpi bitmap gives 31.
                                            If gp Is Nothing Then
                                                'adjust to new resolution
                                                _ifontsize = CInt(_ifontsize * (CDbl(b.VerticalResolution) / CDbl(t)))
                                            End If
                                            ' Imprint positions are stored for 300 dpi and
                                            ' rescaled: an X of 1800 on a 96 dpi bitmap lands at
                                            ' 576 pixels.
                                            Dim x1 As Integer = CInt((GlobalClass.Settings.ImprinteFileXLoc / 300) * _hres)
                                            Dim y1 As Integer = CInt((GlobalClass.Settings.ImprinteFileYLoc / 300) * t)
                                            Dim inches As Double = _ifontsize / 72
                                            Dim _cFontWidthPixels As Integer = CInt(inches * _hres)
                                            Dim _cFontHeightPixels As Integer = CInt(inches * t)
                                            Dim sDateToStamp As String = GlobalClass.Settings.ImprinteFileFormat.Trim
                                            ' {date} is replaced before {datetime}; the two do not
                                            ' collide because "{datetime}" does not contain
                                            ' "{date}". Likewise {x} leaves "{xx}" intact.
                                            sDateToStamp = sDateToStamp.Replace("{date}", Me.FileDate.ToString("MM/dd/yyyy"))
                                            sDateToStamp = sDateToStamp.Replace("{datetime}", Me.FileDate.ToString("MM/dd/yyyy hh:mm tt"))
                                            sDateToStamp = sDateToStamp.Replace("{time}", Me.FileDate.ToString("hh:mm tt"))
                                            sDateToStamp = sDateToStamp.Replace("{filedate}", Me.FileDate.ToString("MM/dd/yyyy"))
                                            sDateToStamp = sDateToStamp.Replace("{filedatetime}", Me.FileDate.ToString("MM/dd/yyyy hh:mm tt"))
                                            sDateToStamp = sDateToStamp.Replace("{x}", Convert.ToString(Me.PageSequence))
                                            If Me.ParentDocuments IsNot Nothing Then
                                                sDateToStamp = sDateToStamp.Replace("{xx}", Me.ParentDocuments.Count().ToString)
                                            End If

                                            ' The text box width is estimated as characters x 0.66
                                            ' x font pixel width and capped at the picture width.
                                            Dim renderWidth As Integer = Math.Min(Convert.ToInt32(Decimal.Multiply(Decimal.Multiply(sDateToStamp.Trim.Length, CDec(0.66)), _cFontWidthPixels)), colorConversionPicture.Width)
                                            Dim renderHeight As Integer = _cFontHeightPixels + 4
                                            Dim sf As StringFormatFlags = CType(0, StringFormatFlags)
                                            sf += StringFormatFlags.NoClip
                                            sf += StringFormatFlags.NoWrap
                                            Using fmt As New StringFormat(sf)
                                                fmt.LineAlignment = StringAlignment.Near
                                                Using txtBitMap As New Bitmap(renderWidth, renderHeight)
                                                    Using textCanvas As Graphics = Graphics.FromImage(txtBitMap)
                                                        Using f As New System.Drawing.Font("Arial", _cFontWidthPixels, System.Drawing.GraphicsUnit.Point)
                                                            Dim theSize As System.Drawing.SizeF = textCanvas.MeasureString(sDateToStamp, f)
                                                            Dim sizeArea As New RectangleF(New Point(0, 0), theSize)

                                                            textCanvas.FillRectangle(Brushes.White, sizeArea)
                                                            textCanvas.DrawString(sDateToStamp, f, Brushes.Black, sizeArea, fmt)
                                                        End Using
                                                    End Using
                                                    Using stampCanvas As Graphics = Graphics.FromImage(colorConversionPicture)
                                                        stampCanvas.DrawImage(txtBitMap, New Point(x1, y1))
                                                    End Using

                                                End Using

                                            End Using
                                            'from the bitmap in memory, save this to disk as a temp file
                                            Dim filename2 As String = Path.Combine(System.IO.Path.GetTempPath(), System.Guid.NewGuid.ToString & ".tif")
                                            colorConversionPicture.Save(filename2, encd, encdparams)
                                            ' The path overload runs SetImagePath and the write
                                            ' again, with forced overwrite replacing the stored
                                            ' file.
                                            SaveImage(filename2, pbForceOverwriteForUneditableImage:=True) 'Stamps the original image's physical file area with new data.
                                            ImageStamped = True
                                            Save()
                                            GlobalClass.DeleteFile(filename2, 0)
                                        Finally
                                            If colorConversionPicture IsNot Nothing Then
                                                colorConversionPicture.Dispose()
                                            End If
                                        End Try
                                    Finally
                                        If gp IsNot Nothing Then
                                            gp.Dispose()
                                        End If
                                    End Try
                                End Using
                                GlobalClass.DeleteFile(filename, 0)
                            End Using
                        End Using
                    End Using
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Searches the installed GDI+ decoders for one whose FormatID matches the format's Guid;
    ''' Nothing when none matches.
    ''' </summary>
    Public Shared Function GetEncoder(ByVal format As ImageFormat) As ImageCodecInfo
        Dim imageDecoders As ImageCodecInfo() = ImageCodecInfo.GetImageDecoders
        For Each imageDecoder As ImageCodecInfo In imageDecoders
            If imageDecoder.FormatID = format.Guid Then
                Return imageDecoder
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Source image for the async imprint methods; StampImageAsync saves it unchanged when it skips
    ''' stamping, and RollBackImprint writes it back.
    ''' </summary>
    Public Property ImageToImprint As IO.Stream = Nothing

    Public Property BatchScanInsertAtRow As Integer = -1

    ''' <summary>
    ''' Starts a background imprint with the given top stamp and a disabled page stamp. With no
    ''' ImageToImprint the flags report a finished, unsuccessful run at once. Otherwise the flags
    ''' are reset so an earlier run's finished state is not read, the worker gets copies of storage
    ''' settings and the connection string, and it is registered and started.
    ''' </summary>
    Public Sub eRecordStampImageAsync(expectedTotalPages As String, whiteout As Boolean, topStamp As ElvaRo.TiffUtilities.StampSettings)
        If Me.ImageToImprint Is Nothing Then
            Me.AsyncImprintSuccessful = False
            Me.ImprintFinished = True
            Return
        End If

        Me.AsyncImprintSuccessful = False
        Me.AsyncImprintProcessed = False
        Me.ImprintFinished = False
        Dim pagestamp As New ElvaRo.TiffUtilities.StampSettings(ElvaRo.TiffUtilities.StampLocation.Bottom)
        pagestamp.Enabled = False
        pagestamp.Data = ""
        Dim stampWorker As New ImprintImageBackgroundWorker(Me, topStamp, pagestamp, MyBase._DB.CurrentUser.PartyID, True)
        stampWorker.DesktopUseImageWebService = MyBase._GlobalClass.Settings.DesktopUseImageWebService
        stampWorker.ImageWebServiceEndPoint = MyBase._GlobalClass.Settings.ImageWebServiceEndPoint
        stampWorker.StoreImagesInDB = MyBase._GlobalClass.Settings.StoreImagesInDB
        stampWorker.ConnectionString = MyBase._DB.GetConnectionStringFull
        MyBase._GlobalClass.AddWorker(stampWorker)
        stampWorker.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Like eRecordStampImageAsync, but the worker receives the court's e-file endorsements and the
    ''' two stamps from GetEfileStampSettings, plus the page count and whiteout choice; indexes 0
    ''' and 1 assume that method returned both stamps.
    ''' </summary>
    Public Sub eFileStampImageAsync(expectedTotalPages As String, whiteout As Boolean)
        If Me.ImageToImprint Is Nothing Then
            Me.AsyncImprintSuccessful = False
            Me.ImprintFinished = True
            Return
        End If

        Me.AsyncImprintSuccessful = False
        Me.AsyncImprintProcessed = False
        Me.ImprintFinished = False
        Dim endorsements As List(Of cEndorsement) = MyBase._GlobalClass.eFileEndorsements(Me.CourtID)
        Dim lFilterStampSettings As List(Of ElvaRo.TiffUtilities.StampSettings) = GetEfileStampSettings(expectedTotalPages, whiteout)

        Dim stampWorker As New ImprintImageBackgroundWorker2(Me, endorsements, lFilterStampSettings(0), lFilterStampSettings(1), MyBase._DB.CurrentUser.PartyID, True, whiteout, expectedTotalPages, MyBase._GlobalClass.Settings.RetainReceivedImageFormat)

        stampWorker.DesktopUseImageWebService = MyBase._GlobalClass.Settings.DesktopUseImageWebService
        stampWorker.ImageWebServiceEndPoint = MyBase._GlobalClass.Settings.ImageWebServiceEndPoint
        stampWorker.StoreImagesInDB = MyBase._GlobalClass.Settings.StoreImagesInDB
        stampWorker.StoredPdfA = MyBase._GlobalClass.Settings.StoreDocumentsAsPdfA
        stampWorker.ImprintStampFirstPageOnly = MyBase._GlobalClass.Settings.ImprintStampFirstPageOnly
        stampWorker.ConnectionString = MyBase._DB.GetConnectionStringFull
        MyBase._GlobalClass.AddWorker(stampWorker)
        stampWorker.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' When True, every DocumentEndorsements read reloads from the database; StampImageAsync sets
    ''' it and this class does not reset it.
    ''' </summary>
    Public Property Stamping As Boolean = False

    ''' <summary>
    ''' The parent case's court, or 0. A cCase parent is used directly; a cEfileDocument parent
    ''' causes a case load through a join on every read; other parents are searched upward with
    ''' GetParentOfType.
    ''' </summary>
    Public ReadOnly Property CourtID As Integer
        Get
            Dim resultCourtID As Integer = 0
            If Me.ParentCollection IsNot Nothing Then
                Dim tCase As cCase = Nothing
                If TypeOf Me.ParentCollection.ParentItem Is cCase Then
                    tCase = TryCast(Me.ParentCollection.ParentItem, cCase)
                ElseIf TypeOf Me.ParentCollection.ParentItem Is cEfileDocument Then
                    tCase = New cCase(_DB_, _GlobalClass)
                    tCase.Load("SELECT TOP 1 c.* FROM tblCase c WITH(NOLOCK) INNER JOIN tblEfile e WITH(NOLOCK) ON c.CaseID=e.CaseID INNER JOIN tblEfileDocument ed WITH(NOLOCK) ON e.EFileID=ed.EfileID WHERE ed.EFileDocumentID=" & CType(Me.ParentCollection.ParentItem, cEfileDocument).EfileDocumentID.ToString)
                Else
                    If Me.ParentCollection.ParentItem IsNot Nothing Then
                        tCase = Me.ParentCollection.ParentItem.GetParentOfType(Of cCase)()
                    End If
                End If
                If tCase IsNot Nothing Then
                    If tCase.CourtType IsNot Nothing Then
                        resultCourtID = tCase.CourtType.CourtID
                    End If
                End If
            End If
            Return resultCourtID
        End Get
    End Property

    ''' <summary>
    ''' Starts the background imprint of normal endorsements and the imprint stamps, or skips pages
    ''' that should not be stamped. A skipped page counts as successful, and ImageToImprint is saved
    ''' as is when no image is stored yet.
    ''' </summary>
    Public Sub StampImageAsync(expectedTotalPages As String, whiteout As Boolean, Optional fileDate As String = "")
        Stamping = True
        Dim endorsements As List(Of cEndorsement) = MyBase._GlobalClass.NormalEndorsements(Me.CourtID)
        Dim isstampfirstpageonly As Boolean = False
        ' isstampfirstpageonly becomes True when some endorsement has a StampFirstPageOnly field
        ' whose value is False.
        For Each e As cEndorsement In endorsements
            If e.FieldExists("StampFirstPageOnly") Then
                If Not e.StampFirstPageOnly Then
                    isstampfirstpageonly = True
                End If
            End If
        Next
        '-- This if clause add for regular stamps only.
        '-- If no imprinter stamps are defined then exit.
        If ((endorsements.Count = 0) OrElse (endorsements.Count > 0 AndAlso Me.DocumentEndorsements.Count = 0)) AndAlso
            MyBase._GlobalClass.Settings.ImprintStampFirstPageOnly AndAlso
            Not isstampfirstpageonly AndAlso
            (Me.PageSequence <> 1 AndAlso Me.PDFPage <= 0 OrElse Me.PDFPage > 1) Then
            'If doc is not first page do not stamp.
            Me.AsyncImprintSuccessful = True
            Me.AsyncImprintProcessed = False
            Me.ImprintFinished = True
            If Me.ImageStream Is Nothing Then
                ' closeStream False keeps ImageToImprint open for a later RollBackImprint.
                Me.SaveImage(Me.ImageToImprint, True, 0, False)
            End If

            Return

        End If
        If Me.FileDate = Nothing AndAlso Me.ImageParent IsNot Nothing AndAlso TypeOf (Me.ImageParent) Is cCaseDocket Then
            ' Assigning through Me.FileDate also sets FiledByUserID to the current user.
            Me.FileDate = DirectCast(Me.ImageParent, cCaseDocket).FileDate ' Change to the FileDate of the case docket not document 
        End If
        ' The settings are built before the ImageToImprint check, so GetStampSettings may already
        ' have filled FileDate even when this call then returns.
        Dim lStampSettings As List(Of ElvaRo.TiffUtilities.StampSettings) = GetStampSettings(expectedTotalPages, whiteout, fileDate)
        If Me.ImageToImprint Is Nothing Then
            Me.AsyncImprintSuccessful = False
            Me.ImprintFinished = True
            Return
        End If

        Me.AsyncImprintSuccessful = False
        Me.AsyncImprintProcessed = False
        Me.ImprintFinished = False
        ' An empty page count goes to the worker because {xx} was already filled inside the stamp
        ' settings.
        Dim stampWorker As New ImprintImageBackgroundWorker2(Me, endorsements, lStampSettings(0), lStampSettings(1), MyBase._DB.CurrentUser.PartyID, True, whiteout, "", MyBase._GlobalClass.Settings.RetainReceivedImageFormat)
        stampWorker.DesktopUseImageWebService = MyBase._GlobalClass.Settings.DesktopUseImageWebService
        stampWorker.ImageWebServiceEndPoint = MyBase._GlobalClass.Settings.ImageWebServiceEndPoint
        stampWorker.StoreImagesInDB = MyBase._GlobalClass.Settings.StoreImagesInDB
        stampWorker.StoredPdfA = MyBase._GlobalClass.Settings.StoreDocumentsAsPdfA
        stampWorker.ImprintStampFirstPageOnly = MyBase._GlobalClass.Settings.ImprintStampFirstPageOnly
        stampWorker.ConnectionString = MyBase._DB.GetConnectionStringFull
        MyBase._GlobalClass.AddWorker(stampWorker)
        stampWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Restores the pre-imprint image by rewinding ImageToImprint and saving it with forced
    ''' overwrite. SaveImage disposes that stream by default, and a disposed MemoryStream reports
    ''' CanSeek False, so a second call returns without doing anything.
    ''' </summary>
    Public Sub RollBackImprint()
        If Me.ImageToImprint Is Nothing Then
            Return
        End If
        If Not Me.ImageToImprint.CanSeek Then
            Return
        End If
        Me.ImageToImprint.Position = 0
        Me.SaveImage(Me.ImageToImprint, True)
    End Sub

    ''' <summary>
    ''' Backed by _asyncSuccess with no lock, unlike ImprintFinished.
    ''' </summary>
    Public Property AsyncImprintSuccessful As Boolean
        Get
            Return Me._asyncSuccess
        End Get
        Set(value As Boolean)
            Me._asyncSuccess = value
        End Set
    End Property

    Public Property AsyncImprintProcessed As Boolean = False

    Private _imprintFinished As Boolean = False
    ''' <summary>
    ''' Guarded by a reader-writer lock because the flag is written and read from different threads
    ''' during async imprints.
    ''' </summary>
    Public Property ImprintFinished As Boolean
        Get
            Try
                Me.ImprintLock.EnterReadLock()
                Return Me._imprintFinished
            Finally
                Me.ImprintLock.ExitReadLock()
            End Try
        End Get
        Set(value As Boolean)
            Try
                Me.ImprintLock.EnterWriteLock()
                Me._imprintFinished = value
            Finally
                Me.ImprintLock.ExitWriteLock()
            End Try
        End Set
    End Property

    Private _imprintLock As ReaderWriterLockSlim = Nothing
    Private ReadOnly Property ImprintLock As ReaderWriterLockSlim
        Get
            If Me._imprintLock Is Nothing Then
                ' SupportsRecursion lets a thread that already holds the lock take it again
                ' without deadlocking.
                Me._imprintLock = New ReaderWriterLockSlim(LockRecursionPolicy.SupportsRecursion)
            End If
            Return Me._imprintLock
        End Get
    End Property

    ''' <summary>
    ''' Returns the e-file top stamp and a disabled page stamp, in that order. Here {date},
    ''' {datetime} and {time} take FileDate, while {currentdate} and its kin take the database time;
    ''' GetStampSettings fills {date} with the current time instead. Example: "Page {x} of {xx}"
    ''' with PageSequence 2 and five siblings gives "Page 2 of 5". Exceptions are swallowed, so
    ''' fewer than two entries can come back.
    ''' </summary>
    Public Function GetEfileStampSettings(expectedtotalpages As String, whiteout As Boolean) As List(Of ElvaRo.TiffUtilities.StampSettings)
        'GetEfileStamps is used for apply stamps to the first page of PDFs generated from OE docketing.
        Dim lResultList As New List(Of ElvaRo.TiffUtilities.StampSettings)
        Try
            'enumerate the stamp setting apply this setting to the filter letter.
            Dim topstampsetting As New ElvaRo.TiffUtilities.StampSettings(ElvaRo.TiffUtilities.StampLocation.Top)

            topstampsetting.Data = MyBase._GlobalClass.Settings.ImprinteFileFormat
            topstampsetting.FontSize = MyBase._GlobalClass.Settings.ImprinteFileFontSize
            ' A font size of 0 or less falls back to 12 points.
            If topstampsetting.FontSize <= 0 Then
                topstampsetting.FontSize = 12
            End If
            topstampsetting.xLoc = MyBase._GlobalClass.Settings.ImprinteFileXLoc
            topstampsetting.yLoc = MyBase._GlobalClass.Settings.ImprinteFileYLoc
            ' The e-file stamp goes on every page only when eFileImprintEveryPage is set.
            topstampsetting.StampFirstPageOnly = Not MyBase._GlobalClass.Settings.eFileImprintEveryPage
            ' Blankness is tested on the raw format, before placeholders are replaced.
            If String.IsNullOrWhiteSpace(topstampsetting.Data) Then
                topstampsetting.Enabled = False
            End If

            Dim customTopStampLocation As String = MyBase._GlobalClass.Settings.CustomTopStampLocation
            If Not String.IsNullOrEmpty(customTopStampLocation) Then
                Dim StampLocation As ElvaRo.TiffUtilities.StampLocation
                ' TryParse is case-sensitive here; a name that is not a StampLocation member
                ' leaves the location as it is.
                If [Enum].TryParse(Of ElvaRo.TiffUtilities.StampLocation)(customTopStampLocation, StampLocation) Then topstampsetting.Location = StampLocation
            End If

            lResultList.Add(topstampsetting)

            Dim pagestampsetting As New ElvaRo.TiffUtilities.StampSettings(ElvaRo.TiffUtilities.StampLocation.Bottom)
            pagestampsetting.Data = String.Empty
            pagestampsetting.Enabled = False
            lResultList.Add(pagestampsetting)

            Dim currentDate As Date = MyBase._DB.GetCurrentDateTime
            topstampsetting.Data = topstampsetting.Data.Replace("{currentdate}", currentDate.ToString("MM/dd/yyyy"))
            topstampsetting.Data = topstampsetting.Data.Replace("{currentdatetime}", currentDate.ToString("MM/dd/yyyy hh:mm tt"))
            topstampsetting.Data = topstampsetting.Data.Replace("{currenttime}", currentDate.ToString("hh:mm tt"))

            topstampsetting.Data = topstampsetting.Data.Replace("{date}", Me.FileDate.ToString("MM/dd/yyyy"))
            topstampsetting.Data = topstampsetting.Data.Replace("{datetime}", Me.FileDate.ToString("MM/dd/yyyy hh:mm tt"))
            topstampsetting.Data = topstampsetting.Data.Replace("{time}", Me.FileDate.ToString("hh:mm tt"))
            topstampsetting.Data = topstampsetting.Data.Replace("{x}", Convert.ToString(Me.PageSequence))
            topstampsetting.Data = topstampsetting.Data.Replace("{filedate}", Me.FileDate.ToString("MM/dd/yyyy"))
            topstampsetting.Data = topstampsetting.Data.Replace("{filedatetime}", Me.FileDate.ToString("MM/dd/yyyy hh:mm tt"))


            If Me.ParentDocuments IsNot Nothing Then
                topstampsetting.Data = topstampsetting.Data.Replace("{xx}", Me.ParentDocuments.Count().ToString)
            Else
                ' Without a parent collection the caller's expected total stands in for the
                ' sibling count.
                topstampsetting.Data = topstampsetting.Data.Replace("{xx}", expectedtotalpages)
            End If

            If whiteout Then
                topstampsetting.WhiteOut = True
                pagestampsetting.WhiteOut = True
            End If

            ' A case number already known from scan batching wins over walking the parents.
            If Me.ScanBatch_CaseNumber.Length > 0 Then
                topstampsetting.Data = topstampsetting.Data.Replace("{case}", Me.ScanBatch_CaseNumber)
                pagestampsetting.Data = pagestampsetting.Data.Replace("{case}", Me.ScanBatch_CaseNumber)
            Else
                Dim tObj As FENRIZABaseClassItem = Me

                Dim i2 As Integer = 0
                ' The walk goes up at most 15 levels or until a tblCase item or the top; an item
                ' that ends the walk as tblEfile is also accepted as having a CaseNumber field.
                While String.Compare(tObj.GetTableName, "tblcase", True) <> 0
                    i2 += 1
                    If tObj.ParentCollection IsNot Nothing AndAlso
                        tObj.ParentCollection.ParentItem IsNot Nothing Then
                        tObj = tObj.ParentCollection.ParentItem
                    Else
                        Exit While
                    End If
                    If i2 = 15 Then
                        Exit While
                    End If
                End While

                If Not tObj Is Nothing AndAlso
                    (String.Compare(tObj.GetTableName, "tblcase", True) = 0 OrElse
                     String.Compare(tObj.GetTableName, "tblefile", True) = 0) Then

                    topstampsetting.Data = topstampsetting.Data.Replace("{case}", ElvaRo.Conversion.CStrFromObj(tObj.FieldByName("CaseNumber")))
                    pagestampsetting.Data = pagestampsetting.Data.Replace("{case}", ElvaRo.Conversion.CStrFromObj(tObj.FieldByName("CaseNumber")))
                Else
                    topstampsetting.Data = topstampsetting.Data.Replace("{case}", String.Empty)
                    pagestampsetting.Data = pagestampsetting.Data.Replace("{case}", String.Empty)
                    'Handles the blank case num
                End If
            End If
            If Not Me.ImageParent Is Nothing Then
                If TypeOf Me.ImageParent Is cEfileDocument Then
                    ' An e-file parent only holds the docket ID, so the docket is loaded to read
                    ' its sequence number; a docket ID that loads nothing leaves {din} unreplaced.
                    Using cdocket As New cCaseDocket
                        cdocket.Load(TryCast(Me.ImageParent, cEfileDocument).CaseDocketID)
                        If cdocket.CaseDocketID > 0 Then
                            topstampsetting.Data = topstampsetting.Data.Replace("{din}", cdocket.CCISSequenceNumber.ToString)
                            topstampsetting.Data = topstampsetting.Data.Replace("{ccissequencenumber}", cdocket.CCISSequenceNumber.ToString)
                            pagestampsetting.Data = pagestampsetting.Data.Replace("{din}", cdocket.CCISSequenceNumber.ToString)
                            pagestampsetting.Data = pagestampsetting.Data.Replace("{ccissequencenumber}", cdocket.CCISSequenceNumber.ToString)
                        End If
                    End Using
                ElseIf TypeOf Me.ImageParent Is cCaseDocket Then
                    topstampsetting.Data = topstampsetting.Data.Replace("{din}", CType(Me.ImageParent, cCaseDocket).CCISSequenceNumber.ToString)
                    topstampsetting.Data = topstampsetting.Data.Replace("{ccissequencenumber}", CType(Me.ImageParent, cCaseDocket).CCISSequenceNumber.ToString)
                    pagestampsetting.Data = pagestampsetting.Data.Replace("{din}", CType(Me.ImageParent, cCaseDocket).CCISSequenceNumber.ToString)
                    pagestampsetting.Data = pagestampsetting.Data.Replace("{ccissequencenumber}", CType(Me.ImageParent, cCaseDocket).CCISSequenceNumber.ToString)
                End If
            End If

        Catch
        End Try
        Return lResultList
    End Function

    ''' <summary>
    ''' Fills placeholders in endorsement text. {date}, {datetime} and {time} use the database time,
    ''' or FileDate when bUseOldFileDate is True; {filedate} uses the stored file date. For PDFs {x}
    ''' and {xx} are left for ApplyEndorsements to fill per page. Example: TIFF page 3 with expected
    ''' total "7" turns "Page {x} of {xx}" into "Page 3 of 7". Errors are swallowed and the partly
    ''' filled text returned.
    ''' </summary>
    Public Function FormatEndorsementStampText(ByVal startText As String, ByVal expectedtotalpages As String,
                                               Optional ByVal pFileDate As String = "", Optional ByVal bUseOldFileDate As Boolean = False) As String

        Dim resultText As String = startText

        Try
            ' A missing file date is taken from a docket or scan batch parent through MyBase, so
            ' FiledByUserID is not changed.
            If MyBase.FileDate = Nothing AndAlso Me.ImageParent IsNot Nothing Then
                If TypeOf Me.ImageParent Is cCaseDocket Then
                    MyBase.FileDate = CType(Me.ImageParent, cCaseDocket).FileDate
                ElseIf TypeOf Me.ImageParent Is cScanBatch Then
                    MyBase.FileDate = CType(Me.ImageParent, cScanBatch).FileDate
                End If
            End If

            Dim cutOffDate As Date = Nothing
            If bUseOldFileDate Then
                cutOffDate = Me.FileDate
            Else
                cutOffDate = Me._GlobalClass.Database.GetCurrentDateTime
            End If

            resultText = resultText.Replace("{date}", cutOffDate.ToString("MM/dd/yyyy"))
            resultText = resultText.Replace("{datetime}", cutOffDate.ToString("MM/dd/yyyy hh:mm tt"))
            resultText = resultText.Replace("{time}", cutOffDate.ToString("hh:mm tt"))

            If Me.eDocumentExtension <> eImageType.PDF Then
                resultText = resultText.Replace("{x}", Convert.ToString(Me.PageSequence))
                ' Without an expected total, the sibling count from Count(1) is tried first, then
                ' the docket's DocumentCount; with neither, {xx} becomes empty.
                If expectedtotalpages.Trim.Length = 0 Then
                    Dim totalPageCount As Integer = 0
                    If Me.ParentDocuments IsNot Nothing AndAlso Me.ParentDocuments.Count() > 0 Then
                        totalPageCount = Me.ParentDocuments.Count(1)
                    ElseIf Me.ImageParent IsNot Nothing Then
                        Dim cdocket As cCaseDocket = TryCast(Me.ImageParent, cCaseDocket)
                        If cdocket IsNot Nothing AndAlso
                            cdocket.DocumentCount > 0 Then
                            totalPageCount = cdocket.DocumentCount
                        End If
                    End If
                    resultText = resultText.Replace("{xx}", If(totalPageCount > 0, Convert.ToString(totalPageCount), String.Empty))
                Else
                    resultText = resultText.Replace("{xx}", expectedtotalpages)
                End If
            End If
            resultText = resultText.Replace("{filedate}", Me._FileDate.ToString("MM/dd/yyyy"))
            resultText = resultText.Replace("{filedatetime}", Me._FileDate.ToString("MM/dd/yyyy hh:mm tt"))

            If Not Me.ImageParent Is Nothing Then
                If TypeOf Me.ImageParent Is cCaseDocket Then
                    resultText = resultText.Replace("{din}", CType(Me.ImageParent, cCaseDocket).CCISSequenceNumber.ToString)
                    resultText = resultText.Replace("{ccissequencenumber}", CType(Me.ImageParent, cCaseDocket).CCISSequenceNumber.ToString)
                ElseIf TypeOf Me.ImageParent Is cEfileDocument Then
                    Using cdocket As New cCaseDocket
                        cdocket.Load(TryCast(Me.ImageParent, cEfileDocument).CaseDocketID)
                        If cdocket.CCISSequenceNumber > 0 Then
                            resultText = resultText.Replace("{din}", cdocket.CCISSequenceNumber.ToString)
                            resultText = resultText.Replace("{ccissequencenumber}", cdocket.CCISSequenceNumber.ToString)
                        End If
                    End Using
                End If
            End If
            ' Only a docket whose ImageParent is a case can supply a warrant number, through the
            ' process action matched by the docket's SourceTableID.
            If resultText.Contains("{warrantnumber}") Then
                'only cases have warrant numbers
                If Not Me.ImageParent Is Nothing AndAlso TypeOf Me.ImageParent Is cCaseDocket Then
                    Dim cdocket As cCaseDocket = DirectCast(Me.ImageParent, cCaseDocket)
                    If Not cdocket.ImageParent Is Nothing AndAlso TypeOf cdocket.ImageParent Is cCase Then
                        Dim warrantCase As cCase = DirectCast(cdocket.ImageParent, cCase)
                        If Not warrantCase.CaseProcessActions Is Nothing Then
                            Dim caseprocessaction As cCaseProcessAction = warrantCase.CaseProcessActions.GetByID(cdocket.SourceTableID)
                            If Not caseprocessaction Is Nothing Then
                                resultText = resultText.Replace("{warrantnumber}", caseprocessaction.WarrantNumber)
                            End If
                        End If
                    End If
                End If

            End If

            If Me.ScanBatch_CaseNumber.Length > 0 Then
                resultText = resultText.Replace("{case}", Me.ScanBatch_CaseNumber)
            Else
                Dim tObj As FENRIZABaseClassItem = Me

                Dim i2 As Integer = 0
                ' The walk goes up at most 10 levels here, fewer than the 15 in
                ' GetEfileStampSettings.
                While String.Compare(tObj.GetTableName, "tblcase", True) <> 0
                    i2 += 1
                    If tObj.ParentCollection IsNot Nothing AndAlso
                        tObj.ParentCollection.ParentItem IsNot Nothing Then
                        tObj = tObj.ParentCollection.ParentItem
                    Else
                        Exit While
                    End If
                    If i2 = 10 Then
                        Exit While
                    End If
                End While
                If Not tObj Is Nothing AndAlso
                    (String.Compare(tObj.GetTableName, "tblcase", True) = 0 OrElse
                     String.Compare(tObj.GetTableName, "tblefile", True) = 0) Then
                    resultText = resultText.Replace("{case}", ElvaRo.Conversion.CStrFromObj(tObj.FieldByName("CaseNumber")))
                    ' Text still holding "{{" after simple replacement goes through FENRIZAParser
                    ' with the case or e-file item as owner; a parse error or exception leaves the
                    ' text as it was.
                    If resultText.Contains("{{") Then
                        Dim parsedText As String = String.Empty
                        Dim pError As Boolean = False
                        Using parser As New ElvaRo.FENRIZAParser(False, False)
                            parser.OwnerObject = tObj
                            parser.Text = resultText
                            Try
                                parsedText = parser.Run(pError, True)
                                If Not pError Then resultText = parsedText
                            Catch ex As Exception
                                Dim i As Integer = 0
                            End Try
                        End Using
                    End If
                Else
                    ' The CaseID fallback fetches the case number once and caches it in
                    ' ScanBatch_CaseNumber, so later calls take the shortcut at the top.
                    If Not Me.ParentCollection Is Nothing AndAlso
                        Not Me.ParentCollection.ParentItem Is Nothing AndAlso
                        Me.ParentCollection.ParentItem.FieldExists("CaseID") AndAlso
                        ElvaRo.Conversion.CIntFromObj(Me.ParentCollection.ParentItem.FieldByName("CaseID")) > 0 Then
                        'Handles the case of a scan batch scan which has not been fully deployed to the file system and thus has a blank case num
                        Me.ScanBatch_CaseNumber = cCase.CaseNumberFromCaseID(ElvaRo.Conversion.CIntFromObj(Me.ParentCollection.ParentItem.FieldByName("CaseID")))
                        resultText = resultText.Replace("{case}", Me.ScanBatch_CaseNumber)
                    Else
                        resultText = resultText.Replace("{case}", String.Empty)
                    End If
                    'Handles the blank case num
                End If
            End If


        Catch
        End Try

        Return resultText

    End Function

    ''' <summary>
    ''' Stamps one endorsement onto the active image through AnnotateStamp and saves the result with
    ''' forced overwrite. The IsPDF and PDFPage keys are written into the shared settings list, so
    ''' the same list carries the current page into each later call. Non-PDF output is recompressed
    ''' through TiffUtilities first.
    ''' </summary>
    Private Sub StampAndSaveBytes(e As cEndorsement, eSettings As SortedList(Of String, String), page As Integer)

        Dim sa As New AnnotateStamp()

        Dim imageBytes() As Byte = Nothing 'Current or Original which ever one is being stamped
        Dim sourceBytes() As Byte = Nothing
        Dim annotateImageBytes() As Byte = Nothing
        If sourceBytes IsNot Nothing Then
            Array.Resize(sourceBytes, 0)
            sourceBytes = Nothing
        End If

        If imageBytes IsNot Nothing Then
            sourceBytes = imageBytes
        Else
            If TypeOf Me.ImageStream Is MemoryStream Then
                sourceBytes = DirectCast(Me.ImageStream, MemoryStream).ToArray
            Else
                Using ms As MemoryStream = CreateMemoryStream(Me.ImageStream)
                    sourceBytes = ms.ToArray
                End Using
            End If

            sourceBytes = Me.DocumentBytes
        End If

        ' A party-linked endorsement also places that party's image as part of the stamp.
        If e.AnnotationImagePartyID > 0 Then  'GetAnnotation Image from party
            annotateImageBytes = GetAnnotationImage(e)
        End If

        If eSettings.ContainsKey("IsPDF") Then
            eSettings("IsPDF") = (Me.eDocumentExtension = eImageType.PDF).ToString()
        Else
            eSettings.Add("IsPDF", (Me.eDocumentExtension = eImageType.PDF).ToString())
        End If

        If eSettings.ContainsKey("PDFPage") Then
            eSettings("PDFPage") = page.ToString()
        Else
            eSettings.Add("PDFPage", page.ToString())
        End If

        ' Stamp the image
        If annotateImageBytes IsNot Nothing Then
            imageBytes = sa.Stamp(sourceBytes, eSettings, annotateImageBytes)
        Else
            imageBytes = sa.Stamp(sourceBytes, eSettings)
        End If

        ' A Nothing result from the stamper leaves the stored image unchanged.
        If imageBytes IsNot Nothing Then
            Using ms As MemoryStream = New MemoryStream(imageBytes)
                If Me.eDocumentExtension <> eImageType.PDF Then
                    SaveImage(ElvaRo.TiffUtilities.SaveSourceStreamAsStreamWithCompression_AsyncSafe(ms, MyBase._GlobalClass.Settings.RetainReceivedImageFormat), True, 0, True)
                Else
                    SaveImage(ms, True, 0, True)
                End If
            End Using
        End If

        If imageBytes IsNot Nothing Then
            Array.Resize(imageBytes, 0)
            imageBytes = Nothing
        End If

    End Sub

    ''' <summary>
    ''' For each endorsement and each page, stamps and records the endorsement unless a row for that
    ''' endorsement and page already exists. PDFs are tracked per page, other types as page 0.
    ''' Example: a three-page PDF gets up to three stamping passes and rows for pages 1 to 3. With
    ''' removed True only the active image is restamped. Ends with ImageStamped set from the row
    ''' count and a record save.
    ''' </summary>
    Public Sub ApplyEndorsements(endorsements As List(Of cEndorsement), Optional removed As Boolean = False)
        If endorsements IsNot Nothing AndAlso endorsements.Count > 0 Then

            Me.DocumentEndorsements.Refresh()
            For Each endorse In endorsements
                ' A document with PageCount 0 is treated as one page. First-page-only
                ' endorsements go only on page 1 of the document whose PageSequence is 1.
                For j = 1 To If(Me.PageCount = 0, 1, PageCount)
                    'apply the stamp to the page

                    If endorse.StampFirstPageOnly AndAlso (Me.PageSequence <> 1 OrElse j > 1) Then
                        'skip stampfirstonly endorsement for subsequent pages
                        Continue For
                    End If

                    ' The duplicate check matches the definition's ID and page: page j for PDFs, 0
                    ' otherwise.
                    Dim existingStamp As cDocumentEndorsement = DocumentEndorsements.Where(Function(x) x.EndorsementID = endorse.ID AndAlso
                               x.Page = If(eDocumentExtension = eImageType.PDF, j, 0)).FirstOrDefault
                    If Not existingStamp Is Nothing Then
                        Continue For 'skip if exists
                    End If

                    ' Text is formatted once per page with no expected total, so the sibling count
                    ' or docket count fills {xx} for non-PDF documents.
                    Dim sText As String = Me.FormatEndorsementStampText(endorse.EndorsementText, String.Empty)
                    Dim eSettings = endorse.GetEndorsementSettings(sText, MyBase._GlobalClass.Settings.RetainReceivedImageFormat, False)
                    '-- If we are removing endorsements, just pass through and change the AddWhitespaceToPage field to true.
                    If removed Then
                        ' With removed True the stamp is applied only to whichever image the
                        ' access type currently selects.
                        StampAndSaveBytes(endorse, eSettings, j)
                    Else
                        'Else apply the stamps and save the image.
                        If Me.HasOriginalImage Then
                            ' Each image is stamped under its own access type, and the type is set
                            ' back to Current between the two.
                            Me.ImageAccessType = eImageAccessType.Original
                            StampAndSaveBytes(endorse, eSettings, j)
                            Me.ImageAccessType = eImageAccessType.Current
                        End If
                        If Me.HasCurrentImage Then
                            Me.ImageAccessType = eImageAccessType.Current
                            StampAndSaveBytes(endorse, eSettings, j)
                        End If
                    End If

                    'add endorsement to documentEndorsement table
                    If eDocumentExtension = eImageType.PDF Then
                        ' PDF rows get the page number and PageCount placed into the text with
                        ' ReplaceAnnotationPageNumbers, filling what FormatEndorsementStampText
                        ' left for PDFs.
                        AddEndorsement(endorse, Annotation.ReplaceAnnotationPageNumbers(sText, j, PageCount), j)
                    Else
                        AddEndorsement(endorse, sText)
                    End If

                Next
            Next

            ' ImageStamped reflects whether any endorsement rows exist on this document after the
            ' loop.
            Me.ImageStamped = Me.DocumentEndorsements.Items.Count > 0
            Save()
        End If
    End Sub

    ''' <summary>
    ''' Creates, fills and saves one endorsement row straight away, independent of the document's
    ''' own save.
    ''' </summary>
    Public Sub AddEndorsement(e As cEndorsement, sEndorsementText As String, Optional page As Integer = 0)
        Dim dEndorsement As cDocumentEndorsement = Me.DocumentEndorsements.CreateNew()
        dEndorsement.EndorsementID = e.EndorsementID
        dEndorsement.DocumentID = Me.DocumentID
        dEndorsement.Page = page
        dEndorsement.SetFieldsFromEndorsement(e, sEndorsementText)
        dEndorsement.Save()
    End Sub

    ''' <summary>
    ''' Takes the first document of the first image group of the endorsement's party. A missing
    ''' party or no images gives Nothing, and the stamp is then drawn without an image.
    ''' </summary>
    Private Function GetAnnotationImage(endorse As cEndorsement) As Byte()

        If endorse.AnnotationImagePartyID > 0 Then
            Dim oParty As New cParty(GlobalClass.Database,
                                     MyBase._GlobalClass)
            oParty.Load(endorse.AnnotationImagePartyID)

            If oParty.ID <= 0 Then
                Return Nothing
            End If

            If oParty.PartyImages.Count > 0 AndAlso
                oParty.PartyImages.Items(0).Item(0).Count > 0 Then

                Return oParty.PartyImages.Items(0).Item(0).Items(0).DocumentBytes
            End If

        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' With no list given, the normal endorsements for this document's court are used.
    ''' </summary>
    Public Sub ApplyNormalEndorsements(Optional normalEndorsements As List(Of cEndorsement) = Nothing, Optional removed As Boolean = False)

        If normalEndorsements Is Nothing Then

            normalEndorsements = MyBase._GlobalClass.NormalEndorsements(Me.CourtID)
        End If

        ApplyEndorsements(normalEndorsements, removed)

    End Sub

    ''' <summary>
    ''' Returns the top imprint stamp and the page-number stamp, in that order. A blank imprint
    ''' format becomes "Filed Date: {filedatetime}". {date}, {datetime} and {time} take the database
    ''' time unless bUseOldFileDate is True, and {filedate} takes the stored file date. Exceptions
    ''' are swallowed, so fewer than two entries can come back.
    ''' </summary>
    Public Function GetStampSettings(expectedtotalpages As String, whiteout As Boolean, Optional pFileDate As String = "", Optional bUseOldFileDate As Boolean = False) As List(Of ElvaRo.TiffUtilities.StampSettings)
        'GetStamps is used for apply stamps to the first page of eviction orders generated from OE docketing, scanbatch orders.
        Dim lResultList As New List(Of ElvaRo.TiffUtilities.StampSettings)
        Try
            'enumerate the stamp setting apply this setting to the filter letter.
            Dim topstampsetting As New ElvaRo.TiffUtilities.StampSettings(ElvaRo.TiffUtilities.StampLocation.Top)

            'Ordinary Stamping Method
            topstampsetting.Data = MyBase._GlobalClass.Settings.ImprintFormat
            topstampsetting.FontSize = MyBase._GlobalClass.Settings.ImprintFontSize
            ' A font size of 0 or less falls back to 12 points, for both stamps.
            If topstampsetting.FontSize <= 0 Then
                topstampsetting.FontSize = 12
            End If
            topstampsetting.xLoc = MyBase._GlobalClass.Settings.ImprintXLoc
            topstampsetting.yLoc = MyBase._GlobalClass.Settings.ImprintYLoc
            topstampsetting.StampFirstPageOnly = MyBase._GlobalClass.Settings.ImprintStampFirstPageOnly

            Dim customTopStampLocation As String = MyBase._GlobalClass.Settings.CustomTopStampLocation
            If Not String.IsNullOrEmpty(customTopStampLocation) Then
                Dim StampLocation As ElvaRo.TiffUtilities.StampLocation
                If [Enum].TryParse(Of ElvaRo.TiffUtilities.StampLocation)(customTopStampLocation, StampLocation) Then topstampsetting.Location = StampLocation
            End If
            lResultList.Add(topstampsetting)

            Dim pagestampsetting As New ElvaRo.TiffUtilities.StampSettings(ElvaRo.TiffUtilities.StampLocation.Bottom)
            ' Without the ImprintPageNumber setting the page stamp is returned disabled with empty
            ' text.
            If MyBase._GlobalClass.Settings.ImprintPageNumber Then
                'Ordinary Stamping Method
                pagestampsetting.FontSize = MyBase._GlobalClass.Settings.ImprintFontSize
                If pagestampsetting.FontSize <= 0 Then
                    pagestampsetting.FontSize = 12
                End If
                pagestampsetting.xLoc = MyBase._GlobalClass.Settings.ImprintPageNumXLoc
                pagestampsetting.yLoc = MyBase._GlobalClass.Settings.ImprintPageNumYLoc
                pagestampsetting.Data = MyBase._GlobalClass.Settings.ImprintPageNumFormat
                pagestampsetting.StampFirstPageOnly = MyBase._GlobalClass.Settings.ImprintStampFirstPageOnly


            Else
                pagestampsetting.Data = String.Empty
                pagestampsetting.Enabled = False
            End If
            If whiteout Then
                topstampsetting.WhiteOut = True
                pagestampsetting.WhiteOut = True
            End If
            lResultList.Add(pagestampsetting)

            If topstampsetting.Data = String.Empty Then
                topstampsetting.Data = "Filed Date: {filedatetime}"
            End If

            ' A missing file date comes from pFileDate when one is given, else from CreateDate,
            ' set through MyBase so FiledByUserID stays as it is. In VB a Nothing string equals
            ' "", so passing Nothing also picks CreateDate.
            If MyBase.FileDate = Nothing Then
                If pFileDate = "" Then
                    MyBase.FileDate = MyBase.CreateDate
                Else
                    MyBase.FileDate = ElvaRo.Conversion.CDateFromObj(pFileDate)
                End If
            End If

            Dim cutOffDate As Date = Nothing
            If bUseOldFileDate Then
                cutOffDate = Me.FileDate
            Else
                cutOffDate = Me._GlobalClass.Database.GetCurrentDateTime
            End If

            topstampsetting.Data = topstampsetting.Data.Replace("{date}", cutOffDate.ToString("MM/dd/yyyy"))
            topstampsetting.Data = topstampsetting.Data.Replace("{datetime}", cutOffDate.ToString("MM/dd/yyyy hh:mm tt"))
            topstampsetting.Data = topstampsetting.Data.Replace("{time}", cutOffDate.ToString("hh:mm tt"))
            topstampsetting.Data = topstampsetting.Data.Replace("{x}", Convert.ToString(Me.PageSequence))

            pagestampsetting.Data = pagestampsetting.Data.Replace("{date}", cutOffDate.ToString("MM/dd/yyyy"))
            pagestampsetting.Data = pagestampsetting.Data.Replace("{datetime}", cutOffDate.ToString("MM/dd/yyyy hh:mm tt"))
            pagestampsetting.Data = pagestampsetting.Data.Replace("{time}", cutOffDate.ToString("hh:mm tt"))
            pagestampsetting.Data = pagestampsetting.Data.Replace("{x}", Convert.ToString(Me.PageSequence))

            If TypeOf Me.ImageParent Is cCaseDocket Then
                topstampsetting.Data = topstampsetting.Data.Replace("{din}", CType(Me.ImageParent, cCaseDocket).CCISSequenceNumber.ToString)
                topstampsetting.Data = topstampsetting.Data.Replace("{ccissequencenumber}", CType(Me.ImageParent, cCaseDocket).CCISSequenceNumber.ToString)
                pagestampsetting.Data = pagestampsetting.Data.Replace("{din}", CType(Me.ImageParent, cCaseDocket).CCISSequenceNumber.ToString)
                pagestampsetting.Data = pagestampsetting.Data.Replace("{ccissequencenumber}", CType(Me.ImageParent, cCaseDocket).CCISSequenceNumber.ToString)
            End If

            ' Without an expected total, {xx} takes the sibling count from Count(1), or empty text
            ' when there are no siblings.
            If expectedtotalpages.Trim.Length = 0 Then
                topstampsetting.Data = topstampsetting.Data.Replace("{xx}", If(Not Me.ParentDocuments Is Nothing AndAlso Me.ParentDocuments.Count() > 0, Convert.ToString(Me.ParentDocuments.Count(1)), String.Empty))
                pagestampsetting.Data = pagestampsetting.Data.Replace("{xx}", If(Not Me.ParentDocuments Is Nothing AndAlso Me.ParentDocuments.Count() > 0, Convert.ToString(Me.ParentDocuments.Count(1)), String.Empty))
            Else
                topstampsetting.Data = topstampsetting.Data.Replace("{xx}", expectedtotalpages)
                pagestampsetting.Data = pagestampsetting.Data.Replace("{xx}", expectedtotalpages)
            End If

            topstampsetting.Data = topstampsetting.Data.Replace("{filedate}", Me._FileDate.ToString("MM/dd/yyyy"))
            topstampsetting.Data = topstampsetting.Data.Replace("{filedatetime}", Me._FileDate.ToString("MM/dd/yyyy hh:mm tt"))
            pagestampsetting.Data = pagestampsetting.Data.Replace("{filedate}", Me._FileDate.ToString("MM/dd/yyyy"))
            pagestampsetting.Data = pagestampsetting.Data.Replace("{filedatetime}", Me._FileDate.ToString("MM/dd/yyyy hh:mm tt"))

            If Me.ScanBatch_CaseNumber.Length > 0 Then
                topstampsetting.Data = topstampsetting.Data.Replace("{case}", Me.ScanBatch_CaseNumber)
                pagestampsetting.Data = pagestampsetting.Data.Replace("{case}", Me.ScanBatch_CaseNumber)
            Else
                Dim tObj As FENRIZABaseClassItem = Me
                Dim i2 As Integer = 0
                ' The walk goes up at most 10 levels; unlike GetEfileStampSettings, only a tblCase
                ' item supplies the case number here.
                While String.Compare(tObj.GetTableName, "tblcase", True) <> 0
                    i2 += 1
                    If tObj.ParentCollection IsNot Nothing AndAlso
                        tObj.ParentCollection.ParentItem IsNot Nothing Then
                        tObj = tObj.ParentCollection.ParentItem
                    Else
                        Exit While
                    End If
                    If i2 = 10 Then
                        Exit While
                    End If
                End While
                If Not tObj Is Nothing AndAlso
                    String.Compare(tObj.GetTableName, "tblcase", True) = 0 Then
                    topstampsetting.Data = topstampsetting.Data.Replace("{case}", ElvaRo.Conversion.CStrFromObj(tObj.FieldByName("CaseNumber")))
                    pagestampsetting.Data = pagestampsetting.Data.Replace("{case}", ElvaRo.Conversion.CStrFromObj(tObj.FieldByName("CaseNumber")))
                Else
                    If Not Me.ParentCollection Is Nothing AndAlso
                        Not Me.ParentCollection.ParentItem Is Nothing AndAlso
                        Me.ParentCollection.ParentItem.FieldExists("CaseID") AndAlso
                        ElvaRo.Conversion.CIntFromObj(Me.ParentCollection.ParentItem.FieldByName("CaseID")) > 0 Then

                        'Handles the case of a scan batch scan which has not been fully deployed to the file system and thus has a blank case num
                        Me.ScanBatch_CaseNumber = cCase.CaseNumberFromCaseID(ElvaRo.Conversion.CIntFromObj(Me.ParentCollection.ParentItem.FieldByName("CaseID")))
                        topstampsetting.Data = topstampsetting.Data.Replace("{case}", Me.ScanBatch_CaseNumber)
                        pagestampsetting.Data = pagestampsetting.Data.Replace("{case}", Me.ScanBatch_CaseNumber)
                    Else
                        topstampsetting.Data = topstampsetting.Data.Replace("{case}", String.Empty)
                        pagestampsetting.Data = pagestampsetting.Data.Replace("{case}", String.Empty)
                    End If
                    'Handles the blank case num
                End If
            End If

        Catch
        End Try
        Return lResultList
    End Function

#Region "Batch Scanning"
    ''' <summary>
    ''' Case number for documents whose case is not reachable through parents; when empty, the stamp
    ''' methods fill it from the parent's CaseID and reuse it afterwards.
    ''' </summary>
    Public Property ScanBatch_CaseNumber As String = String.Empty


#End Region

    ''' <summary>
    ''' Raises the PreviouslyStamped latch whenever ImageStamped becomes True.
    ''' </summary>
    Private Sub cDocument_ImageStampedChanged(sender As Object, e As EventArgs) Handles Me.ImageStampedChanged
        If MyBase.ImageStamped Then
            Me.PreviouslyStamped = MyBase.ImageStamped
        End If
    End Sub

    ''' <summary>
    ''' Rewrites one image through the normal save path: its bytes go to a temp file, the stored
    ''' image is deleted, and the file is saved back with forced overwrite, so SetImagePath can
    ''' place it at a new path. Nothing happens when that image does not exist. Nothing in
    ''' DocumentBytes makes WriteAllBytes throw before DeleteImage runs, so the image is kept.
    ''' </summary>
    Public Sub DeleteAndResaveImageForAccessType(accessType As eImageAccessType)
        Dim oldImageAccessType = Me.ImageAccessType
        If accessType = eImageAccessType.Current AndAlso
                Not Me.HasCurrentImage Then
            Return ' don't need to do anything if there is no image.
        End If
        If accessType = eImageAccessType.Original AndAlso
             Not Me.HasOriginalImage Then
            Return ' don't need to do anything if there is no image.
        End If

        Dim path As String = IO.Path.Combine(System.IO.Path.GetTempPath, System.IO.Path.GetRandomFileName)
        Try
            Me.ImageAccessType = accessType
            System.IO.File.WriteAllBytes(path, Me.DocumentBytes)
            Me.DeleteImage()
            ' The third argument is closeStream, so the FileStream opened from the temp file is
            ' closed before the Finally deletes it.
            Me.SaveImage(path, True, True)
        Finally
            Try
                System.IO.File.Delete(path)
            Catch
            End Try
            ' The Finally deletes the temp file and restores the access type even when the delete
            ' or save throws.
            Me.ImageAccessType = oldImageAccessType
        End Try
    End Sub

    ''' <summary>
    ''' Current first, then original, each through DeleteAndResaveImageForAccessType.
    ''' </summary>
    Public Sub DeleteAndResaveImage()
        DeleteAndResaveImageForAccessType(eImageAccessType.Current)
        DeleteAndResaveImageForAccessType(eImageAccessType.Original)
    End Sub

    ''' <summary>
    ''' Writes the cached or freshly loaded bytes back with forced overwrite; the path is recomputed
    ''' by SetImagePath on the way. Missing or empty bytes do nothing.
    ''' </summary>
    Public Sub ResaveImage()
        If Me.DocumentBytes Is Nothing OrElse
            Me.DocumentBytes.Length = 0 Then Return
        Using ms As New System.IO.MemoryStream(Me.DocumentBytes)
            Me.SaveImage(ms, True)
        End Using
    End Sub

    ''' <summary>
    ''' Moves the current file to DocumentShare plus newDocumentPath, only for file storage without
    ''' the web service; otherwise False. Up to 11 rounds copy and then check the target; the first
    ''' round that finds the target updates DocumentPath, saves the record and tries up to 11 times
    ''' to delete the old file, ignoring failures.
    ''' </summary>
    Public Function MoveImageAtDisk(newDocumentPath As String) As Boolean
        'Returns false if the operation was at all unsuccessful.
        Dim bSuccess As Boolean = False
        If Not MyBase._GlobalClass.Settings.StoreImagesInDB Then
            If Not MyBase._GlobalClass.Settings.DesktopUseImageWebService Then

                For i As Integer = 0 To 10
                    'Move image at disk
                    Try
                        ' File.Copy fails when the target exists, but the existence check below
                        ' still succeeds, so a target already present counts as moved.
                        System.IO.File.Copy(Me.DocumentFullPath, Me.DocumentShare & newDocumentPath)
                    Catch
                    End Try
                    Try
                        If System.IO.File.Exists(Me.DocumentShare & newDocumentPath) Then
                            Dim oldDocumentPath = Me.DocumentPath
                            Me.DocumentPath = newDocumentPath
                            Me.Save()
                            bSuccess = True
                            For j As Integer = 0 To 10
                                Try
                                    System.IO.File.Delete(Me.DocumentShare & oldDocumentPath)
                                Catch
                                End Try
                                Try
                                    If Not System.IO.File.Exists(Me.DocumentShare & oldDocumentPath) Then Exit For
                                Catch
                                End Try
                            Next
                            Exit For
                        End If
                    Catch
                    End Try
                Next
            End If
        End If

        Return bSuccess


    End Function

    ''' <summary>
    ''' Takes the PDF bytes, merged from siblings when GetDocumentPDFBytes merges them, converts
    ''' them with UseGhostscriptToPDFA, saves the result over the image with forced overwrite, marks
    ''' OCRed and saves the record.
    ''' </summary>
    Public Sub ApplyOCR_ForPDF_Only()
        Dim pdfaBytes = FENRIZA.[Shared].ImageManipulation.PDFHelper.UseGhostscriptToPDFA(Me.GetDocumentPDFBytes, True, Nothing, False)
        Using documentStream As New System.IO.MemoryStream(pdfaBytes)
            Me.SaveImage(documentStream, True)
            Me.OCRed = True
            Me.Save()
        End Using
        ' Shrinking the local array has no effect on the saved image.
        Array.Resize(pdfaBytes, 0)
        pdfaBytes = Nothing
    End Sub

#End Region

#Region "Events"
    ''' <summary>
    ''' ProgressUpdate is raised from the media-copy thread, so handlers run on that thread and must
    ''' marshal to a UI thread themselves.
    ''' </summary>
    Public Delegate Sub ProgressUpdateEventHandler(ByVal sender As Object, ByVal e As ProgressUpdateEventArgs)

#End Region

#Region "Class Variables"
    ''' <summary>
    ''' Backing field for AsyncImprintSuccessful, read and written without the imprint lock.
    ''' </summary>
    Private _asyncSuccess As Boolean = False
#End Region

End Class
