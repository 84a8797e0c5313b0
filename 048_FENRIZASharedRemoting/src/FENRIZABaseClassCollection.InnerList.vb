' The item list through the IPTGBaseClassCollection interface, for code that walks child
' collections without knowing their item type.
Partial Public MustInherit Class FENRIZABaseClassCollection(Of T As {FENRIZABaseClassItem})

    Private ReadOnly Property IPTGBaseClassCollection_InnerList() As IList Implements IPTGBaseClassCollection.InnerList
        Get
            Return Me.InnerList
        End Get
    End Property

End Class
