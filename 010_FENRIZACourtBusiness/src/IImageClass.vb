''' <summary>
''' Interface for any class that is attached to a image class, ie : person which has a photo property
''' </summary>
''' <remarks>helps to decouple the image classes documents property AddDocument function and
'''    the helper visual aspects in FENRIZA.Documents.UI dll and the BMDLCompies assembly</remarks>
Public Interface IImageClass
    ''' <summary>
    ''' Default property: obj(n) selects a document sequence, and obj() uses sequence 0.
    ''' </summary>
    ReadOnly Property Documents(Optional piDocumentSequence As Integer = 0) As cDocuments
    Property DocumentCount() As Integer
    ReadOnly Property ClassGetTableName() As String
    ReadOnly Property ClassID() As Integer

    Event StoppedImageSave(sender As Object, e As EventArgs)
    Event DeletingImage(sender As Object, e As DeletingImageEventArgs)
    ''' <summary>
    ''' Loads by ID and returns an Integer result to the caller.
    ''' </summary>
    Function Load(piID As Integer) As Integer

    ''' <summary>
    ''' Image kind for this class, as an eImageType value.
    ''' </summary>
    ReadOnly Property ImageType() As eImageType

    Sub ReloadDocuments()

End Interface
