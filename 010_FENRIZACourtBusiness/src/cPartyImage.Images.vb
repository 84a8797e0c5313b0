' cPartyImage.Images, which the jail import of the citation data reader (050) uses to clear a party's stored
' picture before saving the new one.
Partial Public Class cPartyImage

    ''' <summary>
    ''' The picture sets of this party image, by index: entry 0 is the tblDocument rows of the row itself (all
    ''' document sequences, as Documents loads them), so Images(0).DeleteAll removes the stored picture.
    ''' </summary>
    Public ReadOnly Property Images() As IList(Of cDocuments)
        Get
            Return New List(Of cDocuments) From {Me.Documents(0)}.AsReadOnly()
        End Get
    End Property

End Class
