' Storage container business row, a node in a tree whose children are storage items and link rows
' (ChildContainers), each link row pointing at a sub container. Save, Delete, FindContainer,
' SetHomeLocation, EditRights, AddInheritedRight and RemoveInheritedRights recurse downward
' through each link row's Container and each item. HomeLocationPath and AddInheritedRights climb
' through ParentCollection.ParentItem towards a storage location. The Assign methods move items or
' containers under this container in a fixed order: strip inherited rights, detach from the old
' parent, relink and save, then inherit rights from the new ancestors. Child events keep
' CurrentNumberStorageItems in step with the items.
Imports FENRIZA.Court
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports CourtDataLayer

<System.ComponentModel.Description("Stroes data about storage containers. - Individual Row Class for the tblStorageContainer Table")>
Public Class cStorageContainer
    Inherits cBaseStorageContainer
    Implements IStorage


#Region "Properties"
    ''' <summary>
    ''' Loaded on first access to SpecialCheckoutRights and disposed in Dispose.
    ''' </summary>
    Private _specialCheckoutRights As cStorageSpecialCheckoutRights = Nothing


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


    ''' <summary>
    ''' Depth-first search that compares this container's ID, then calls each link row's
    ''' FindContainer, which checks its sub container and recurses. The first match in
    ''' ChildContainers order wins.
    ''' </summary>
    Public Function FindContainer(ByVal pID As Integer) As cStorageContainer

        If ID = pID Then
            Return Me
        End If
        Dim lcontainer As cStorageContainer = Nothing
        For Each ccontainer As cChildContainer In Me.ChildContainers
            lcontainer = ccontainer.FindContainer(pID)

            If Not lcontainer Is Nothing Then
                Return lcontainer
            End If

        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Each level appends its description after "~~". With previousPath "Room" and description
    ''' "Shelf", sub containers receive "Room~~Shelf"; with an empty previousPath they receive just
    ''' "Shelf", with no leading separator. Items get the same text, but untrimmed.
    ''' </summary>
    Public Sub SetHomeLocation(ByVal previousPath As String)

        For Each ccontainer As cChildContainer In Me.ChildContainers
            ccontainer.Container.SetHomeLocation(String.Format("{0}{1}{2}", previousPath, IIf(previousPath.Trim.Length > 0, "~~", String.Empty), Me.Description).Trim)
        Next

        Me.StorageItems.SetHomeLocation(String.Format("{0}{1}{2}", previousPath, IIf(previousPath.Trim.Length > 0, "~~", String.Empty), Me.Description))
    End Sub


    ''' <summary>
    ''' Keeps only nodes whose Tag is a cStorageItem, each at most once, so a selection holding the
    ''' same item twice moves it once.
    ''' </summary>
    Public Sub AssignStorageItems(ByVal pnodes As List(Of System.Windows.Forms.TreeNode))
        Dim litems As New List(Of cStorageItem)
        Dim lstorageitem As cStorageItem = Nothing
        For Each lnode As System.Windows.Forms.TreeNode In pnodes
            lstorageitem = TryCast(lnode.Tag, cStorageItem)
            If Not lstorageitem Is Nothing Then
                If Not litems.Contains(lstorageitem) Then
                    litems.Add(lstorageitem)
                End If
            End If
        Next
        AssignStorageItems(litems)
    End Sub

    Public Sub AssignStorageItems(ByVal pitems As List(Of cStorageItem))

        For Each aitem As cStorageItem In pitems
            AssignStorageItem(aitem)
        Next

    End Sub

    Public Sub AssignStorageItem(ByVal pstorageItem As cStorageItem)
        ' Inherited rights are removed while the item still sits under its old parent, before it
        ' is detached.
        Dim lrights = pstorageItem.SpecialCheckoutRights.GetInheritedRights
        pstorageItem.RemoveInheritedRights(lrights)
        If Not pstorageItem.ParentStorageItems Is Nothing Then
            pstorageItem.ParentStorageItems.Remove(pstorageItem)
        End If

        ' Location is the full path including this container: HomeLocationPath "Room~~Cabinet" and
        ' description "Drawer" give "Room~~Cabinet~~Drawer".
        With pstorageItem
            .StorageContainerID = StorageContainerID
            'Update the location [string field on the storagecontainer form] so that we can use it in other areas.
            'Without this they would need to manually change it to be correct
            .Location = String.Format("{0}{1}{2}", HomeLocationPath, IIf(HomeLocationPath.Trim.Length > 0, "~~", String.Empty), Me.Description)
            .Save()
        End With

        pstorageItem.ParentCollection = StorageItems 'so it sets it correctly on insert
        StorageItems.Add(pstorageItem)

        pstorageItem.AddInheritedRights()
    End Sub


    Public Sub AssignChildStorageContainers(ByVal pnodes As List(Of System.Windows.Forms.TreeNode))
        Dim litems As New List(Of cStorageContainer)
        Dim lstoragecontainer As cStorageContainer = Nothing
        For Each lnode As System.Windows.Forms.TreeNode In pnodes
            lstoragecontainer = TryCast(lnode.Tag, cStorageContainer)
            If Not lstoragecontainer Is Nothing Then
                If Not litems.Contains(lstoragecontainer) Then
                    litems.Add(lstoragecontainer)
                End If
            End If
        Next
        AssignChildStorageContainers(litems)
    End Sub

    Public Sub AssignChildStorageContainers(ByVal pcontainers As List(Of cStorageContainer))

        For Each acontainer As cStorageContainer In pcontainers
            AssignChildStorageContainer(acontainer)

        Next

    End Sub

    ''' <summary>
    ''' A container nested under another container has a link row in that container's
    ''' ChildContainers; that row is taken out and reused here. A container held in a
    ''' cStorageContainers instead has its StorageLocationID cleared and gets a new link row from
    ''' CreateNew.
    ''' </summary>
    Public Sub AssignChildStorageContainer(ByVal pcontainer As cStorageContainer)
        Dim lchild As cChildContainer = Nothing
        Dim lrights = pcontainer.SpecialCheckoutRights.GetInheritedRights
        pcontainer.RemoveInheritedRights(lrights)

        If TypeOf pcontainer.ParentCollection Is cChildContainers Then
            ' The old collection is expected to hold a link row for this container, because
            ' GetBySubContainerID returns Nothing when none matches.
            lchild = CType(pcontainer.ParentCollection, cChildContainers).GetBySubContainerID(pcontainer.StorageContainerID)

            pcontainer.ParentCollection.Remove(lchild.ID)
            pcontainer.ParentCollection = Nothing
            lchild.StorageContainerID = 0
        ElseIf TypeOf pcontainer.ParentCollection Is cStorageContainers Then
            pcontainer.ParentStorageContainers.Remove(pcontainer)
            pcontainer.ParentCollection = Nothing
            pcontainer.StorageLocationID = 0

        Else
            'we should never directly depend on us to be the container location. It is most likely going to be a child and we will always test for that.
        End If
        If Not lchild Is Nothing Then
            With lchild
                .StorageContainerID = StorageContainerID
                .ParentCollection = ChildContainers
            End With
            ChildContainers.Add(lchild)
        Else
            lchild = ChildContainers.CreateNew
            With lchild
                .StorageContainerID = StorageContainerID
                .SubContainerID = pcontainer.StorageContainerID
            End With
        End If

        lchild.Save()
        pcontainer.Save()

        pcontainer.ParentCollection = ChildContainers   'to make sure it saves to the correct location
        ' AddInheritedRights climbs from ParentCollection.ParentItem. It therefore runs after the
        ' assignment above, so that the climb starts from the collection just set and not from the
        ' old parent.
        pcontainer.AddInheritedRights()
    End Sub

    ''' <summary>
    ''' Climbs the ancestor chain and, at each IStorage ancestor, copies only rights defined there
    ''' (ParentStorageID 0). Copies that an ancestor itself inherited are skipped, so a right
    ''' defined on a grandparent arrives once, from the grandparent, and not again through the
    ''' parent. The climb stops at the first ancestor lacking a ParentCollection or ParentItem, or
    ''' that is not IStorage. ParentCollection must be set before calling.
    ''' </summary>
    Public Sub AddInheritedRights()
        Dim lparent As IStorage = TryCast(ParentCollection.ParentItem, IStorage)
        While Not lparent Is Nothing
            For Each lright As cStorageSpecialCheckoutRight In lparent.SpecialCheckoutRights
                If lright.ParentStorageID = 0 Then
                    'only inherit the parent rights once. they will cascade down from there.
                    AddInheritedRight(lright, lparent.Description)
                End If
            Next
            If Not TryCast(lparent, FENRIZABaseClassItem).ParentCollection Is Nothing AndAlso Not TryCast(lparent, FENRIZABaseClassItem).ParentCollection.ParentItem Is Nothing Then
                lparent = TryCast(TryCast(lparent, FENRIZABaseClassItem).ParentCollection.ParentItem, IStorage)
            Else
                lparent = Nothing
            End If
        End While
    End Sub

    Public Overrides ReadOnly Property StorageItems As cStorageItems
        Get
            ' On first access, while the items collection is not yet built, the stored item count
            ' is refreshed from CountStorageItems.
            If _FKT_StorageItems Is Nothing Then
                CurrentNumberStorageItems = MyBase.StorageItems.CountStorageItems()
            End If
            Return MyBase.StorageItems
        End Get
    End Property
    Public Overrides Sub Dispose()
        If Not _specialCheckoutRights Is Nothing Then
            _specialCheckoutRights.Dispose()
        End If
        MyBase.Dispose()
    End Sub


    Private Sub cStorageContainer_ChildAdded(sender As Object, e As ItemAddedEventArgs) Handles MyBase.ChildAdded

        If TypeOf e.ItemAdded Is cStorageItem Then
            ' Only saved items (ID above 0) trigger a recount here; a new unsaved item is counted
            ' when NewChildSaved fires for it.
            If e.ItemAdded.ID > 0 Then
                CurrentNumberStorageItems = Me.StorageItems.CountStorageItems
            End If

        End If

    End Sub

    Private Sub cStorageContainer_ChildRemoved(sender As Object, e As ItemRemovedEventArgs) Handles MyBase.ChildRemoved
        If TypeOf e.ItemRemoved Is cStorageItem Then
            ' Removing an unsaved item (ID 0 or less) leaves the count unchanged.
            If e.ItemRemoved.ID > 0 Then
                CurrentNumberStorageItems = Me.StorageItems.CountStorageItems
            End If

        End If
    End Sub


    Private Sub cStorageContainer_NewChildSaved(sender As Object, e As ItemAddedEventArgs) Handles MyBase.NewChildSaved

        'both the new item added event and the childadded event fire on a new child being saved
        'this event only fires then.
        'in this case we need to recalculate our StorageItem count for the container.
        If TypeOf e.ItemAdded Is cStorageItem Then
            CurrentNumberStorageItems = Me.StorageItems.CountStorageItems
        End If

    End Sub


    ''' <summary>
    ''' Saves only this row, unlike Save, which first saves every sub container and item.
    ''' </summary>
    Public Sub SaveJustMe() Implements IStorage.SaveJustMe
        MyBase.Save()
    End Sub

#Region "propeties"

    Public Overrides Property Description() As String Implements IStorage.Description
        Get
            Return MyBase.Description

        End Get
        Set(value As String)
            MyBase.Description = value
        End Set
    End Property

    Public ReadOnly Property DisplayType() As enumStorageDisplayType Implements IStorage.DisplayType
        Get
            Return enumStorageDisplayType.Container
        End Get
    End Property

    Public ReadOnly Property HomePath As String Implements IStorage.HomePath
        Get
            ' Display form of HomeLocationPath: "Room~~Cabinet" becomes "Room / Cabinet".
            Return HomeLocationPath.Replace("~~", " / ")
        End Get
    End Property

    ''' <summary>
    ''' The same path as HomePath, with its segments joined by "~~" as a Location stores them.
    ''' </summary>
    Friend ReadOnly Property HomeLocationPath As String
        Get

            ' Climbs through ParentCollection.ParentItem, prepending each container's description
            ' and passing over other kinds of parent, until it reaches a cStorageLocation or runs
            ' out of parents. This container's own description is left out, so a drawer inside
            ' container "Cabinet" inside location "Room" yields "Room~~Cabinet". With no parent
            ' the result is empty, and a chain without a location yields only container
            ' descriptions.
            Dim lpath As New System.Text.StringBuilder
            Dim lparent As FENRIZABaseClassItem = Nothing

            If Not ParentCollection Is Nothing Then
                lparent = ParentCollection.ParentItem
            End If
            While Not TypeOf lparent Is cStorageLocation AndAlso Not lparent Is Nothing
                If TypeOf lparent Is cStorageContainer Then
                    lpath.Insert(0, String.Format("{0}{1}", DirectCast(lparent, cStorageContainer).Description, IIf(lpath.Length > 0, "~~", "")))
                End If
                If Not lparent.ParentCollection Is Nothing Then
                    lparent = lparent.ParentCollection.ParentItem
                Else
                    lparent = Nothing
                End If
            End While

            If Not lparent Is Nothing Then
                lpath.Insert(0, String.Format("{0}{1}", DirectCast(lparent, cStorageLocation).Description, IIf(lpath.Length > 0, "~~", "")))
            End If

            Return lpath.ToString
        End Get

    End Property
#End Region


    ''' <summary>
    ''' Saves depth first: each sub container's subtree, then this container's items, and only then
    ''' this row, whose base result is returned.
    ''' </summary>
    Public Overloads Overrides Function Save() As Integer Implements IStorage.Save

        For Each ccontainer As cChildContainer In ChildContainers
            ccontainer.Container.Save()
        Next

        StorageItems.Save()

        Return MyBase.Save()
    End Function


    Public ReadOnly Property StorageDescription As String Implements IStorage.StorageDescription
        Get
            Return Description
        End Get
    End Property

    'the base class just soft deletes this children which is fine for storage items. Let them stay behind for us to reasign later.
    'storage containers wil have to take the extra step of marking their children as deleted
    Public Overloads Overrides Sub Delete(Optional bSave As Boolean = False)

        ' Items are unlinked by setting their container ID to 0, then saved and removed from this
        ' collection before the container is deleted.
        For Each Item As cStorageItem In Me.StorageItems
            Item.StorageContainerID = 0
        Next
        Me.StorageItems.Save()
        Me.StorageItems.Clear()

        ' Each link row's Delete deletes its sub container, which runs this method again, so the
        ' whole subtree below is removed before the rows are saved.
        For Each ccontainer As cChildContainer In ChildContainers
            ccontainer.Delete()
        Next
        ChildContainers.Save()

        MyBase.Delete(bSave)

    End Sub

    Public ReadOnly Property SpecialCheckoutRights As cStorageSpecialCheckoutRights Implements IStorage.SpecialCheckoutRights
        Get
            ' Loaded once per instance. StorageType is the enumStorageType member named like this
            ' row's table, which Enum.Parse requires to exist, and StorageID is this row's ID.
            If _specialCheckoutRights Is Nothing Then
                Using lCom As System.Data.Common.DbCommand = Me._DB.GetCommand()
                    lCom.CommandText = String.Format("SELECT * FROM tblStorageSpecialCheckoutRight WHERE StorageType = {0} AND StorageID = {1}", CInt([Enum].Parse(GetType(enumStorageType), GetTableName)), Me.ID)
                    _specialCheckoutRights = New cStorageSpecialCheckoutRights(_DB_, GlobalClass)
                    _specialCheckoutRights.Load(lCom)
                End Using
                _specialCheckoutRights.ParentItem = Me
                InitChildClass(_specialCheckoutRights.ToIPTGBaseCollection)
            End If
            Return _specialCheckoutRights
        End Get
    End Property

    ''' <summary>
    ''' Edits this container's own rights with the object passed in, which is Nothing at the top
    ''' call, then passes the top-most container to every descendant. Called on a cabinet with
    ''' Nothing, the cabinet edits with Nothing, while its drawers, their drawers and all items edit
    ''' with the cabinet.
    ''' </summary>
    Public Sub EditRights(newrights As List(Of Integer), ParentStorageObject As FENRIZABaseClassItem) Implements IStorage.EditRights

        Me.SpecialCheckoutRights.EditRights(newrights, ParentStorageObject)
        If ParentStorageObject Is Nothing Then
            ParentStorageObject = Me.ToBaseItem
        End If
        For Each ccontainer As cChildContainer In ChildContainers
            ccontainer.Container.EditRights(newrights, ParentStorageObject)
        Next

        For Each citem As cStorageItem In StorageItems
            citem.EditRights(newrights, ParentStorageObject)
        Next

    End Sub

    Public Event RightsEdited As IStorage.RightsEditedEventHandler Implements IStorage.RightsEdited

    ''' <summary>
    ''' The new right records where it came from: ParentStorageID and ParentStorageType are taken
    ''' from pscr's own storage. The same pscr is then passed down, so every descendant's copy
    ''' points to the originating ancestor rather than to its immediate parent.
    ''' </summary>
    Public Sub AddInheritedRight(pscr As cStorageSpecialCheckoutRight, pParentDescription As String) Implements IStorage.AddInheritedRight
        Dim lcur As cStorageSpecialCheckoutRight = Me.SpecialCheckoutRights.CreateNew
        With lcur

            .StorageID = Me.ID
            .StorageType = cStorageSpecialCheckoutRight.GetStorageType(GetTableName)
            .ParentStorageID = pscr.StorageID
            .ParentStorageType = pscr.StorageType
            .ParentDescription = pParentDescription
            .RightID = pscr.RightID
            .Save()

        End With

        For Each cnewcontainer As cChildContainer In ChildContainers
            cnewcontainer.Container.AddInheritedRight(pscr, pParentDescription)
        Next

        For Each cnewitem As cStorageItem In StorageItems
            cnewitem.AddInheritedRight(pscr, pParentDescription)
        Next


    End Sub

    ''' <summary>
    ''' Works bottom-up: descendants first, then this container. Here any right matching an entry of
    ''' rightstoremove on ParentStorageID, ParentStorageType and RightID is deleted, and the
    ''' collection is saved. Matching on origin rather than on the right's own row lets one list
    ''' remove the corresponding copies throughout the subtree.
    ''' </summary>
    Public Sub RemoveInheritedRights(rightstoremove As List(Of cStorageSpecialCheckoutRight)) Implements IStorage.RemoveInheritedRights

        For Each ccontainer As cChildContainer In ChildContainers
            ccontainer.Container.RemoveInheritedRights(rightstoremove)
        Next

        For Each citem As cStorageItem In StorageItems
            citem.RemoveInheritedRights(rightstoremove)
        Next


        For Each rt As cStorageSpecialCheckoutRight In rightstoremove
            For Each cexistingright As cStorageSpecialCheckoutRight In SpecialCheckoutRights
                If cexistingright.ParentStorageID = rt.ParentStorageID AndAlso cexistingright.ParentStorageType = rt.ParentStorageType AndAlso cexistingright.RightID = rt.RightID Then
                    cexistingright.Delete()
                End If
            Next
        Next
        SpecialCheckoutRights.Save()

    End Sub

    ''' <summary>
    ''' returns the number of items currently stored in the specified container.
    ''' </summary>
    ''' <param name="pID">the ID of the storage container to get the count for</param>
    Public Shared Function ItemCount(ByVal pID As Integer) As Integer
        ' Counts straight from tblStorageItem through DataBaseShared, independent of any instance
        ' and its CurrentNumberStorageItems. IDs of 0 or less return 0 without a query.
        If pID <= 0 Then Return 0
        Dim lcount As Integer = 0
        Dim lsql As String = "SELECT COUNT(StorageItemID) FROM tblStorageItem WHERE StoragecontainerID = " & pID.ToString
        lcount = CIntFromObj(DataBaseShared.ExecuteScalar(lsql))
        Return lcount
    End Function

End Class
