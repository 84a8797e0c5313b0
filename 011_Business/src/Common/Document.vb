Namespace Common
''' <summary>
''' Loaded lists are ordered by DocumentSequence, then PageSequence, as set by the load query in
''' Data.Documents.
''' </summary>
Public Class Documents
    Inherits List(Of Common.Document)


End Class

''' <summary>
''' One tblDocument row. The file is located by share, path and extension, while the bytes may also
''' be held in DocumentImage.
''' </summary>
Public Class Document

#Region "Private Variables"

    Private _documentID As Integer
    ''' <summary>
    ''' SourceTableName and SourceTableID together name the owning row. Docket updates act only when
    ''' the name is tblCaseDocket.
    ''' </summary>
    Private _sourceTableID As Integer
    ''' <summary>
    ''' Strings start as String.Empty, so they are Nothing only if Nothing is assigned.
    ''' </summary>
    Private _sourceTableName As String = String.Empty
    Private _documentShare As String = String.Empty
    Private _documentPath As String = String.Empty
    Private _documentExtension As String = String.Empty
    ''' <summary>
    ''' May be Nothing. InsertImage and SaveImage then write a zero-length array instead of NULL.
    ''' </summary>
    Private _documentImage As Byte()
    Private _documentSequence As Integer
    Private _pageSequence As Integer
    ''' <summary>
    ''' The Original* values are written by SaveImage only. InsertImage leaves them out of the new
    ''' row.
    ''' </summary>
    Private _originalDocumentShare As String = String.Empty
    Private _originalDocumentPath As String = String.Empty
    Private _originalDocumentExtension As String = String.Empty
    Private _originalDocumentImage As Byte()
    ''' <summary>
    ''' Loaded from the row, but InsertImage and SaveImage always write 0 here, whatever this holds.
    ''' </summary>
    Private _modifyByUserID As Integer
    Private _modifyDate As DateTime

#End Region

#Region "Properties"

    ''' <summary>
    ''' Primary key (document)
    ''' </summary>
    Property DocumentID() As Integer
        Get
            Return _documentID
        End Get
        Set(value As Integer)
            _documentID = value
        End Set
    End Property

    ''' <summary>
    ''' Connection to source (document)
    ''' </summary>
    Property SourceTableID() As Integer
        Get
            Return _sourceTableID
        End Get
        Set(value As Integer)
            _sourceTableID = value
        End Set
    End Property

    ''' <summary>
    ''' Connection to source (document)
    ''' </summary>
    Property SourceTableName() As String
        Get
            Return _sourceTableName
        End Get
        Set(value As String)
            _sourceTableName = value
        End Set
    End Property

    ''' <summary>
    ''' Document file share location
    ''' </summary>
    Property DocumentShare() As String
        Get
            Return _documentShare
        End Get
        Set(value As String)
            _documentShare = value
        End Set
    End Property

    ''' <summary>
    ''' Document file path (sub dir relative to share)
    ''' </summary>
    Property DocumentPath() As String
        Get
            Return _documentPath
        End Get
        Set(value As String)
            _documentPath = value
        End Set
    End Property

    ''' <summary>
    ''' Document file extension
    ''' </summary>
    Property DocumentExtension() As String
        Get
            Return _documentExtension
        End Get
        Set(value As String)
            _documentExtension = value
        End Set
    End Property

    ''' <summary>
    ''' Document file binary
    ''' </summary>
    Property DocumentImage() As Byte()
        Get
            Return _documentImage
        End Get
        Set(value As Byte())
            _documentImage = value
        End Set
    End Property

    ''' <summary>
    ''' Document sequence
    ''' </summary>
    Property DocumentSequence() As Integer
        Get
            Return _documentSequence
        End Get
        Set(value As Integer)
            _documentSequence = value
        End Set
    End Property

    ''' <summary>
    ''' Page sequence (document)
    ''' </summary>
    Property PageSequence() As Integer
        Get
            Return _pageSequence
        End Get
        Set(value As Integer)
            _pageSequence = value
        End Set
    End Property

    ''' <summary>
    ''' Original document file share location
    ''' </summary>
    Property OriginalDocumentShare() As String
        Get
            Return _originalDocumentShare
        End Get
        Set(value As String)
            _originalDocumentShare = value
        End Set
    End Property

    ''' <summary>
    ''' Original document file path (sub dir relative to share)
    ''' </summary>
    Property OriginalDocumentPath() As String
        Get
            Return _originalDocumentPath
        End Get
        Set(value As String)
            _originalDocumentPath = value
        End Set
    End Property

    ''' <summary>
    ''' Original document file extension
    ''' </summary>
    Property OriginalDocumentExtension() As String
        Get
            Return _originalDocumentExtension
        End Get
        Set(value As String)
            _originalDocumentExtension = value
        End Set
    End Property

    ''' <summary>
    ''' Original document file binary
    ''' </summary>
    Property OriginalDocumentImage() As Byte()
        Get
            Return _originalDocumentImage
        End Get
        Set(value As Byte())
            _originalDocumentImage = value
        End Set
    End Property

    ''' <summary>
    ''' Last modified by user
    ''' </summary>
    Property ModifyByUserID() As Integer
        Get
            Return _modifyByUserID
        End Get
        Set(value As Integer)
            _modifyByUserID = value
        End Set
    End Property

    ''' <summary>
    ''' Last modified date/time
    ''' </summary>
    Property ModifyDate() As DateTime
        Get
            Return _modifyDate
        End Get
        Set(value As DateTime)
            _modifyDate = value
        End Set
    End Property
#End Region

End Class
End Namespace
