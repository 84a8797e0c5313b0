' Represents one stored-item record, meaning a row of tblStorageItem: where the item lives, which
' case or evidence it belongs to, its checkout and request history, and the special checkout
' rights attached to it. A group item owns link rows in StorageItemGroups, and its Checkin,
' Checkout, Transfer and MakeRequest calls run on each member before acting on the group itself.
' Members that leave a group raise the shared RemoveMeFromGroup event; group instances subscribe
' to it through the eGroupType setter and drop their matching link rows. Location holds a
' "~~"-separated path that several properties reformat. Changing CaseID, EvidenceID,
' StorageItemTypeID or VolumeNumber rebuilds Description unless SuppressDirty is set. Shared
' helpers build or run SQL against the shared data layer.
Imports plaintext = FENRIZA.Shared
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

<Description("Contains data about what items are/have been stored and where they reside. - Individual Row Class for the tblStorageItem Table")> _
Public Class cStorageItem
    Inherits cBaseStorageItem
    Implements IStorage

    ''' <summary>
    ''' Cached case for the CaseID branch of CaseObject only; whether Dispose and the CaseID setter
    ''' dispose it depends on _disposecaseobject.
    ''' </summary>
    Private _caseobject As cCase = Nothing
    ''' <summary>
    ''' Keeps the last evidence object EvidenceObject loaded, so the next read or Dispose can
    ''' dispose it.
    ''' </summary>
    Private _evidenceobject As cEvidence = Nothing

    ''' <summary>
    ''' Shared, so one event serves every instance in the process: raising it from any item calls
    ''' HandleRemove on every instance currently subscribed, and each handler filters by the
    ''' sender's ID.
    ''' </summary>
    Public Shared Event RemoveMeFromGroup(ByVal sender As cStorageItem, ByVal e As System.EventArgs)

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub RemoveHandlers()
        RemoveHandler RemoveMeFromGroup, AddressOf HandleRemove
    End Sub

    Private Sub AddEventHandlers()
        AddHandler RemoveMeFromGroup, AddressOf HandleRemove
    End Sub

    ''' <summary>
    ''' Runs on every subscribed instance. It ignores itself unless it is a GROUP, and ignores
    ''' senders that have no saved ID. Delete(False) defers each removal so the single
    ''' StorageItemGroups.Save commits them together. That Save runs even when no row matched.
    ''' </summary>
    Private Sub HandleRemove(ByVal si As cStorageItem, ByVal e As System.EventArgs)
        If Not Me.eGroupType = enumGroupType.GROUP Then
            Return
        End If
        If si Is Nothing OrElse si.StorageItemID <= 0 Then
            Return
        End If
        For Each usi As cStorageItemGroup In Me.StorageItemGroups
            If usi.MemberStorageItemID = si.StorageItemID Then
                usi.Delete(False)
            End If
        Next
        Me.StorageItemGroups.Save()
    End Sub

    ''' <summary>
    ''' The getter parses the stored numeric GroupType through its string form. Subscription to
    ''' RemoveMeFromGroup happens only through this setter, not by writing GroupType directly.
    ''' </summary>
    Public Property eGroupType() As enumGroupType
        Get
            Return [Enum].Parse(GetType(enumGroupType), Me.GroupType.ToString)
        End Get
        Set(value As enumGroupType)
            Me.GroupType = ElvaRo.Conversion.CInt16FromObj(value)
            Select Case value
                Case enumGroupType.GROUP
                    ' Removing before adding keeps at most one HandleRemove subscription per
                    ' instance when GROUP is assigned repeatedly.
                    RemoveHandlers()
                    AddEventHandlers()
                Case Else
                    RemoveHandlers()
            End Select

        End Set
    End Property

    ''' <summary>
    ''' All three tests must pass. The item-access right counts only when the type names one, the
    ''' special checkout rights must allow the user, and the type's checkout right must be held.
    ''' StorageItemType has to resolve, so StorageItemTypeID must be positive before this is read.
    ''' </summary>
    Public ReadOnly Property CanBeCheckedOutByUser As Boolean
        Get
            If (Me.StorageItemType.ItemAccessRightName.Length = 0 OrElse
                Me._DB.CurrentUser.Rights.CanAccess(Me.StorageItemType.ItemAccessRightName)) AndAlso
                Me.SpecialCheckoutRights.CanBeCheckedOutByUser AndAlso
                Me._DB.CurrentUser.Rights.CanAccess(Me.StorageItemType.CheckoutRightName) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property


    Public ReadOnly Property StorageItemType As cStorageItemType
        Get
            If StorageItemTypeID > 0 Then
                ' Looked up from the global type cache on every read, not stored on the item.
                Return GlobalClass.StorageItemTypes.GetByStorageItemTypeID(Me.StorageItemTypeID)
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Resolution order: the case owning the parent collection, then the case owning the parent
    ''' evidence's collection, then a lookup by CaseID. Only the CaseID path is cached in
    ''' _caseobject.
    ''' </summary>
    Public ReadOnly Property CaseObject As cCase
        Get
            If Not ParentStorageItems Is Nothing AndAlso
                Not ParentStorageItems.ParentCase Is Nothing Then
                Return Me.ParentStorageItems.ParentCase
            ElseIf Not ParentStorageItems Is Nothing AndAlso
                Not ParentStorageItems.ParentEvidence Is Nothing AndAlso
                Not ParentStorageItems.ParentEvidence.ParentCollection Is Nothing AndAlso
                TypeOf ParentStorageItems.ParentEvidence.ParentCollection.ParentItem Is cCase Then
                Return CType(ParentStorageItems.ParentEvidence.ParentCollection.ParentItem, cCase)
            ElseIf Me.CaseID > 0 Then
                If _caseobject Is Nothing Then
                    ' An already-open case is borrowed from GlobalClass.OpenCases and left
                    ' undisposed. Otherwise a fresh case is loaded and marked as owned through
                    ' _disposecaseobject.
                    If GlobalClass.CaseIsReferenced(Me.CaseID) Then
                        _caseobject = CType(GlobalClass.OpenCases(Me.CaseID), cGlobal.OpenCaseInfo).CaseObject
                    Else
                        _caseobject = New cCase(_DB_, GlobalClass)
                        _caseobject.Load(Me.CaseID)
                        _disposecaseobject = True
                    End If
                End If
                Return _caseobject
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' True only when this instance loaded _caseobject itself and therefore must dispose it.
    ''' </summary>
    Private _disposecaseobject As Boolean = False

    Public Property CaseNumber As String = String.Empty
    Public Property CourtType As String = String.Empty
    Public Property Exhibit As String = String.Empty
    Public Property ExhibitID As String = String.Empty

    ''' <summary>
    ''' Every read reloads the evidence and disposes the object returned by the previous read, so a
    ''' returned reference should not be kept across reads.
    ''' </summary>
    Public ReadOnly Property EvidenceObject As cEvidence
        Get
            If Me.EvidenceID > 0 Then
                If Not _evidenceobject Is Nothing Then
                    _evidenceobject.Dispose()
                End If
                _evidenceobject = New cEvidence(_DB_, GlobalClass)
                _evidenceobject.Load(Me.EvidenceID)
                ' A loaded EvidenceID of zero or less is treated as not found; the object is
                ' disposed and the property returns Nothing.
                If _evidenceobject.EvidenceID > 0 Then
                    Return _evidenceobject
                Else
                    _evidenceobject.Dispose()
                    _evidenceobject = Nothing
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property MemberCount As Integer
        Get
            ' Counts group link rows, so it is meaningful only for GROUP items.
            Return StorageItemGroups.Count
        End Get
    End Property

    Public Shared Function GetCaseNumbersFromStorageItemQuery(queryText As String) As IEnumerable(Of StorageItemCourtTypeSearchResult)
        ' Runs the caller's SQL text on the shared connection through Dapper, mapping result
        ' columns by name onto StorageItemCourtTypeSearchResult.
        Return Dapper.SqlMapper.Query(Of StorageItemCourtTypeSearchResult)(CourtDataLayer.DataBaseShared.GetConnection(), queryText, Nothing)
    End Function

    ''' <summary>
    ''' Does nothing unless the item type names a purge-temp location and that container is found.
    ''' StorageItemType must resolve first.
    ''' </summary>
    Public Sub MoveToPurgeTempLocation()
        If Me.StorageItemType.PurgeTempStorageLocationID > 0 Then
            Dim sc As cStorageContainer = GlobalClass.StorageLocations.FindContainer(Me.StorageItemType.PurgeTempStorageLocationID)
            If Not sc Is Nothing Then
                ' Order matters: leave the old collection, then change StorageContainerID, then
                ' join the container's collection and repoint ParentCollection. SetHomeLocation
                ' then rebuilds Location from the parent container when one is reachable, and Save
                ' persists the result.
                Me.ParentCollection.Remove(ID)
                Me.StorageContainerID = Me.StorageItemType.PurgeTempStorageLocationID
                sc.StorageItems.Add(Me)
                Me.ParentCollection = sc.StorageItems
                Me.SetHomeLocation()
                Me.Save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores Location and StorageContainerID from their previous audit values but neither saves
    ''' nor moves the item between collections; the caller must handle both.
    ''' </summary>
    Public Sub ReversePurgeTempLocation()
        Me.Location = ElvaRo.Conversion.StringFromObject(MyBase.GetPreviousAuditValue("Location"))
        Me.StorageContainerID = ElvaRo.Conversion.CIntFromObj(MyBase.GetPreviousAuditValue("StorageContainerID"))
    End Sub

    ''' <summary>
    ''' Each member, and then the group item itself, is checked in and immediately checked out
    ''' again. The check-in location serves as the checkout's from-location and the check-in date as
    ''' the checkout date. Only the group item's own CheckOut result is returned; member results are
    ''' ignored.
    ''' </summary>
    Public Function Transfer(ByVal pcheckinLocation As String, ByVal pcheckinByPartyID As Integer, ByVal pcheckinDate As Date, ByVal ptoLocation As String, ByVal pcheckoutByPartyID As Integer, ByVal pcomment As String) As Boolean
        If Me.eGroupType = enumGroupType.GROUP Then
            For Each si As cStorageItemGroup In Me.StorageItemGroups
                si.MemberStorageItem.ItemCheckouts.CheckIn(pcheckinLocation, pcheckinByPartyID, pcheckinDate, pcomment)
                si.MemberStorageItem.ItemCheckouts.CheckOut(pcheckinLocation, ptoLocation, pcheckoutByPartyID, pcheckinDate, pcomment)
            Next
        End If
        Me.ItemCheckouts.CheckIn(pcheckinLocation, pcheckinByPartyID, pcheckinDate, pcomment)
        Return Me.ItemCheckouts.CheckOut(pcheckinLocation, ptoLocation, pcheckoutByPartyID, pcheckinDate, pcomment)
    End Function

    ''' <summary>
    ''' With the default bDestroyGroup, every member leaves the group and so does a non-group item.
    ''' Passing False keeps the item's group membership, or keeps an emptied group record.
    ''' </summary>
    Public Sub Checkin(ByVal pcheckinLocation As String, ByVal pcheckinByPartyID As Integer, ByVal pcheckinDate As Date, ByVal pcomment As String, Optional ByVal bDestroyGroup As Boolean = True)
        If Me.eGroupType = enumGroupType.GROUP Then
            ' store reference to last checked in item
            Dim usi As cStorageItemGroup = Nothing
            ' remove any members from the group
            For iCtr As Integer = Me.StorageItemGroups.Count - 1 To 0 Step -1
                ' store reference to last checked in item
                usi = Me.StorageItemGroups.Items(iCtr)
                ' Walking indexes from the end keeps the loop valid if Delete drops entries from
                ' Items. Each member's Checkin uses its default bDestroyGroup, so every member
                ' always leaves the group.
                usi.MemberStorageItem.Checkin(pcheckinLocation, pcheckinByPartyID, pcheckinDate, pcomment)
                usi.Delete(False)
            Next

            Me.StorageItemGroups.Save()
        End If
        Me.ItemCheckouts.CheckIn(pcheckinLocation, pcheckinByPartyID, pcheckinDate, pcomment)
        Select Case Me.eGroupType
            Case enumGroupType.GROUP
                ' After its members are removed and saved, an empty group deletes itself with an
                ' immediate save.
                If Me.StorageItemGroups.Count = 0 AndAlso bDestroyGroup Then
                    Me.Delete(True)
                End If
            Case enumGroupType.NONE, enumGroupType.INGROUP
                ' The item saves first and then raises RemoveMeFromGroup; setting NONE also
                ' unsubscribes this instance from that event. Any subscribed GROUP instance then
                ' deletes its link rows to this item.
                If bDestroyGroup Then
                    Me.GroupName = String.Empty
                    Me.eGroupType = enumGroupType.NONE
                    Me.Save()
                    RaiseEvent RemoveMeFromGroup(Me, EventArgs.Empty)
                End If
        End Select
        ' Reloads checkout state after the check-in, whichever branch ran.
        ItemCheckouts.Refresh()
    End Sub
    ''' <summary>
    ''' Members are checked out first and their results are ignored. The group's own CheckOut result
    ''' decides the return value, and Refresh runs on both outcomes so the item reflects what was
    ''' stored.
    ''' </summary>
    Public Function Checkout(ByVal pfromLocation As String, ByVal ptoLocation As String, ByVal pcheckoutByPartyID As Integer, ByVal pcheckoutDate As Date, ByVal pcomment As String) As Boolean
        If Me.eGroupType = enumGroupType.GROUP Then
            For Each usi As cStorageItemGroup In Me.StorageItemGroups
                usi.MemberStorageItem.Checkout(pfromLocation, ptoLocation, pcheckoutByPartyID, pcheckoutDate, pcomment)
            Next
        End If
        If Not ItemCheckouts.CheckOut(pfromLocation, ptoLocation, pcheckoutByPartyID, pcheckoutDate, pcomment) Then
            Refresh()
            Return False
        End If
        Refresh()
        Return True
    End Function


    Public Function IsCheckedOut() As Boolean
        Return ItemCheckouts.IsCheckedOut()
    End Function

    ''' <summary>
    ''' Example: checked out with checkout location "HOME" and no container gives "UNASSIGNED". Not
    ''' checked out, with container 5 and Location "Bldg~~Shelf 3", gives HomeLoc, which is "Shelf
    ''' 3".
    ''' </summary>
    Public ReadOnly Property CurrentLocation As String
        Get
            If Me.IsCheckedOut Then
                Dim s As String = Me.ItemCheckouts.CurrentLocation
                If s = "HOME" AndAlso Me.StorageContainerID <= 0 Then
                    Return "UNASSIGNED"
                Else
                    Return s
                End If
            Else
                If Me.StorageContainerID <= 0 Then
                    Return "UNASSIGNED"
                Else
                    Return Me.HomeLoc
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' When Location is empty, it is filled from the container's HomePath. This changes the item in
    ''' memory without saving it.
    ''' </summary>
    Public ReadOnly Property HomeLoc As String
        Get
            If Me.StorageContainerID > 0 Then
                If Me.Location.Length = 0 Then
                    Dim sc As cStorageContainer =
                        GlobalClass.StorageLocations.FindContainer(Me.StorageContainerID)
                    If Not sc Is Nothing Then
                        Me.Location = sc.HomePath
                    End If
                End If
                If Me.Location.Length = 0 Then
                    Return "UNASSIGNED"
                Else
                    If Me.Location.IndexOf("~~") >= 0 Then
                        ' Returns only the text after the last "~~": "A~~B~~C" yields "C".
                        Return Me.Location.Substring(Me.Location.LastIndexOf("~~") + 2)
                    Else
                        Return Me.Location
                    End If
                End If
            Else
                Return "UNASSIGNED"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Unlike the other two overloads, this one saves immediately.
    ''' </summary>
    Public Sub SetHomeLocation(ByVal pstoragecontainerID As Integer, ByVal ppath As String)
        Me.Location = ppath
        Me.StorageContainerID = pstoragecontainerID
        Me.Save()
    End Sub

    ''' <summary>
    ''' Sets Location only; StorageContainerID and the saved record are untouched.
    ''' </summary>
    Public Sub SetHomeLocation(pathFromStorageLocation As String)
        Location = pathFromStorageLocation
    End Sub

    Public ReadOnly Property HomeLocationFull() As String
        Get
            ' Example: "Bldg~~Shelf 3" becomes "Bldg/Shelf 3". HomePath uses " / " instead and
            ' reports a fixed message when there is no container.
            Return Me.Location.Replace("~~", "/")
        End Get
    End Property

    ''' <summary>
    ''' Leaves Location unchanged when the item's collection has no parent container.
    ''' </summary>
    Public Sub SetHomeLocation()
        If Not Me.ParentStorageItems Is Nothing AndAlso
            Not Me.ParentStorageItems.ParentStorageContainer Is Nothing Then
            ' Stores the container's HomeLocationPath plus its Description joined by "~~", so HomeLoc
            ' yields the container's own description.
            Me.Location = String.Format("{0}~~{1}", Me.ParentStorageItems.ParentStorageContainer.HomeLocationPath,
                                         Me.ParentStorageItems.ParentStorageContainer.Description)
        End If
    End Sub

    ''' <summary>
    ''' The duplicate check covers only the requested-to party on this item. Members of a group
    ''' receive the same request with the message suppressed, and a member that already has one is
    ''' skipped silently.
    ''' </summary>
    Public Sub MakeRequest(ByVal preqdate As Date, ByVal preqby As Integer, ByVal preqto As Integer, ByVal preqloc As String, ByVal preqpriority As Int16, ByVal pcomment As String, Optional ByVal bshowmessage As Boolean = True)
        If ItemCheckouts.UserHasRequest(preqto) Then
            If bshowmessage Then
                GlobalClass.ShowMessageBox("This party already has an active request for this item.", "Duplicate Request", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            If eGroupType = enumGroupType.GROUP Then
                For Each usi As cStorageItemGroup In StorageItemGroups
                    usi.MemberStorageItem.MakeRequest(preqdate, preqby, preqto, preqloc, preqpriority, pcomment, False)
                Next
            End If
            ' The new checkout row is the request itself: flagged RequestNotProcessed and saved at
            ' once.
            Dim ic As cItemCheckout = Me.ItemCheckouts.CreateNew
            With ic
                .RequestDate = preqdate
                .RequestMadeByPartyID = preqby
                .RequestToPartyID = preqto
                .RequestToLocation = preqloc
                .RequestPriority = preqpriority
                .StorageItemID = Me.ID
                .RequestNotProcessed = True
                .Comment = pcomment
                .Save()
            End With
        End If
    End Sub

    Public Sub SaveJustMe() Implements IStorage.SaveJustMe
        ' Same effect as Save here, since the Save override below only forwards to the base.
        MyBase.Save()
    End Sub
    Public Overrides Property Description As String Implements IStorage.Description
        Get
            Return MyBase.Description
        End Get
        Set(value As String)
            MyBase.Description = value
        End Set
    End Property

    ''' <summary>
    ''' Precedence is evidence, then case, then group. A group that carries CaseID 10 therefore
    ''' reports CaseItem, and an item with none of these also falls back to CaseItem.
    ''' </summary>
    Public ReadOnly Property DisplayType As enumStorageDisplayType Implements IStorage.DisplayType
        Get
            If Me.EvidenceID > 0 Then
                Return enumStorageDisplayType.EvidenceItem
            ElseIf Me.CaseID > 0 Then
                Return enumStorageDisplayType.CaseItem
            ElseIf Me.eGroupType = enumGroupType.GROUP Then
                Return enumStorageDisplayType.Group
            Else
                Return enumStorageDisplayType.CaseItem
            End If
        End Get
    End Property

    Public ReadOnly Property HomePath As String Implements IStorage.HomePath
        Get
            If StorageContainerID > 0 Then
                Return Location.Replace("~~", " / ")
            Else
                Return "No Home location Selected"
            End If
        End Get
    End Property

    Public Overrides Function Save() As Integer Implements IStorage.Save
        Return MyBase.Save()
    End Function

    Public ReadOnly Property StorageDescription As String Implements IStorage.StorageDescription
        Get
            Return MyBase.Description
        End Get
    End Property

    ''' <summary>
    ''' Example: type "Box", case "CR-1", volume "2" gives Format("{0} {1}", "CR-1", " VOL: 2").
    ''' Only the ends are trimmed, so the result is "Box: CR-1  VOL: 2", with two inner spaces.
    ''' </summary>
    Public Sub SetStorageDescription()
        If Not Me.StorageItemType Is Nothing Then
            Me.Description = String.Format("{0}: {1}", Me.StorageItemType.Description, Me.ItemIdentifier)
        End If
    End Sub

    ''' <summary>
    ''' A case link wins over an evidence link, and CaseObject or EvidenceObject must resolve for
    ''' this to succeed. With neither link the identifier is "Undetermined".
    ''' </summary>
    Private Function ItemIdentifier() As String
        If Me.CaseID > 0 Then
            'return case number and volume number
            Return String.Format("{0} {1}", Me.CaseObject.CaseNumber, IIf(Me.VolumeNumber.Trim.Length > 0, " VOL: " & Me.VolumeNumber.Trim, String.Empty)).Trim
        ElseIf Me.EvidenceID > 0 Then
            'return evid type code and description
            Return String.Format("{0} {1}", Me.EvidenceObject.EvidenceType_Code, Me.EvidenceObject.Description).Trim
        Else
            Return "Undetermined"
        End If
    End Function

    ''' <summary>
    ''' Loaded on first read and kept until Dispose; later changes in the database are not reloaded.
    ''' </summary>
    Private _specialCheckoutRights As cStorageSpecialCheckoutRights = Nothing
    Public ReadOnly Property SpecialCheckoutRights As cStorageSpecialCheckoutRights Implements IStorage.SpecialCheckoutRights
        Get
            If _specialCheckoutRights Is Nothing Then
                Using cmdDB As DbCommand = Me._DB.GetCommand
                    ' The table name is parsed into enumStorageType, so that enum must contain a
                    ' member spelled like the table name, or Enum.Parse throws.
                    cmdDB.CommandText = String.Format("SELECT * FROM tblStorageSpecialCheckoutRight WHERE StorageType = {0} AND StorageID = {1}", CInt([Enum].Parse(GetType(enumStorageType), Me.GetTableName)), Me.ID)

                    _specialCheckoutRights = New cStorageSpecialCheckoutRights(Me._DB_, Me.GlobalClass)
                    _specialCheckoutRights.Load(cmdDB)

                End Using
                _specialCheckoutRights.ParentItem = Me
                Me.InitChildClass(_specialCheckoutRights.ToIPTGBaseCollection)
            End If
            Return _specialCheckoutRights
        End Get
    End Property

    Public Sub EditRights(ByVal newrights As List(Of Integer), ByVal ParentStorageObject As SharedRemoting.FENRIZABaseClassItem) Implements IStorage.EditRights
        Me.SpecialCheckoutRights.EditRights(newrights, ParentStorageObject)
    End Sub

    Public Event RightsEdited As IStorage.RightsEditedEventHandler Implements IStorage.RightsEdited

    ''' <summary>
    ''' The copy records the source right's owner in ParentStorageID and ParentStorageType so
    ''' RemoveInheritedRights can match it later. It is saved immediately.
    ''' </summary>
    Public Sub AddInheritedRight(pscr As cStorageSpecialCheckoutRight, pParentDescription As String) Implements IStorage.AddInheritedRight
        Dim scr As cStorageSpecialCheckoutRight = Me.SpecialCheckoutRights.CreateNew
        With scr
            .StorageID = Me.ID
            .StorageType = cStorageSpecialCheckoutRight.GetStorageType(Me.GetTableName)
            .ParentStorageID = pscr.StorageID
            .ParentStorageType = pscr.StorageType
            .ParentDescription = pParentDescription
            .RightID = pscr.RightID
            .Save()
        End With
    End Sub

    ''' <summary>
    ''' A row matches when parent ID, parent type and right ID are all equal. Deletes are deferred
    ''' and committed by one Save at the end.
    ''' </summary>
    Public Sub RemoveInheritedRights(ByVal rightstoremove As List(Of cStorageSpecialCheckoutRight)) Implements IStorage.RemoveInheritedRights
        For Each toRemove As cStorageSpecialCheckoutRight In rightstoremove
            For Each scr As cStorageSpecialCheckoutRight In Me.SpecialCheckoutRights
                If scr.ParentStorageID = toRemove.ParentStorageID AndAlso
                    scr.ParentStorageType = toRemove.ParentStorageType AndAlso
                    scr.RightID = toRemove.RightID Then
                    scr.Delete(False)
                End If
            Next
        Next
        Me.SpecialCheckoutRights.Save()
    End Sub

    ''' <summary>
    ''' Walks up the ancestry through ParentCollection.ParentItem for as long as each parent
    ''' implements IStorage. No check against existing rows is made, so each call adds a fresh set
    ''' of copies.
    ''' </summary>
    Public Sub AddInheritedRights()
        Dim rightsToAdd As New List(Of cStorageSpecialCheckoutRight)
        Dim iss As IStorage = Nothing
        If Not Me.ParentCollection Is Nothing Then
            iss = TryCast(Me.ParentCollection.ParentItem, IStorage)
        End If
        While Not iss Is Nothing
            For Each scr As cStorageSpecialCheckoutRight In iss.SpecialCheckoutRights
                ' Only rights set directly on the ancestor are copied. Rights it had itself
                ' inherited are skipped, because the walk reaches their true owner anyway.
                If scr.ParentStorageID = 0 Then
                    'add this right thats been set at the direct level but only once bc otherwise we are coding for something that is not required
                    Me.AddInheritedRight(scr, iss.Description)
                End If
            Next
            ' Each IStorage ancestor must also be the base item class cast to here; otherwise
            ' TryCast yields Nothing and the member access throws.
            If Not TryCast(iss, FENRIZABaseClassItem).ParentCollection Is Nothing AndAlso
                Not TryCast(iss, FENRIZABaseClassItem).ParentCollection.ParentItem Is Nothing Then
                iss = TryCast(TryCast(iss, FENRIZABaseClassItem).ParentCollection.ParentItem, IStorage)
            Else
                iss = Nothing
            End If
        End While
    End Sub

    Public Overrides Sub Dispose()
        ' The shared event's delegate keeps a reference to this instance, so unsubscribing is
        ' required for the item to stop receiving removals.
        RemoveHandlers()
        If Not _caseobject Is Nothing Then
            ' An owned case is disposed, while a borrowed open case is only dropped.
            If _disposecaseobject Then
                _caseobject.Dispose()
            Else
                _caseobject = Nothing
            End If
        End If
        If Not _evidenceobject Is Nothing Then
            _evidenceobject.Dispose()
            _evidenceobject = Nothing
        End If
        If Not _specialCheckoutRights Is Nothing Then

            _specialCheckoutRights.Dispose()
        End If
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' A changed CaseID drops the cached case, disposing it if owned, so CaseObject reloads. The
    ''' description is then rebuilt unless SuppressDirty is set or no type is known.
    ''' </summary>
    Public Overrides Property CaseID As Integer
        Get
            Return MyBase.CaseID
        End Get
        Set(value As Integer)
            If value <> MyBase.CaseID AndAlso Not _caseobject Is Nothing Then
                If _disposecaseobject Then
                    _caseobject.Dispose()
                End If
                _caseobject = Nothing
                _disposecaseobject = False
            End If
            MyBase.CaseID = value
            If Not SuppressDirty AndAlso StorageItemTypeID > 0 Then
                Me.SetStorageDescription()
            End If
        End Set
    End Property
    ''' <summary>
    ''' No cache reset is needed here, since EvidenceObject reloads on every read.
    ''' </summary>
    Public Overrides Property EvidenceID As Integer
        Get
            Return MyBase.EvidenceID
        End Get
        Set(value As Integer)
            MyBase.EvidenceID = value
            If Not SuppressDirty AndAlso StorageItemTypeID > 0 Then
                Me.SetStorageDescription()
            End If
        End Set
    End Property
    ''' <summary>
    ''' The rebuild waits for a case or evidence link; without one the description would read "Type:
    ''' Undetermined".
    ''' </summary>
    Public Overrides Property StorageItemTypeID As Integer
        Get
            Return MyBase.StorageItemTypeID
        End Get
        Set(value As Integer)
            MyBase.StorageItemTypeID = value
            If Not SuppressDirty AndAlso (CaseID > 0 OrElse EvidenceID > 0) Then
                Me.SetStorageDescription()
            End If
        End Set
    End Property
    Public Overrides Property VolumeNumber As String
        Get
            Return MyBase.VolumeNumber
        End Get
        Set(value As String)
            MyBase.VolumeNumber = value
            If Not SuppressDirty AndAlso (CaseID > 0 OrElse EvidenceID > 0) Then
                Me.SetStorageDescription()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reading SpecialCheckoutRights may load them first. Their deletion is always saved, even when
    ''' bSave is False and the item itself is only marked.
    ''' </summary>
    Public Overrides Sub Delete(Optional ByVal bSave As Boolean = False)
        For Each scr As cStorageSpecialCheckoutRight In Me.SpecialCheckoutRights
            scr.Delete(False)
        Next
        Me.SpecialCheckoutRights.Save()
        MyBase.Delete(bSave)
    End Sub
    ''' <summary>
    ''' Lists active parties that have a login and whose role holds the item-access right named by
    ''' the given type, plus every active Administrator, ordered by display name. UNION ALL keeps
    ''' duplicates, so an administrator whose role also holds the right appears twice.
    ''' </summary>
    Shared Function PartySQL(ByVal storageItemTypeID As Integer) As String
        Dim retVal As String = String.Empty
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("SELECT							                                                            ")
        sb.AppendLine("    P.PARTYID								                                                 ")
        sb.AppendLine("    ,DBO.FNGETDISPLAYNAMEBYPARTYID(P.PARTYID) AS DisplayName							         ")
        sb.AppendLine("    ,ROL.ROLENAME								                                             ")
        sb.AppendLine("FROM								                                                         ")
        sb.AppendLine("    TBLPARTY P WITH (NOLOCK)								                                     ")
        sb.AppendLine("          INNER JOIN TBLROLE ROL WITH (NOLOCK)						                            ")
        sb.AppendLine("                ON P.USERROLEID=ROL.ROLEID							                        ")
        sb.AppendLine("          INNER JOIN TBLROLERIGHT RR WITH (NOLOCK)						                        ")
        sb.AppendLine("                ON ROL.ROLEID=RR.ROLEID								                        ")
        sb.AppendLine("          INNER JOIN TBLRIGHT R WITH (NOLOCK)							                        ")
        sb.AppendLine("                ON RR.RIGHTID=R.RIGHTID								                        ")
        sb.AppendLine("          INNER JOIN (SELECT ITEMACCESSRIGHTNAME FROM TBLSTORAGEITEMTYPE WITH (NOLOCK) WHERE STORAGEITEMTYPEID= {0} ) X		")
        sb.AppendLine("                ON R.RIGHTNAME=X.ITEMACCESSRIGHTNAME						                        ")
        sb.AppendLine("WHERE								                                                            ")
        sb.AppendLine("    ISNULL(P.USERLOGIN,'') <> '' AND 						                                    ")
        sb.AppendLine("    P.USERACTIVE=1 								                                            ")
        sb.AppendLine("UNION ALL								                                                         ")
        sb.AppendLine("      SELECT								                                                     ")
        sb.AppendLine("            P.PARTYID								                                               ")
        sb.AppendLine("            ,DBO.FNGETDISPLAYNAMEBYPARTYID(P.PARTYID) AS DisplayName						                ")
        sb.AppendLine("            ,ROL.ROLENAME								                                        ")
        sb.AppendLine("      FROM								                                                     ")
        sb.AppendLine("            TBLPARTY P WITH (NOLOCK)								                                   ")
        sb.AppendLine("                  INNER JOIN TBLROLE ROL WITH (NOLOCK)							                       ")
        sb.AppendLine("                        ON P.USERROLEID=ROL.ROLEID							                        ")
        sb.AppendLine("      WHERE								                                                      ")
        sb.AppendLine("            ISNULL(P.USERLOGIN,'') <> '' AND 						                                  ")
        sb.AppendLine("            P.USERACTIVE=1 AND							                                            ")
        sb.AppendLine("            ROL.ROLENAME = 'Administrator'            							               ")
        sb.AppendLine("ORDER BY 								                                                        ")
        sb.AppendLine("      DisplayName")
        retVal = sb.ToString
        ' The whole text is a format string, so {0} is the only placeholder and the integer type
        ' ID is inserted directly.
        retVal = String.Format(retVal, storageItemTypeID)
        Return retVal
    End Function
    ''' <summary>
    ''' Finds storage items whose evidence belongs to the case with this number. Nothing becomes an
    ''' empty string, and single quotes are doubled, so "A'1" becomes 'A''1'.
    ''' </summary>
    Public Shared Function GetEvidenceFromCaseNumberSQL(ByVal ptext As String) As String
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  si.*")
        sb.AppendLine("FROM tblStorageItem si WITH (NOLOCK)")
        sb.AppendLine("  INNER JOIN tblCaseEvidence ce WITH (NOLOCK)")
        sb.AppendLine("    ON si.EvidenceID = ce.EvidenceID")
        sb.AppendLine("  INNER JOIN tblCase c WITH (NOLOCK)")
        sb.AppendLine("    ON ce.CaseID = c. CaseID")
        sb.AppendLine("WHERE")
        sb.AppendLine("    c.CaseNumber = '{0}'")
        Return String.Format(sb.ToString, If(ptext, String.Empty).Replace("'", "''"))
    End Function

    Public Shared Function CaseIDFromStorageItemID(pstorageItemID As Integer) As Integer
        Dim icaseid As Integer = 0
        ' An ID of zero or less returns 0 without querying.
        If pstorageItemID > 0 Then
            Dim ssql As String = String.Format("SELECT CaseID FROM tblStorageItem WHERE StorageItemID = {0}", pstorageItemID)
            icaseid = ElvaRo.Conversion.CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalar(ssql))
        End If
        Return icaseid
    End Function

    ''' <summary>
    ''' Uses the shared data layer and globals, not an instance's, and loads the rows whose
    ''' GroupType column equals 2.
    ''' </summary>
    Public Shared Function GetGroups() As cStorageItems
        Dim Groups As New cStorageItems(CourtDataLayer.DataBaseShared, CourtDataLayer.GlobalsShared)
        Groups.Load("SELECT * FROM tblStorageItem WHERE GroupType = 2")
        Return Groups
    End Function
End Class
