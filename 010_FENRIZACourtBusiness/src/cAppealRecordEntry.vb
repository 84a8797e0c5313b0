Option Explicit On

Imports FENRIZA.SharedRemoting

#Region " cAppealRecordEntry "
<ComponentModel.Description("Holds information about the record entries in an appeal record. - Individual Row Class for the tblAppealRecordEntry Table")> _
Public Class cAppealRecordEntry
    Inherits cBaseAppealRecordEntry
    Implements IImageClass

#Region " Object Lifetime Events "
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    ''' </summary>
    ''' <remarks>DotNet forces constructors to be public in classes, but they should never be used directly</remarks>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region " cDocument "
    Private _documents As cDocuments = Nothing
    ''' <summary>
    ''' Get the collection for the cDocuments related child collection object
    ''' </summary>
    ''' <returns>cDocuments</returns>
    Public ReadOnly Property Documents( _
                Optional ByVal piDocumentSequence As Integer = 0 _
                ) As cDocuments Implements IImageClass.Documents
        Get
            ' Documents are loaded once and cached. piDocumentSequence only affects this first
            ' load; later calls return the cached collection whatever sequence they pass.
            If _documents Is Nothing Then
                If _documents Is Nothing Then
                    _documents = New cDocuments(_DB_, _GlobalClass)
                    ' An unsaved entry (ID of 0 or less) gets an empty collection without a
                    ' database query.
                    If ID > 0 Then
                        _documents.LoadBySourceTableIDSourceTableName( _
                            ID, GetTableName(), piDocumentSequence)
                    End If
                    _documents.ParentItem = Me
                    InitChildClass(_documents)

                    ' Removing before adding keeps each handler attached once per document. Only
                    ' documents present at load time are wired here.
                    For Each c As cDocument In _documents
                        RemoveHandler c.DeletingImage, AddressOf HandleDeletedImage
                        AddHandler c.DeletingImage, AddressOf HandleDeletedImage
                        RemoveHandler c.StoppedImageSave, AddressOf HandleStopImageSaved
                        AddHandler c.StoppedImageSave, AddressOf HandleStopImageSaved
                    Next

                    If DocumentCount <> -1 Then
                        DocumentCount = _documents.Count()
                    End If
                End If
            End If
            Return _documents
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Child documents are deleted and saved even when bSave is False. Reading Documents here loads
    ''' them first if they are not yet cached.
    ''' </summary>
    Public Overrides Sub Delete(Optional bSave As Boolean = False)
        Documents.DeleteAll()
        Documents.Save()
        MyBase.Delete(bSave)
    End Sub

    Public Overrides Function Save() As Integer
        'Internal Collections
        If _documents IsNot Nothing Then _documents.Save()
        Return MyBase.Save()
    End Function

    'Document Image related items ------------------------
#Region " IImageClass "
    ''' <summary>
    ''' Raised to inform the document image class that blackmax has stopped using the image for saving purposes
    ''' </summary>
    ''' <param name="sender">A cDocument Class variable</param>
    ''' <param name="e">An EventArgs Object, as per all event specifications</param>
    Public Event StoppedImageSave(ByVal sender As Object, ByVal e As EventArgs) Implements IImageClass.StoppedImageSave
    ''' <summary>
    ''' Raised to inform the document image class that an image is being deleted
    ''' </summary>
    ''' <param name="sender">A cDocument Class variable</param>
    ''' <param name="e">A DeletingImageEventArgs Object, as per all event specifications</param>
    Public Event DeletingImage(ByVal sender As Object, ByVal e As DeletingImageEventArgs) Implements IImageClass.DeletingImage

    Public ReadOnly Property ClassGetTableName() As String Implements IImageClass.ClassGetTableName
        Get
            Return GetTableName()
        End Get
    End Property

    Public ReadOnly Property ClassID() As Integer Implements IImageClass.ClassID
        Get
            Return ID
        End Get
    End Property

    Public Property DocumentCount() As Integer Implements IImageClass.DocumentCount
        Get
            ' Reading the count loads the documents if they are not yet cached.
            Return Documents.Count()
        End Get
        Set(ByVal value As Integer)
            'Do Nothing, read only, kept to implementation does not allow a change.
        End Set
    End Property


    Public ReadOnly Property ImageType() As eImageType Implements IImageClass.ImageType
        Get
            ' Nothing gives the enum's default value.
            Return Nothing
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Any cached documents are kept across a load of a different ID; call ReloadDocuments to
    ''' re-read them.
    ''' </summary>
    Overrides Function Load(ByVal piID As Integer) As Integer Implements IImageClass.Load
        Dim loadItem As Integer
        loadItem = MyBase.Load(piID)

        Return loadItem

    End Function

    ''' <summary>
    ''' When the refresh button is used by the use this ReloadDocuments object needs to have its reloaded so that any changes are reflected.
    ''' </summary>
    Sub ReloadDocuments() Implements IImageClass.ReloadDocuments
        ' Only drops the cache. The next Documents access queries again with the current ID.
        If _documents IsNot Nothing Then
            _documents.Dispose()
            _documents = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Re-raised with the original cDocument as sender, so listeners on this entry can tell which
    ''' image is affected.
    ''' </summary>
    Private Sub HandleDeletedImage(sender As Object, e As DeletingImageEventArgs)
        RaiseEvent DeletingImage(sender, e)
    End Sub

    Private Sub HandleStopImageSaved(sender As Object, e As EventArgs)
        RaiseEvent StoppedImageSave(sender, e)
    End Sub
End Class
#End Region
