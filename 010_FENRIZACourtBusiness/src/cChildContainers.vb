' Holds the link rows under one parent container and adds lookups, bulk loading and a description
' order kept apart from the collection's own order. SetSubContainers fetches every sub container
' of ParentItem in one query and hands each one to its row. SortByChildContainerDescription fills
' _sortOrderIDs by inserting row IDs one at a time, comparing InsertKeys. SortOrderItem then reads
' rows back in that order.
Imports FENRIZA.Court
Imports FENRIZA.SharedRemoting
Imports ElvaRo

<System.ComponentModel.Description("Contains data identifying child containers of containers. - Collection of cChildContainer objects for tblChildContainer Table")>
Public Class cChildContainers
    Inherits cBaseChildContainers
#Region "properties"
    ''' <summary>
    ''' Row IDs in ascending description order. An ID already present is skipped by
    ''' AddChildContainerToSort rather than placed again.
    ''' </summary>
    Private _sortOrderIDs As New List(Of Integer)
#End Region

#Region "constructor"
    ''' <summary>
    ''' this initializes the class object and gives it access to the court database.
    ''' </summary>
    ''' <param name="pDB">Must be set to the Court Database object and never left as blank or null.</param>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Obsolete parameterless New for use by ASP.NET and the serializer.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "methods"

    Public Function GetBySubContainerID(pstorageContainerID As Integer) As cChildContainer

        For Each ccontainer As cChildContainer In Me
            If ccontainer.SubContainerID = pstorageContainerID Then
                Return ccontainer
            End If
        Next

        Return Nothing

    End Function

    Public Sub SetSubContainers()

        If Not ParentItem Is Nothing Then

            Dim oContainers As New cStorageContainers(_DB_, GlobalClass)
            Dim lParentID As Integer = ParentItem.ID
            ' One query joins the link table to the containers, so each sub container of this
            ' parent loads once here instead of once per row through cChildContainer.Container.
            oContainers.Load(String.Format("SELECT sc.* FROM tblStorageContainer sc WITH (NOLOCK) INNER JOIN tblChildContainer cc WITH (NOLOCK) ON sc.StoragecontainerID = cc.SubContainerID WHERE cc.StorageContainerID = {0}", lParentID))

            For Each ccontainer As cChildContainer In Me
                ' A failure while attaching one row's container is swallowed, so the remaining
                ' rows are still processed.
                Try
                    ccontainer.SetContainerOnLoad(oContainers(ccontainer.SubContainerID))
                    ccontainer.Container.ParentCollection = Me
                Catch

                End Try

            Next

            oContainers.Clear()
            oContainers.Dispose()

        End If

    End Sub

    Public Sub SortByChildContainerDescription()

        For Each citem As cChildContainer In Me
            AddChildContainerToSort(0, Me._sortOrderIDs.Count - 1, citem)
        Next

    End Sub

    Private Sub AddChildContainerToSort(ByVal startindex As Integer, ByVal endindex As Integer, ByVal pitem As cChildContainer)
        If Me._sortOrderIDs.Contains(pitem.ID) Then Exit Sub
        Dim ljmpindex As Integer = 0

        ' Ranges wider than 30 are halved by comparing with the middle entry; smaller ranges are
        ' scanned. With 41 sorted IDs (0 to 40) the middle is 20. An item that sorts before it
        ' searches 0 to 20, otherwise 21 to 40, and both of those ranges are then scanned.
        If CInt(endindex - startindex) > 30 Then


            ljmpindex = CIntFromObj(((endindex - startindex) / 2) + startindex)
            If Me.ShouldInsertBefore(pitem, Me.Item(Me._sortOrderIDs(ljmpindex))) Then
                Me.AddChildContainerToSort(0, ljmpindex, pitem)
            Else
                Me.AddChildContainerToSort(ljmpindex + 1, endindex, pitem)
            End If

        Else
            Dim lfoundindex As Boolean = False
            ' Inserts before the first entry the item should precede. Equal keys never precede, so
            ' ties keep their arrival order. An item that sorts after every entry is appended, as
            ' is any item when the list is empty (endindex -1).
            For i As Integer = startindex To endindex

                If Me.ShouldInsertBefore(pitem, Me.Item(Me._sortOrderIDs(i))) Then
                    Me._sortOrderIDs.Insert(i, pitem.ID)
                    lfoundindex = True
                    Exit For
                End If

            Next

            If Not lfoundindex Then
                Me._sortOrderIDs.Add(pitem.ID)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Compares the eight keys in order and decides at the first difference; fully equal keys
    ''' return False.
    ''' </summary>
    Private Function ShouldInsertBefore(ByVal itemtoinsert As cChildContainer, existingitem As cChildContainer) As Boolean

        For i As Integer = 0 To CInt(itemtoinsert.InsertKeys.Length) - 1
            If itemtoinsert.InsertKeys(i) < existingitem.InsertKeys(i) Then
                Return True

            ElseIf itemtoinsert.InsertKeys(i) > existingitem.InsertKeys(i) Then
                Return False
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' index is a position in description order, not in the collection, so
    ''' SortByChildContainerDescription must run first.
    ''' </summary>
    Public Function SortOrderItem(ByVal index As Integer) As cChildContainer
        Return Me.Item(Me._sortOrderIDs(index))
    End Function

#End Region

End Class
