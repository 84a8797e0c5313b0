' Represents one link row between a parent storage container and a sub container. The sub
' container loads lazily from SubContainerID unless a collection hands the row a preloaded
' instance through SetContainerOnLoad. The row owns that cached container: it is disposed with the
' row or when a different instance replaces it, and it is deleted before the row. FindContainer
' recurses through the sub container's own ChildContainers. InsertKeys turns the sub container's
' description into numeric keys that cChildContainers compares when sorting rows.
Imports FENRIZA.Court
Imports FENRIZA.SharedRemoting
Imports ElvaRo

<System.ComponentModel.Description("Contains data identifying child containers of containers. - Individual Row Class for the tblChildContainer Table")>
Public Class cChildContainer
    Inherits cBaseChildContainer

#Region "properties"
    ''' <summary>
    ''' Cached sub container. It is given this row's ParentCollection so that HomeLocationPath and
    ''' AddInheritedRights in cStorageContainer can climb through ParentCollection.ParentItem to the
    ''' parent container.
    ''' </summary>
    Private _storageContainer As cStorageContainer = Nothing
    Private _insertKeys As Decimal() = Nothing
#End Region

#Region "constructor"
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "properties"
    ''' <summary>
    ''' Built on first read and then kept, so a later change to the sub container's description does
    ''' not change the keys. Reading it needs Container to be non-Nothing.
    ''' </summary>
    Public ReadOnly Property InsertKeys As Decimal()
        Get
            If _insertKeys Is Nothing Then
                InitializeInsertKey()
            End If
            Return _insertKeys
        End Get
    End Property

    Public ReadOnly Property Container As cStorageContainer
        Get
            If _storageContainer Is Nothing Then
                ' When SubContainerID is 0 or less, nothing is loaded and Nothing is returned. The
                ' load is then tried again on every later read.
                If SubContainerID > 0 Then
                    _storageContainer = New cStorageContainer(_DB_, GlobalClass)
                    _storageContainer.Load(SubContainerID)
                    _storageContainer.ParentCollection = ParentCollection
                End If
            End If
            Return _storageContainer
        End Get
    End Property
#End Region

#Region "methods"

    Public Sub SetContainerOnLoad(ByVal pStorageContainer As cStorageContainer)
        If _storageContainer Is Nothing Then
            _storageContainer = pStorageContainer
            _storageContainer.ParentCollection = ParentCollection
        Else
            ' Passing the instance already held keeps it alive; only a different earlier instance
            ' is disposed.
            If Not _storageContainer Is pStorageContainer Then
                _storageContainer.Dispose()
            End If
            _storageContainer = pStorageContainer
            _storageContainer.ParentCollection = ParentCollection
        End If
    End Sub

    Public Function FindContainer(ByVal pID As Integer) As cStorageContainer
        Dim lcontainer As cStorageContainer

        If Container Is Nothing Then
            Return Nothing
        End If

        ' Both branches test the sub container's own StorageContainerID first. Only a container
        ' that has child rows is then searched depth-first through them, and the first match is
        ' returned.
        If Container.ChildContainers Is Nothing OrElse Not Container.ChildContainers.Count > 0 Then
            If Container.StorageContainerID = pID Then
                Return Container
            Else
                Return Nothing
            End If
        Else
            If Container.StorageContainerID = pID Then
                Return Container
            End If

            lcontainer = Nothing
            For Each ccontainer As cChildContainer In Container.ChildContainers
                lcontainer = ccontainer.FindContainer(pID)

                If Not lcontainer Is Nothing Then
                    Return lcontainer
                End If
            Next

            Return Nothing
        End If
    End Function

    Public Sub SetContainer(ByVal pstorageContainer As cStorageContainer)
        If Not pstorageContainer Is Nothing Then
            SubContainerID = pstorageContainer.StorageContainerID
        Else
            SubContainerID = 0
        End If
        _storageContainer = pstorageContainer
        If Not _storageContainer Is Nothing Then
            _storageContainer.ParentCollection = ParentCollection
        End If
    End Sub

    ''' <summary>
    ''' Trims and uppercases the description and reads its first 64 characters, 8 per key, writing
    ''' each as a three-digit Asc code with a point after the fourth; missing characters become 000.
    ''' For "AB" the first key is 065066000000.000000000000, read as 65066000000, and the other
    ''' seven keys are 0. Comparing keys in order therefore compares descriptions
    ''' case-insensitively, and a shorter description sorts before a longer one with the same start.
    ''' </summary>
    Private Sub InitializeInsertKey()
        Dim ldescription As String = Container.Description.Trim.ToUpper
        Dim lindex As Integer = 0
        Dim lmaxindex As Integer = ldescription.Length - 1
        Dim lkey As New System.Text.StringBuilder
        Dim lkeys As New List(Of Decimal)

        For i As Integer = 0 To 7
            For n As Integer = 0 To 7
                If n = 4 Then
                    lkey.Append(".")
                End If
                lindex = i * 8 + n
                If lindex > lmaxindex Then
                    lkey.Append("000")
                Else
                    lkey.Append(Asc(ldescription.Substring(lindex, 1)).ToString("000"))
                End If
            Next
            lkeys.Add(CDecFromString(lkey.ToString))
            lkey.Length = 0
        Next

        _insertKeys = lkeys.ToArray
        lkeys.Clear()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not _storageContainer Is Nothing Then
            _storageContainer.Dispose()
        End If
        _storageContainer = Nothing
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Deletes and saves the sub container before the row itself. Its Delete deletes its own link
    ''' rows in turn, so the whole subtree below goes.
    ''' </summary>
    Public Overrides Sub Delete(Optional ByVal bSave As Boolean = False)
        If Not Container Is Nothing Then
            Container.Delete(True)
        End If
        MyBase.Delete(bSave)
    End Sub

#End Region

End Class
