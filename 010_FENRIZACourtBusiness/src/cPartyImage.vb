' Stores pictures for a party as document records attached to a party image row, and hands them
' back as bitmaps. The row lazily creates one cDocuments collection keyed by its ID and table
' name, and the picture readers, SaveImage and AddImage all go through that cached collection;
' ReloadDocuments discards it so the next access reloads. SaveImage saves the row first when it is
' still new, then writes the image through a temporary file. The collection adds a search by case
' ID.
Imports System.ComponentModel
Imports System.Drawing

<Description("(tblPartyImage table has no MS_Description Extended Property) - Collection of cPartyImage objects for tblPartyImage Table")> _
Public Class cPartyImages
    Inherits cBasePartyImages

#Region "Constructors"
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.new
    End Sub
#End Region

    ''' <summary>
    ''' Linear scan returning the first image row for the case, or Nothing when none matches.
    ''' </summary>
    Public Overloads Function GetByCaseID(ByVal pcaseid As Integer) As cPartyImage
        For Each poacc As cPartyImage In Me
            If poacc.CaseID = pcaseid Then
                Return poacc
            End If
        Next
        Return Nothing
    End Function


End Class
<Description("(tblPartyImage table has no MS_Description Extended Property) - Individual Row Class for the tblPartyImage Table")> _
Partial Public Class cPartyImage
    Inherits cBasePartyImage
    Implements IImageClass

#Region "IImageClass Member"
    ''' <summary>
    ''' Backing cache for Documents; Nothing means not loaded yet, the state ReloadDocuments returns
    ''' it to.
    ''' </summary>
    Protected WithEvents _Documents As cDocuments = Nothing
    Public Property DocumentCount As Integer Implements IImageClass.DocumentCount
        Get
            ' Reading the count loads the collection on first use; the setter discards any value.
            Return Me.Documents.Count(1)
        End Get
        Set(value As Integer)
            'do nothing
        End Set
    End Property
    Public ReadOnly Property ClassGetTableName() As String Implements IImageClass.ClassGetTableName
        Get
            Return Me.GetTableName
        End Get
    End Property
    Public ReadOnly Property ClassID() As Integer Implements IImageClass.ClassID
        Get
            Return Me.ID
        End Get
    End Property
    Public Shadows Event DeletingImage As IImageClass.DeletingImageEventHandler Implements IImageClass.DeletingImage

    ''' <summary>
    ''' Always MEDIA, matching the MEDIA. prefix that SaveImage and AddImage put into
    ''' DocumentExtension.
    ''' </summary>
    Public Shadows ReadOnly Property ImageType As eImageType Implements IImageClass.ImageType
        Get
            Return eImageType.MEDIA
        End Get
    End Property

    Public Shadows Function Load(ByVal piID As Integer) As Integer Implements IImageClass.Load

        Return MyBase.Load(piID)
    End Function


    ''' <summary>
    ''' Does not reload at once; the next Documents access creates and loads a fresh collection.
    ''' </summary>
    Public Sub ReloadDocuments() Implements IImageClass.ReloadDocuments
        If Not Me._Documents Is Nothing Then
            Me._Documents.Dispose()
            Me._Documents = Nothing
        End If
    End Sub
    Public Shadows Event StoppedImageSave As IImageClass.StoppedImageSaveEventHandler Implements IImageClass.StoppedImageSave
#End Region

#Region "Constructors"
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub
#End Region


    ''' <summary>
    ''' Returns the bitmap for the first document, in PageSequence order, whose PageSequence equals
    ''' sequence, or Nothing when none does.
    ''' </summary>
    Public Function Picture(ByVal sequence As Integer) As Bitmap
        Dim oImage As Bitmap = Nothing
        Dim photo As IO.Stream = Nothing
        Me.Documents(0).Sort("PageSequence")
        For Each odoc As cDocument In Me.Documents(0)
            If odoc.PageSequence = sequence Then
                photo = odoc.ImageStream
                Exit For
            End If
        Next
        If Not photo Is Nothing Then
            oImage = New Bitmap(photo)
        End If
        Return oImage
    End Function

    ''' <summary>
    ''' Default Get of the Documents Class that is only called once, just stores in the _Documents Class so there is only one of them no mater how many times it is referenced
    ''' </summary>
    Public ReadOnly Property Documents(Optional ByVal piDocumentSequence As Integer = 0) As cDocuments Implements IImageClass.Documents
        Get
            If Me._Documents Is Nothing Then
                Me._Documents = New cDocuments(Me._DB_, Me._GlobalClass)
                If Me.ID > 0 Then
                    Me._Documents.LoadBySourceTableIDSourceTableName(Me.ID, Me.GetTableName, piDocumentSequence)
                End If
                Me._Documents.ParentItem = Me
                MyBase.InitChildClass(Me._Documents)
            End If
            Return Me._Documents
        End Get
    End Property

    ''' <summary>
    ''' Picks the first document in PageSequence order whose ImageType equals "Driver's License",
    ''' ignoring case and surrounding spaces, or Nothing.
    ''' </summary>
    Public Function GetFirstPictureInCollection() As Bitmap
        Dim oPortrait As Bitmap = Nothing
        Dim photo As IO.Stream = Nothing
        Me.Documents(0).Sort("PageSequence")
        For Each oDocument As cDocument In Me.Documents(0)
            If oDocument.ImageType.Trim.ToLower = "Driver's License".Trim.ToLower Then
                photo = oDocument.ImageStream
                Exit For
            End If
        Next
        If Not photo Is Nothing Then
            oPortrait = New Bitmap(photo)
        End If
        Return oPortrait

    End Function

    ''' <summary>
    ''' The document record is saved before the image so it exists, then the image goes to a temp
    ''' file, is handed to the document's SaveImage, and the record is saved again. For row ID 42
    ''' and Ext "png", the file is 42.png in the temp folder, the format is Png and the extension is
    ''' MEDIA.PNG.
    ''' </summary>
    Public Sub SaveImage(ByVal img As Image, ByVal sequence As Integer, Optional ByVal imgType As String = "", Optional ByVal desc As String = "", Optional ByVal Ext As String = "JPG")
        ' A new row has ID -1; saving it first gives the document a real SourceTableID.
        If Me.ID = -1 Then Me.Save()
        Dim oDocumentImage As cDocument = Me.Documents.CreateNew
        With oDocumentImage
            .SourceTableName = "tblPartyImage"
            .SourceTableID = Me.ID
            .PageSequence = sequence
            .DocumentSequence = 1
            .DocumentExtension = "MEDIA." & Ext.ToUpper
            .ImageType = imgType
            .DocumentDescription = desc
            .Save()
            Dim sTempFile As String = IO.Path.GetTempPath & Me.ID.ToString & "." & Ext.ToLower
            Dim oFormat As System.Drawing.Imaging.ImageFormat = GetSaveFormat(Ext)
            If oFormat Is Nothing Then img.Save(sTempFile) Else img.Save(sTempFile, oFormat)
            .SaveImage(sTempFile, False, False)
            .Save()
            ' A failed delete is swallowed; the image has already been stored by then.
            Try
                IO.File.Delete(sTempFile)
            Catch ex As Exception
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Unlike SaveImage, this does not save the row first. Each page number is Count(1) read just
    ''' after CreateNew. The extension keeps its case, so "photo.jpg" gives MEDIA.jpg; a name with
    ''' no dot yields the whole name, since LastIndexOf returns -1 and Substring(0) follows.
    ''' </summary>
    Public Sub AddImage(ByVal filenames() As String, Optional ByVal imgType As String = "")
        Dim oDocumentImage As cDocument = Nothing
        For Each sfilename As String In filenames
            oDocumentImage = Me.Documents.CreateNew
            With oDocumentImage
                .DocumentSequence = 1
                .PageSequence = Me.Documents.Count(1)
                .SourceTableName = Me.GetTableName
                .SourceTableID = Me.ID
                .ImageType = imgType
                .DocumentExtension = String.Format("MEDIA.{0}", sfilename.Substring(sfilename.LastIndexOf(".") + 1))
                .Save()
                .SaveImage(sfilename, True, False)
                .Save()
            End With
        Next
    End Sub

    ''' <summary>
    ''' Maps a file extension to the image format to write, or Nothing when it is not known.
    ''' </summary>
    Private Shared Function GetSaveFormat(ByVal ext As String) As System.Drawing.Imaging.ImageFormat
        ' Trimming and upper-casing make " jpeg " map to Jpeg; anything unlisted returns Nothing,
        ' and SaveImage then saves without a format.
        Select Case ext.Trim.ToUpper
            Case "JPG", "JPEG" : Return System.Drawing.Imaging.ImageFormat.Jpeg
            Case "PNG" : Return System.Drawing.Imaging.ImageFormat.Png
            Case "BMP" : Return System.Drawing.Imaging.ImageFormat.Bmp
            Case "GIF" : Return System.Drawing.Imaging.ImageFormat.Gif
            Case "TIF", "TIFF" : Return System.Drawing.Imaging.ImageFormat.Tiff
            Case Else : Return Nothing
        End Select
    End Function

End Class
