' Keeps an ordered, typed list of Document objects on top of CollectionBase's InnerList, and can
' merge all of their pages into one TIFF. The IList(Of Document) members forward straight to
' InnerList, so CollectionBase's OnInsert, OnRemove and OnClear hooks are not raised through them.
' GetMultipage walks the documents, and the files within each, in list order and hands the
' collected single-page frames to the TIFF helper.
Namespace Main
	Public Class DocumentsCollection
		Inherits System.Collections.CollectionBase
		Implements IList(Of Document)


		Public ReadOnly Property Count() As Integer Implements System.Collections.Generic.ICollection(Of Document).Count
			Get
				Return InnerList.Count
			End Get
		End Property

		''' <summary>
		''' The getter casts back to Document. An entry of another type, placed through
		''' CollectionBase's non-generic List, throws InvalidCastException here.
		''' </summary>
		Default Public Property Item(ByVal index As Integer) As eRecord.Main.Document Implements System.Collections.Generic.IList(Of Document).Item
			Get
				Return CType(InnerList.Item(index), Document)
			End Get
			Set(ByVal value As eRecord.Main.Document)
				InnerList.Item(index) = value
			End Set
		End Property

		Public Sub Add(ByVal item As eRecord.Main.Document) Implements System.Collections.Generic.ICollection(Of Document).Add
			InnerList.Add(item)
        End Sub
        ''' <summary>
        ''' Add document
        ''' </summary>
        ''' <param name="item"></param>
        ''' <returns>the item added to the list</returns>
        Public Function AddDocument(ByVal item As Document) As Document
            ' Document does not override Equals, so IndexOf matches by reference and finds the
            ' first slot holding this instance. The value returned is the same object that was
            ' passed in.
            Me.Add(item)
            Dim index As Integer = Me.IndexOf(item)
            Return Me.Item(index)
        End Function
		Public Function Remove(ByVal item As eRecord.Main.Document) As Boolean Implements System.Collections.Generic.ICollection(Of Document).Remove
            ' Checked first because ArrayList.Remove returns nothing; only the first matching
            ' entry is removed.
            Dim found As Boolean = InnerList.Contains(item)
            InnerList.Remove(item)
            Return found
        End Function
		Public Sub Insert(ByVal index As Integer, ByVal item As eRecord.Main.Document) Implements System.Collections.Generic.IList(Of Document).Insert
			InnerList.Insert(index, item)
		End Sub
		Public Function Contains(ByVal item As eRecord.Main.Document) As Boolean Implements System.Collections.Generic.ICollection(Of Document).Contains
			Return InnerList.Contains(item)
		End Function
		Public Shadows Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of eRecord.Main.Document) Implements System.Collections.Generic.IEnumerable(Of Document).GetEnumerator
			' Cast(Of Document) enumerates lazily, so a non-Document entry throws only when the
			' enumeration reaches it.
			Return InnerList.Cast(Of Document)().GetEnumerator()
		End Function
		Public Function IndexOf(ByVal item As eRecord.Main.Document) As Integer Implements System.Collections.Generic.IList(Of Document).IndexOf
			Return InnerList.IndexOf(item)
		End Function
		''' <summary>
		''' Shadows hides CollectionBase.Clear only for callers typed as DocumentsCollection; a call
		''' through a CollectionBase reference runs the base version.
		''' </summary>
		Public Shadows Sub Clear() Implements System.Collections.Generic.ICollection(Of Document).Clear
			InnerList.Clear()
		End Sub
		Public Sub CopyTo(ByVal array() As eRecord.Main.Document, ByVal arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of Document).CopyTo
		End Sub
		Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.Generic.ICollection(Of Document).IsReadOnly
			Get
				Return False
			End Get
		End Property
		Public Sub RemoveAt(ByVal index As Integer) Implements System.Collections.Generic.IList(Of Document).RemoveAt
			InnerList.RemoveAt(index)
		End Sub


        ''' <summary>
        ''' Pages come out in document order, then file order. For example, a one-page file followed
        ''' by a three-page TIFF in the first document, plus a two-page TIFF in the second, give six
        ''' frames. Only a TIFF can have MultiPage set, so any other file's bytes go in whole as a
        ''' single frame.
        ''' </summary>
        Public Function GetMultipage() As Byte()
            Dim frames As New List(Of Byte())
            For i As Integer = 0 To Count - 1

                Dim myDoc As Document = Item(i)
                For j As Integer = 0 To myDoc.Files.Count - 1
                    Dim myFile As File = myDoc.Files.Item(j)
                    If myFile.MultiPage = False Then
                        ''make one page
                        frames.Add(myFile.Bytes)
                    Else
                        ''break up multipage
                        Dim framePages As List(Of Byte()) = myFile.GetFramesAsPages()
                        For k As Integer = 0 To framePages.Count - 1
                            frames.Add(framePages.Item(k))
                        Next
                    End If
                Next
            Next
            ' An empty collection passes an empty frame list to the helper.
            Return Business.TIFF.ConvertSinglePageTIFsToMultiPageTIF(frames)
        End Function

	End Class
End Namespace
