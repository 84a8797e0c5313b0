' Holds the business rules for case notes, note types, case party addresses and case party
' relationships. cCaseNote decides whether the current user may view, add, update, delete or
' change a note. It first looks up the note's numeric PrivateNote code in the "NoteType" lookup
' group to find a right name, and falls back to fixed right names per NoteType value when no
' lookup row exists. The same class keeps the note's sharing list in CaseNoteParties, and as an
' IImageClass it lazily loads attached documents and can copy page images from a docket into them.
' cCasePartyAddress finds its address by walking up its parent collections to the owning cCase,
' and both address and relationship rows cache the display name of the last modifier.
Imports System.Collections.ObjectModel
Imports FENRIZA.Court.Tag
Imports FENRIZA.SharedRemoting
Imports CourtConstants
Imports FENRIZA.Court.iTagMonitor
Imports FENRIZA.Court.Jail
Imports Aspose.Words
Imports GlobalPayments
Imports PioneerPayments
Imports FENRIZA.BM.BMSharedRemoting

''' <summary>
''' cCaseNote Business Class.  Inherits from the code generated cBaseCaseNote.
''' </summary>
''' <remarks> </remarks>
<System.ComponentModel.Description("(tblCaseNote table has no MS_Description Extended Property) - Individual Row Class for the tblCaseNote Table")> _
Public Class cCaseNote
    Inherits cBaseCaseNote
    Implements IImageClass


    ''' <summary>
    ''' The database and global objects passed here back _DB_ and GlobalClass, which every rights
    ''' check, lookup and document load below depends on.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' This attribute only produces a compiler warning, whereas the party address classes below
    ''' pass True and so turn any use of their parameterless constructor into a compile error.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Exposes the numeric PrivateNote column as a NoteType. Enum.Parse accepts the number's string
    ''' form, and a number with no named member parses to that raw value rather than failing; the
    ''' setter stores the enum back as an Int16.
    ''' </summary>
    Public Property ePrivateNote() As NoteType
        Get
            Return [Enum].Parse(GetType(NoteType), PrivateNote.ToString)
        End Get
        Set(ByVal value As NoteType)
            PrivateNote = ElvaRo.Conversion.CInt16FromObj(value)
        End Set
    End Property

    ''' <summary>
    ''' Deletes any and all images for from the passed pToDocSequence and inserts the images from the FromDocSequence.
    ''' </summary>
    ''' <param name="pCaseDocketID">The CaseDocketID of the docket from which the images are to be copied.</param>
    ''' <param name="pFromDocSequence">The Document Sequence from which the images to be copied.</param>
    ''' <param name="pToDocSequence">The Document Sequence to which the images are to be inserted.</param>
    ''' <param name="pActionMode"> A string that indicates the action during the copy. The string value of REPLACE is
    ''' the only acceptable value, anything else will delete all pages for the ToDocSequence and insert the images.
    ''' </param>
    ''' <remarks>Images should not already exist for the target document sequence, this will only support adding pages.</remarks>
    Public Sub PasteImages(ByVal pCaseDocketID As Integer, ByVal pFromDocSequence As Integer, ByVal pToDocSequence As Integer, ByVal pActionMode As String)
        ' The source docket's Documents collection supplies the pages that are copied onto this
        ' note.
        Dim loCaseDocket As New cCaseDocket(_DB_, GlobalClass)
        Call loCaseDocket.Load(pCaseDocketID)
        Dim loDoc As cDocument = Nothing
        ' Only a mode equal to "REPLACE", compared ignoring case, clears the target sequence
        ' first; any other value leaves existing pages in place and appends the copies after them.
        If String.Compare(pActionMode, "REPLACE", True) = 0 Then
            ' Walking from the last index down keeps the remaining indexes valid if Delete removes
            ' the item from the collection.
            For liIdx As Integer = Documents.Count - 1 To 0 Step -1
                If Documents.Items(liIdx).DocumentSequence = pToDocSequence Then
                    Documents.Items(liIdx).Delete()
                End If
            Next
        End If
        ' Count with a sequence argument counts only pages in that document sequence, so a source
        ' sequence with no pages copies nothing.
        If loCaseDocket.Documents.Count(pFromDocSequence) > 0 Then
            ' Sorting by document and then page sequence copies pages in their source order, so
            ' the page numbers assigned below follow that order.
            loCaseDocket.Documents.Sort("DocumentSequence , PageSequence")
            For Each loFromDoc As cDocument In loCaseDocket.Documents
                If loFromDoc.DocumentSequence = pFromDocSequence Then
                    loDoc = Me.Documents.CreateNew
                    ' set a few properties.
                    With loDoc
                        .DocumentSequence = pToDocSequence
                        ' The page number comes from the current count of documents in the target
                        ' sequence, which grows by one with each page copied in this loop.
                        .PageSequence = Documents.Count(.DocumentSequence)
                        ' Source table name and ID tie the copy to this note, matching the keys
                        ' the Documents property later loads by.
                        .SourceTableName = Me.GetTableName
                        .SourceTableID = Me.ID
                        .DocumentExtension = loFromDoc.DocumentExtension
                        .Save()
                        ' Both objects are switched to the current image before the stream is read
                        ' from one and written to the other, so the current image is copied first.
                        loFromDoc.ImageAccessType = eImageAccessType.Current
                        .ImageAccessType = eImageAccessType.Current
                        .SaveImage(loFromDoc.ImageStream, False)
                        .Save()
                        ' An original image is copied as a second step, and only when the source
                        ' page has one.
                        If loFromDoc.HasOriginalImage Then
                            loFromDoc.ImageAccessType = eImageAccessType.Original
                            .ImageAccessType = eImageAccessType.Original
                            .SaveImage(loFromDoc.ImageStream, False)
                        End If
                        .Save()
                    End With
                    ' Each page's image streams are released before the next page, so image data
                    ' is not kept for the whole loop.
                    loFromDoc.DisposeOfImageStream()
                    loDoc.DisposeOfImageStream()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The note's creator can always view it. Otherwise, when a lookup row exists, its LookupKey
    ''' forms the right "ViewEdit" + key, and a blank key needs no right; for example a key of "X"
    ''' checks "ViewEditX". Private and prosecutor-private notes then also need sharing, and the
    ''' fixed switch further down applies only when no lookup row is found.
    ''' </summary>
    Public Function LoggedInUserCanView() As Boolean
        Dim lbCanView As Boolean = False
        If _DB.CurrentUser.PartyID = CreateByUserID Then
            Return True
        End If
        Dim loNoteType As cLookup = GlobalClass.Lookups.GetByLookupGroupCode("NoteType", PrivateNote.ToString)
        If loNoteType IsNot Nothing Then
            lbCanView = String.IsNullOrWhiteSpace(loNoteType.LookupKey) OrElse _DB.CurrentUser.Rights.OnlyCanAccess("ViewEdit" & loNoteType.LookupKey)
            If lbCanView Then
                Select Case CType([Enum].Parse(GetType(NoteType), PrivateNote.ToString), NoteType)
                    Case CourtConstants.NoteType.Private
                        'In settings, we can specify that the view as bypassing the current code of Requiring the user to be current on the NoteShare List
                        If GlobalClass.Settings.BypassSharingCheckForPrivateNotes Then
                            lbCanView = True
                        Else
                            lbCanView = IsSharedWithParty(_DB.CurrentUser.PartyID)
                        End If

                    ' Prosecutor-private notes ignore the bypass setting and always need the user
                    ' on the share list.
                    Case CourtConstants.NoteType.ProsecutorPrivate
                        lbCanView = IsSharedWithParty(_DB.CurrentUser.PartyID)
                End Select
            End If
            ' Returning here means a found lookup row always decides the result, even when its
            ' type matches none of the cases above.
            Return lbCanView
        End If

        Select Case CType([Enum].Parse(GetType(NoteType), PrivateNote.ToString), NoteType)
            Case CourtConstants.NoteType.Public
                'Any one can see this. (unless by property of item, Case Note Parent that restricts viewing. Not implemented at this time)
                Return True
            Case CourtConstants.NoteType.Judge
                Return _DB.CurrentUser.Rights.OnlyCanAccess("ViewEditJudgeNote")
            Case CourtConstants.NoteType.Private
                'In settings, we can specify that the view as bypassing the current code of Requiring the user to be current on the NoteShare List
                If GlobalClass.Settings.BypassSharingCheckForPrivateNotes Then
                    ' In this fallback path the fixed right "ViewEditPrivateNote" is required,
                    ' either alone when bypass is on or together with sharing or authorship when
                    ' it is off.
                    Return _DB.CurrentUser.Rights.OnlyCanAccess("ViewEditPrivateNote") OrElse CreateByUserID = _DB.CurrentUser.PartyID
                Else
                    Return _DB.CurrentUser.Rights.OnlyCanAccess("ViewEditPrivateNote") AndAlso (IsSharedWithParty(_DB.CurrentUser.PartyID) OrElse CreateByUserID = _DB.CurrentUser.PartyID)
                End If
            Case CourtConstants.NoteType.Court
                Return _DB.CurrentUser.Rights.OnlyCanAccess("ViewEditCourtNote")
            Case CourtConstants.NoteType.Prosecutor
                Return _DB.CurrentUser.Rights.OnlyCanAccess("ViewEditProsecutorNote")
            Case CourtConstants.NoteType.ProsecutorPrivate
                ' Prosecutor-private notes need no right in this path, only authorship or sharing.
                Return _DB.CurrentUser.PartyID = CreateByUserID OrElse IsSharedWithParty(_DB.CurrentUser.PartyID)
        End Select

        ' A PrivateNote value that matches no listed NoteType is denied.
        Return False

    End Function

    ''' <summary>
    ''' Updating is only considered when the note's case is reachable, either directly or through
    ''' its docket's case, and is not read-only; otherwise the result is False. The creator may
    ''' always update. Because creators have already returned, the private-type checks below leave
    ''' private and prosecutor-private notes updatable by no one else.
    ''' </summary>
    Public Function LoggedInUserCanUpdate() As Boolean
        If (ParentCaseNotes.ParentCase IsNot Nothing AndAlso ParentCaseNotes.ParentCase.IsReadOnly = False) OrElse
            (ParentCaseNotes.ParentCaseDocket IsNot Nothing AndAlso ParentCaseNotes.ParentCaseDocket.ParentCaseDockets IsNot Nothing AndAlso ParentCaseNotes.ParentCaseDocket.ParentCaseDockets.ParentCase IsNot Nothing AndAlso
            ParentCaseNotes.ParentCaseDocket.ParentCaseDockets.ParentCase.IsReadOnly = False) Then
            If _DB.CurrentUser.PartyID = CreateByUserID Then
                Return True
            End If
            Dim loNoteType As cLookup = GlobalClass.Lookups.GetByLookupGroupCode("NoteType", PrivateNote.ToString)
            If loNoteType IsNot Nothing Then
                Dim lbCanUpdate As Boolean = String.IsNullOrWhiteSpace(loNoteType.LookupKey) OrElse _DB.CurrentUser.Rights.CanUpdate("ViewEdit" & loNoteType.LookupKey)
                If lbCanUpdate Then
                    Select Case CType([Enum].Parse(GetType(NoteType), PrivateNote.ToString), NoteType)
                        Case CourtConstants.NoteType.Private, CourtConstants.NoteType.ProsecutorPrivate
                            lbCanUpdate = _DB.CurrentUser.PartyID = CreateByUserID
                    End Select
                End If
                Return lbCanUpdate
            End If

            Select Case CType([Enum].Parse(GetType(NoteType), PrivateNote.ToString), NoteType)
                Case CourtConstants.NoteType.Public
                    Return True
                Case CourtConstants.NoteType.Judge
                    Return _DB.CurrentUser.Rights.CanUpdate("ViewEditJudgeNote")
                Case CourtConstants.NoteType.Private, CourtConstants.NoteType.ProsecutorPrivate
                    Return _DB.CurrentUser.Rights.CanUpdate("ViewEditPrivateNote") AndAlso _DB.CurrentUser.PartyID = CreateByUserID
                Case CourtConstants.NoteType.Court
                    Return _DB.CurrentUser.Rights.CanUpdate("ViewEditCourtNote")
                Case CourtConstants.NoteType.Prosecutor
                    Return _DB.CurrentUser.Rights.CanUpdate("ViewEditProsecutorNote")
            End Select
        End If

        Return False
    End Function

    ''' <summary>
    ''' Uses the same editable-case gate and creator shortcut as update. With a lookup row only the
    ''' add right is checked and private types get no extra restriction; the fallback switch uses
    ''' ePrivateNote and the fixed add rights.
    ''' </summary>
    Public Function LoggedInUserCanAdd() As Boolean
        If (ParentCaseNotes.ParentCase IsNot Nothing AndAlso ParentCaseNotes.ParentCase.IsReadOnly = False) OrElse
            (ParentCaseNotes.ParentCaseDocket IsNot Nothing AndAlso ParentCaseNotes.ParentCaseDocket.ParentCaseDockets IsNot Nothing AndAlso ParentCaseNotes.ParentCaseDocket.ParentCaseDockets.ParentCase IsNot Nothing AndAlso
            ParentCaseNotes.ParentCaseDocket.ParentCaseDockets.ParentCase.IsReadOnly = False) Then
            If _DB.CurrentUser.PartyID = CreateByUserID Then
                Return True
            End If
            Dim loNoteType As cLookup = GlobalClass.Lookups.GetByLookupGroupCode("NoteType", PrivateNote.ToString)
            If loNoteType IsNot Nothing Then
                Return String.IsNullOrWhiteSpace(loNoteType.LookupKey) OrElse _DB.CurrentUser.Rights.CanAdd("ViewEdit" & loNoteType.LookupKey)
            End If

            Select Case ePrivateNote
                Case CourtConstants.NoteType.Public
                    Return True
                Case CourtConstants.NoteType.Judge
                    Return _DB.CurrentUser.Rights.CanAdd("ViewEditJudgeNote")
                Case CourtConstants.NoteType.Private, CourtConstants.NoteType.ProsecutorPrivate
                    Return _DB.CurrentUser.Rights.CanAdd("ViewEditPrivateNote")
                Case CourtConstants.NoteType.Court
                    Return _DB.CurrentUser.Rights.CanAdd("ViewEditCourtNote")
                Case CourtConstants.NoteType.Prosecutor
                    Return _DB.CurrentUser.Rights.CanAdd("ViewEditProsecutorNote")
            End Select
        End If
        Return False
    End Function

    ''' <summary>
    ''' Mirrors LoggedInUserCanUpdate with delete rights: the creator may delete, and private and
    ''' prosecutor-private notes can be deleted by no one else.
    ''' </summary>
    Public Function LoggedInUserCanDelete() As Boolean
        If (ParentCaseNotes.ParentCase IsNot Nothing AndAlso ParentCaseNotes.ParentCase.IsReadOnly = False) OrElse
            (ParentCaseNotes.ParentCaseDocket IsNot Nothing AndAlso ParentCaseNotes.ParentCaseDocket.ParentCaseDockets IsNot Nothing AndAlso ParentCaseNotes.ParentCaseDocket.ParentCaseDockets.ParentCase IsNot Nothing AndAlso
            ParentCaseNotes.ParentCaseDocket.ParentCaseDockets.ParentCase.IsReadOnly = False) Then
            If _DB.CurrentUser.PartyID = CreateByUserID Then
                Return True
            End If
            Dim loNoteType As cLookup = GlobalClass.Lookups.GetByLookupGroupCode("NoteType", PrivateNote.ToString)
            If loNoteType IsNot Nothing Then
                Dim lbCanDelete As Boolean = String.IsNullOrWhiteSpace(loNoteType.LookupKey) OrElse _DB.CurrentUser.Rights.CanDelete("ViewEdit" & loNoteType.LookupKey)
                If lbCanDelete Then
                    Select Case CType([Enum].Parse(GetType(NoteType), PrivateNote.ToString), NoteType)
                        Case CourtConstants.NoteType.Private, CourtConstants.NoteType.ProsecutorPrivate
                            lbCanDelete = _DB.CurrentUser.PartyID = CreateByUserID
                    End Select
                End If
                Return lbCanDelete
            End If

            Select Case ePrivateNote
                Case CourtConstants.NoteType.Public
                    Return True
                Case CourtConstants.NoteType.Judge
                    Return _DB.CurrentUser.Rights.CanDelete("ViewEditJudgeNote")
                Case CourtConstants.NoteType.Private, CourtConstants.NoteType.ProsecutorPrivate
                    Return _DB.CurrentUser.Rights.CanDelete("ViewEditPrivateNote") AndAlso _DB.CurrentUser.PartyID = CreateByUserID
                Case CourtConstants.NoteType.Court
                    Return _DB.CurrentUser.Rights.CanDelete("ViewEditCourtNote")
                Case CourtConstants.NoteType.Prosecutor
                    Return _DB.CurrentUser.Rights.CanDelete("ViewEditProsecutorNote")
            End Select
        End If
        Return False
    End Function

    ''' <summary>
    ''' Needs an editable case through either path, and then only the creator may change the note;
    ''' no rights are consulted.
    ''' </summary>
    Public Function LoggedInUserCanChange() As Boolean
        If (ParentCaseNotes.ParentCase IsNot Nothing AndAlso ParentCaseNotes.ParentCase.IsReadOnly = False) OrElse
            (ParentCaseNotes.ParentCaseDocket IsNot Nothing AndAlso ParentCaseNotes.ParentCaseDocket.ParentCaseDockets IsNot Nothing AndAlso ParentCaseNotes.ParentCaseDocket.ParentCaseDockets.ParentCase IsNot Nothing AndAlso
            ParentCaseNotes.ParentCaseDocket.ParentCaseDockets.ParentCase.IsReadOnly = False) Then

            Return (ParentCaseNotes.ParentCase Is Nothing OrElse ParentCaseNotes.ParentCase.IsReadOnly = False) AndAlso _DB.CurrentUser.PartyID = CreateByUserID
        End If
        Return False
    End Function

#Region " Sharing Notes "

    ''' <summary>
    ''' Party IDs of zero or below are never shared. The search runs over the in-memory
    ''' CaseNoteParties, so links added but not yet saved count as shared.
    ''' </summary>
    Public Function IsSharedWithParty(ByVal pPartyID As Integer) As Boolean
        Dim lbShared As Boolean = False
        If pPartyID > 0 Then
            If CaseNoteParties.Where(Function(x) x.PartyID = pPartyID).FirstOrDefault IsNot Nothing Then
                lbShared = True
            End If
        End If

        Return lbShared
    End Function

    ''' <summary>
    ''' Adds one link only when the party is not already on the list, so repeated calls do not
    ''' create duplicates. Nothing is saved here, unlike SyncShareParties, so the caller must save
    ''' CaseNoteParties.
    ''' </summary>
    Public Sub ShareWithParty(ByVal pPartyID As Integer)
        If pPartyID > 0 Then
            If IsSharedWithParty(pPartyID) = False Then
                Dim loCaseNoteParty As cCaseNoteParty = CaseNoteParties.CreateNew
                loCaseNoteParty.PartyID = pPartyID
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every link for the party is deleted, including any duplicates. No save is made here.
    ''' </summary>
    Public Sub UnShareWithParty(ByVal pPartyID As Integer)
        If pPartyID > 0 Then
            If IsSharedWithParty(pPartyID) = True Then
                Dim loList As List(Of cCaseNoteParty) = Me.CaseNoteParties.Where(Function(x) x.PartyID = pPartyID).ToList
                If loList IsNot Nothing AndAlso loList.Count > 0 Then
                    For Each loCaseNoteParty As cCaseNoteParty In loList
                        loCaseNoteParty.Delete(False)
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes the share list match idList and saves it. For example, existing links {5, 7} with
    ''' idList {7, 9} delete 5, add 9 and save. An empty list removes every link, and Nothing leaves
    ''' the list untouched.
    ''' </summary>
    Public Sub SyncShareParties(idList As List(Of Integer))
        If idList IsNot Nothing Then
            ' ToList takes a snapshot first, so deleting links does not change the sequence being
            ' enumerated.
            For Each loCaseNoteParty As cCaseNoteParty In
                CaseNoteParties.Where(Function(x) (idList.Contains(x.PartyID)) = False).ToList

                loCaseNoteParty.Delete(False)
            Next

            For Each liPartyID As Integer In idList
                ' As in ShareWithParty, IDs of zero or below are skipped.
                If liPartyID > 0 AndAlso IsSharedWithParty(liPartyID) = False Then
                    Dim loCaseNoteParty As cCaseNoteParty = CaseNoteParties.CreateNew
                    loCaseNoteParty.PartyID = liPartyID
                End If
            Next

            ' Unlike ShareWithParty and UnShareWithParty, this method persists the deletions and
            ' additions itself.
            CaseNoteParties.Save()

        End If
    End Sub

#End Region

#Region " IImageClass Interface Methods "

    ''' <summary>
    ''' Supplies the table name that documents use as their SourceTableName for this note.
    ''' </summary>
    Public ReadOnly Property ClassGetTableName As String Implements IImageClass.ClassGetTableName
        Get
            Return GetTableName()
        End Get
    End Property

    Public ReadOnly Property ClassID As Integer Implements IImageClass.ClassID
        Get
            Return ID()
        End Get
    End Property

    Public Event DeletingImage As IImageClass.DeletingImageEventHandler Implements IImageClass.DeletingImage

#Region " IImageClass Properties "
    ''' <summary>
    ''' Reading the count goes through Documents, so the first read triggers the document load. The
    ''' setter does nothing with the assigned value.
    ''' </summary>
    Public Property DocumentCount As Integer Implements IImageClass.DocumentCount
        Get
            Return Documents.Count
        End Get
        Set(value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Lazily created cache of this note's documents; it stays Nothing until Documents is first
    ''' read or after ReloadDocuments.
    ''' </summary>
    Private WithEvents _documents As cDocuments = Nothing

    ''' <summary>
    ''' The sequence filter only affects the first call that builds the cache; later calls return
    ''' the cached collection whatever argument they pass. An unsaved note (ID of zero or below)
    ''' gets an empty collection with nothing loaded.
    ''' </summary>
    Public ReadOnly Property Documents(Optional ByVal piDocumentSequence As Integer = 0) As cDocuments Implements IImageClass.Documents
        Get
            If _documents Is Nothing Then
                _documents = New cDocuments(_DB_, _GlobalClass)
                If Me.ID > 0 Then
                    _documents.LoadBySourceTableIDSourceTableName(Me.ID, Me.GetTableName, piDocumentSequence)
                End If
                ' Setting ParentItem lets each document reach this note through its collection.
                _documents.ParentItem = Me
                Me.InitChildClass(_documents)
                If Me.DocumentCount <> -1 Then
                    Me.DocumentCount = _documents.Count
                End If

            End If
            Return _documents
        End Get
    End Property

    ''' <summary>
    ''' The type is judged only from the first document's extension, lowercased. For example
    ''' "MEDIA.mp4" becomes "media.mp4" and is MEDIA, "media.pdf" is PDF, and an unlisted extension
    ''' such as "jpg" gives None.
    ''' </summary>
    Public ReadOnly Property ImageType As eImageType Implements IImageClass.ImageType
        Get
            If Documents.Count > 0 Then
                Select Case Documents.InnerList(0).DocumentExtension.ToLower
                    Case ""
                        Return eImageType.None
                    Case "tif"
                        Return eImageType.TIF
                    Case "pdf", "media.pdf"
                        Return eImageType.PDF
                    Case "doc", "docf"
                        Return eImageType.DOC
                    Case Else
                        If Documents.InnerList(0).DocumentExtension.ToLower.StartsWith("media") Then
                            Return eImageType.MEDIA
                        End If
                End Select
            End If
            Return eImageType.None
        End Get
    End Property

    ''' <summary>
    ''' Overrides Load only so that the base loader also satisfies the IImageClass contract.
    ''' </summary>
    Public Overrides Function Load(piID As Integer) As Integer Implements IImageClass.Load
        Return MyBase.Load(piID)
    End Function

#End Region

    ''' <summary>
    ''' Disposes and drops the cached documents so the next Documents read reloads them from the
    ''' database.
    ''' </summary>
    Public Sub ReloadDocuments() Implements IImageClass.ReloadDocuments
        If _documents IsNot Nothing Then
            _documents.Dispose()
            _documents = Nothing
        End If
    End Sub

    Public Event StoppedImageSave As IImageClass.StoppedImageSaveEventHandler Implements IImageClass.StoppedImageSave

#End Region

End Class

''' <summary>
''' Describes a note type. RightName builds the same "ViewEdit" + key right name that cCaseNote
''' checks; for example RightKey "CourtNote" gives "ViewEditCourtNote". A blank key returns Nothing,
''' meaning no right is required.
''' </summary>
Public Class cNoteType
    Public Property RightKey As String
    Public Property Description As String
    Public Property NoteTypeCode As Int16

    Public ReadOnly Property RightName As String
        Get
            If String.IsNullOrWhiteSpace(RightKey) = False Then
                Return String.Format("ViewEdit{0}", RightKey)
            End If
            Return Nothing
        End Get
    End Property

End Class

''' <summary>
''' Collection class; its parameterless constructor is a compile error because the Obsolete
''' attribute passes True.
''' </summary>
<System.ComponentModel.Description("Links party addresses to a case party for addresses that are petinent to a case. - Collection of cCasePartyAddress objects for tblCasePartyAddress Table")> _
Public Class cCasePartyAddresses
    Inherits cBaseCasePartyAddresses

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub


End Class

<System.ComponentModel.Description("Links party addresses to a case party for addresses that are petinent to a case. - Individual Row Class for the tblCasePartyAddress Table")> _
Public Class cCasePartyAddress
    Inherits cBaseCasePartyAddress


    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Shows the resolved address text, so lists and bindings display the address instead of the
    ''' type name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return DisplayAddress()
    End Function
    ''' <summary>
    ''' Falls back to "N/A" whenever the address cannot be resolved through the parent case.
    ''' </summary>
    Public ReadOnly Property DisplayAddress() As String
        Get
            Dim lsAddress As String = "N/A"
            Dim loPArtyAddress As cPartyAddress = PartyAddress()
            If loPArtyAddress IsNot Nothing Then
                lsAddress = loPArtyAddress.DisplayAddress()
            End If
            Return lsAddress
        End Get
    End Property

    ''' <summary>
    ''' Walks from this row's collection to its owning cCaseParty, then from that party's collection
    ''' to its owning cCase. Any missing or differently typed link returns Nothing, so a row outside
    ''' a loaded case tree has no parent case.
    ''' </summary>
    Public ReadOnly Property ParentCase() As cCase
        Get
            Dim loParentCase As cCase = Nothing
            If ParentCollection IsNot Nothing AndAlso TypeOf ParentCollection.ParentItem Is cCaseParty Then
                If ParentCollection.ParentItem.ParentCollection IsNot Nothing AndAlso TypeOf ParentCollection.ParentItem.ParentCollection.ParentItem Is cCase Then
                    Return CType(ParentCollection.ParentItem.ParentCollection.ParentItem, cCase)
                End If
            End If
            Return loParentCase
        End Get
    End Property

    ''' <summary>
    ''' Locates the case party by CasePartyID in the parent case, then that party's address by
    ''' PartyAddressID. The ParentCase walk and the CaseParties lookup are repeated on each access,
    ''' and the result is Nothing when the case is unreachable.
    ''' </summary>
    Public ReadOnly Property PartyAddress() As cPartyAddress
        Get
            Dim loAddress As cPartyAddress = Nothing
            If ParentCase IsNot Nothing Then
                If ParentCase.CaseParties(CasePartyID) IsNot Nothing AndAlso ParentCase.CaseParties(CasePartyID).Party IsNot Nothing Then
                    loAddress = ParentCase.CaseParties(CasePartyID).Party.PartyAddresses.GetByPartyAddressID(PartyAddressID)
                End If
            End If
            Return loAddress
        End Get
    End Property

    ''' <summary>
    ''' Nothing here means the name has not been loaded yet. Once loaded it is not refreshed, even
    ''' if the modifier ID changes; a loaded name of Nothing is looked up again on each read.
    ''' </summary>
    Private _modifiedByDisplayName As String = Nothing
    Public ReadOnly Property ModifiedByDisplayName() As String
        Get
            If _modifiedByDisplayName Is Nothing Then
                ' A temporary party is loaded by the modifier's ID and disposed as soon as its
                ' display name has been read.
                Dim loParty As New cParty(Me.GlobalClass.Database, Me.GlobalClass)
                loParty.Load(Me._ModifyByUserID)
                _modifiedByDisplayName = loParty.DisplayName
                loParty.Dispose()
                loParty = Nothing
            End If
            Return _modifiedByDisplayName
        End Get
    End Property

End Class

''' <summary>
''' Collection of relationships between parties on the same case.
''' </summary>
<System.ComponentModel.Description("Creates relationships between case parties on the same case, i.e. parent case party record to child case party record within the same case. - Collection of cCasePartyRelationship objects for tblCasePartyRelationship Table")> _
Public Class cCasePartyRelationships
    Inherits cBaseCasePartyRelationships

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Scans the loaded rows linearly and matches only on the related side, RelatedCasePartyID,
    ''' returning False for an empty collection.
    ''' </summary>
    Public Function ContainsRelationship(ByVal relatedId As Integer) As Boolean
        For Each relationship As cCasePartyRelationship In Me
            If relationship.RelatedCasePartyID = relatedId Then
                Return True
            End If
        Next
        Return False
    End Function

End Class

''' <summary>
''' Row class for one relationship between two case parties.
''' </summary>
<System.ComponentModel.Description("Creates relationships between case parties on the same case, i.e. parent case party record to child case party record within the same case. - Individual Row Class for the tblCasePartyRelationship Table")> _
Public Class cCasePartyRelationship
    Inherits cBaseCasePartyRelationship

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Cached the same way as in cCasePartyAddress: loaded once from the modifier's party record
    ''' and then reused.
    ''' </summary>
    Private _modifiedByDisplayName As String = Nothing
    Public ReadOnly Property ModifiedByDisplayName() As String
        Get
            If _modifiedByDisplayName Is Nothing Then
                Dim loParty As New cParty(Me.GlobalClass.Database, Me.GlobalClass)
                loParty.Load(Me._ModifyByUserID)
                _modifiedByDisplayName = loParty.DisplayName
                loParty.Dispose()
                loParty = Nothing
            End If
            Return _modifiedByDisplayName
        End Get
    End Property

End Class
