' Case note document row and collection classes, where the row stores its attached files through
' IImageClass. The Documents collection is loaded lazily by this row's ID and table name and is
' cached until ReloadDocuments clears it, and ImageType is taken from the first document's
' extension. AddDocumentsForImportFile chooses a storage path from the file extension. A TIF file
' is split into one document per page, a PDF becomes a single document, and any other file is
' stored as MEDIA plus its extension. For each document the helpers save it, set its image path,
' store the image, and save it again.
Imports System.ComponentModel
Imports FENRIZA.Framework
Imports System.IO

<Description("(tblCaseNoteDocument table has no MS_Description Extended Property) - Collection of cCaseNoteDocument objects for tblCaseNoteDocument Table")> _
Public Class cCaseNoteDocuments
    Inherits cBaseCaseNoteDocuments

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

End Class

<Description("(tblCaseNoteDocument table has no MS_Description Extended Property) - Individual Row Class for the tblCaseNoteDocument Table")> _
Public Class cCaseNoteDocument
    Inherits cBaseCaseNoteDocument
    Implements IImageClass

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

#Region "ImageClass Region"
    Public Overloads ReadOnly Property ClassGetTableName As String Implements IImageClass.ClassGetTableName
        Get
            Return Me.GetTableName
        End Get
    End Property

    Public Overloads ReadOnly Property ClassID As Integer Implements IImageClass.ClassID
        Get
            Return Me.ID
        End Get
    End Property

    Public Event DeletingImage As IImageClass.DeletingImageEventHandler Implements IImageClass.DeletingImage

    ''' <summary>
    ''' The count is read from the Documents collection. The setter does nothing, so any value
    ''' assigned to it is discarded.
    ''' </summary>
    Public Overloads Property DocumentCount As Integer Implements IImageClass.DocumentCount
        Get
            Return Me.Documents.Count(0)
        End Get
        Set(value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' The collection is created on the first call to Documents. piDocumentSequence only matters on
    ''' that first call, because later calls return the cached collection until ReloadDocuments
    ''' runs.
    ''' </summary>
    Private WithEvents _documents As cDocuments = Nothing
    Public Overloads ReadOnly Property Documents(Optional piDocumentSequence As Integer = 0) As cDocuments Implements IImageClass.Documents
        Get
            If Me._documents Is Nothing Then
                Me._documents = New cDocuments(Me._DB_, Me._GlobalClass)
                ' An unsaved row (ID 0 or less) gets an empty collection instead of a database
                ' load.
                If Me.ID > 0 Then
                    Me._documents.LoadBySourceTableIDSourceTableName(Me.ID, Me.GetTableName, piDocumentSequence)
                End If
                Me._documents.ParentItem = Me
                Me.InitChildClass(Me._documents)
            End If
            Return Me._documents
        End Get
    End Property

    Public ReadOnly Property ImageType As eImageType Implements IImageClass.ImageType
        Get

            ' Only the first document is checked. For example, "PDF" lowercases to "pdf" and gives
            ' PDF, and "MEDIA.mp3" starts with "media" and gives MEDIA. An unlisted extension such
            ' as "jpg" falls through and gives None.
            If Me.Documents(0).Count > 0 Then
                Dim dExt = Me.Documents(0)(0).DocumentExtension
                Dim sExt = dExt.ToLower
                Select Case sExt
                    Case ""
                        Return eImageType.None
                    Case "tif"
                        Return eImageType.TIF
                    Case "pdf"
                        Return eImageType.PDF
                    Case "doc", "docf"
                        Return eImageType.DOC
                    Case Else
                        If dExt.ToLower.StartsWith("media") Then
                            Return eImageType.MEDIA
                        End If
                End Select
            End If

            Return eImageType.None
        End Get
    End Property

    Public Overrides Function Load(piID As Integer) As Integer Implements IImageClass.Load
        Dim ret = MyBase.Load(piID)

        Return ret
    End Function

    ''' <summary>
    ''' The cached collection is disposed and cleared, so the next Documents access loads it fresh.
    ''' </summary>
    Public Sub ReloadDocuments() Implements IImageClass.ReloadDocuments
        If Me._documents IsNot Nothing Then
            Me._documents.Dispose()
            Me._documents = Nothing
        End If
    End Sub

    Public Event StoppedImageSave As IImageClass.StoppedImageSaveEventHandler Implements IImageClass.StoppedImageSave
#End Region

    Private Function AddTiffDocumentsForImportFile(ByVal file As String) As Boolean
        Dim result As Boolean = True
        Dim images As List(Of System.Drawing.Image) = Nothing
        ' A multi-page TIFF is split into separate page images, while a single-page file is loaded
        ' as one image.
        If [Shared].ImageConversion.Tiff.PageCount(file) > 1 Then
            images = [Shared].ImageConversion.Tiff.GetSinglePages(file)
        Else
            images = New List(Of System.Drawing.Image)
            images.Add(System.Drawing.Image.FromFile(file))
        End If

        ' The page number advances only after a page has been stored. If a page throws, the next
        ' page reuses its number.
        Dim scanPageSequence As Integer = 1

        If images IsNot Nothing AndAlso images.Count > 0 Then

            For Each bi In images
                Dim str As System.IO.MemoryStream = Nothing
                Try
                    str = New MemoryStream
                    ' Each page is re-encoded as TIFF into memory before it is stored.
                    bi.Save(str, System.Drawing.Imaging.ImageFormat.Tiff)

                    Dim _doc As cDocument = Me.Documents().CreateNew
                    With _doc
                        .DocumentExtension = "tif"
                        .DocumentSequence = 1
                        .PageSequence = scanPageSequence
                        .SourceTableName = "tblCaseNoteDocument"
                        .SourceTableID = Me.CaseNoteDocumentID
                        .Save()
                        .SetImagePath()

                        .SaveImage(str, True, 0, True, "", True, True)
                        .Save()
                        scanPageSequence += 1
                    End With

                Catch ex As Exception
                    ' A failed page marks the whole import false, but the loop still goes on to
                    ' the remaining pages.
                    result = False
                Finally
                    If str IsNot Nothing Then
                        str.Close()
                        str.Dispose()
                    End If
                    ' Each page image is disposed whether it was stored or not.
                    bi.Dispose()
                End Try
            Next
        End If
        Return result
    End Function

    Private Function AddPdfDocumentForImportFile(ByVal file As String) As Boolean
        Dim result As Boolean = True
        Try
            Dim _doc As cDocument = Me.Documents().CreateNew
            With _doc
                .DocumentExtension = "pdf"
                .DocumentSequence = 1
                .PageSequence = 1

                .SourceTableName = "tblCaseNoteDocument"
                .SourceTableID = Me.CaseNoteDocumentID
                .Save()
                .SetImagePath()

                .SaveImage(file, True, False)
                .Save()
            End With

        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function

    Private Function AddOtherDocumentForImportFile(ByVal file As String) As Boolean
        Dim result As Boolean = True
        ' The extension is the text after the last dot, lowercased. For example, "clip.wav" gives
        ' "wav" and so DocumentExtension "MEDIA.wav", which ImageType reports as MEDIA.
        Dim extension As String = file.Substring(file.LastIndexOf(".") + 1).ToLower

        Try
            Dim _doc As cDocument = Me.Documents().CreateNew
            With _doc
                .DocumentExtension = String.Format("MEDIA.{0}", extension)
                .DocumentSequence = 1
                .PageSequence = 1
                .SourceTableName = "tblCaseNoteDocument"
                .SourceTableID = Me.CaseNoteDocumentID

                .Save()
                .SetImagePath()
                .SaveImage(file, True, False)
                .Save()
            End With
        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function

    Public Function AddDocumentsForImportFile(ByVal file As String) As Boolean
        Dim result As Boolean = False
        ' A null, empty or whitespace path returns False and creates no documents.
        If (String.IsNullOrWhiteSpace(file) = False) Then
            Dim extension As String
            extension = file.Substring(file.LastIndexOf(".") + 1).ToLower

            ' Only the exact extension "tif" takes the page-splitting path, so "scan.TIF" splits
            ' pages while "scan.tiff" is stored as MEDIA.tiff.
            If String.Compare(extension, "tif", True) = 0 Then
                result = Me.AddTiffDocumentsForImportFile(file)
            ElseIf String.Compare(extension, "pdf", True) = 0 Then
                result = Me.AddPdfDocumentForImportFile(file)
            Else
                result = Me.AddOtherDocumentForImportFile(file)
            End If
        End If
        Return result
    End Function

End Class
