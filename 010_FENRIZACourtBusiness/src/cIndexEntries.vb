' Keeps the ordered entries of a record-of-appeal index (volumes, case-number headers, documents,
' transcripts and index headers) and numbers their pages across volumes. Every entry is hooked to
' this list's handlers on the way in and re-raises its page, hide, volume and hidden-document
' changes as list events; each entry's Index is kept equal to its list position by Reindex.
' Insertions through the shadowed Insert, the Add* helpers and RemoveCase end in Paginate, which
' walks the list once and assigns record page numbers. On its first pass Paginate also inserts
' volume breaks, case headers and continued entries so that no volume exceeds AppealVolumeSize
' pages. Volume numbers are kept consecutive by RedoVolumes after volume entries are added or
' removed.
Imports System.Xml.Serialization

<Serializable()>
Public Class cIndexEntries
    Inherits System.Collections.Generic.List(Of cIndexEntry)

    Implements IDisposable

    ''' <summary>
    ''' Passed to nothing here; read by Paginate through IntegratedCases, where True keeps all cases
    ''' in one date-ordered run with no case headers or case-change volume breaks.
    ''' </summary>
    Private _integratedCases As Boolean
    ''' <summary>
    ''' Re-entrancy guard for Paginate, which can be reached again from Insert or from handlers of
    ''' the events it raises while it is still running.
    ''' </summary>
    Private _paging As Boolean = False
    ''' <summary>
    ''' Only while True does Paginate insert volume and case-header entries and apply the volume
    ''' size limit; Paginate clears it when it finishes, so later runs only renumber.
    ''' </summary>
    Private _firstPass As Boolean = True
    ''' <summary>
    ''' Number given to the first volume Paginate reaches; Paginate starts its counter one below
    ''' this because meeting a volume increments it first.
    ''' </summary>
    Private _startingVolumeNumber As Integer = 1
    Private _startingPageNumber As Integer = 1
    ''' <summary>
    ''' When True, Paginate inserts no volume entries and ignores the AppealVolumeSize limit, so all
    ''' pages run on in a single numbering.
    ''' </summary>
    Public MergeVolumes As Boolean = False

    ''' <summary>
    ''' Events re-raised from entries via AddHandlers or raised directly when this list inserts,
    ''' moves or removes entries, so a grid bound to the list can stay in step.
    ''' </summary>
    Public Event EntryAdded(ByVal Entry As cIndexEntry, ByVal index As Integer)
    Public Event EntryIndexChanged(ByVal iFromIndex As Integer, ByVal iToIndex As Integer)
    Public Event IndexChanged(ByVal iOriginalIndex As Integer, ByVal iEndingIndex As Integer)
    Public Event DocumentUnused(ByVal pRD As cRecordDocument)
    Public Event EntryRemoved(ByVal pIndex As Integer)
    Public Event DeleteAppealRecordEntry(ByVal pappealIndexRecordID As Integer)
    Public Event StartEndPageChanged(pIndex As Integer)
    Public Event HideChanged(pEntry As cIndexEntry)
    Public Event VolumeNumberChanged(pEntry As cIndexEntry)
    Public Event DocumentHiddenChanged(counthidden As Integer, index As Integer)

    Private _usearabic As Boolean = False
    ''' <summary>
    ''' Setting it pushes the flag only to Volume entries, which are the ones whose text depends on
    ''' it; other entries get it at construction from the Add* helpers.
    ''' </summary>
    Public Property UseArabic As Boolean
        Get
            Return _usearabic
        End Get
        Set
            _usearabic = Value
            For i = 0 To Me.Count - 1
                If Me.Item(i).EntryType = cIndexEntry.enumRecordEntryType.Volume Then
                    Me.Item(i).UseArabic = _usearabic
                End If
            Next
        End Set
    End Property

    Public Property PagesPerAppealsWordDocument As Integer = 200
    ''' <summary>
    ''' Largest number of unhidden pages one volume may hold during the first pagination pass;
    ''' documents and transcripts above it are split into continued entries.
    ''' </summary>
    Public Property AppealVolumeSize As Integer = 200

    Public Property StartingVolumneNumber() As Integer
        Get
            Return _startingVolumeNumber
        End Get
        Set(ByVal Value As Integer)
            _startingVolumeNumber = Value
        End Set
    End Property


    Public Property StartingPageNumber() As Integer
        Get
            Return _startingPageNumber
        End Get
        Set(ByVal Value As Integer)
            _startingPageNumber = Value
        End Set
    End Property

    <XmlIgnore()>
    Public Overloads ReadOnly Property Count(pVolNumber As Integer) As Integer
        Get
            Dim lReturn As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).VolNumber = pVolNumber AndAlso Me.Item(i).Hide = False Then
                    lReturn += 1
                End If
            Next
            Return lReturn
        End Get
    End Property
    ''' <summary>
    ''' Sums the unhidden documents inside the unhidden entries of the given volume; a hidden entry
    ''' contributes nothing even if its documents are not hidden.
    ''' </summary>
    ReadOnly Property CountDocuments(pVolNumber As Integer) As Integer
        Get
            Dim lReturn As Integer = 0
            For i = 0 To Me.Count - 1
                If Me.Item(i).VolNumber = pVolNumber AndAlso Me.Item(i).Hide = False Then
                    For Each rd As cRecordDocument In Me.Item(i).Documents
                        If rd.Hide = False Then
                            lReturn += 1
                        End If
                    Next
                End If
            Next
            Return lReturn
        End Get
    End Property

    Property FirstPass As Boolean
        Get
            Return _firstPass
        End Get
        Set(ByVal Value As Boolean)
            _firstPass = Value
        End Set
    End Property

    Property IntegratedCases As Boolean
        Get
            Return _integratedCases
        End Get
        Set(ByVal Value As Boolean)
            _integratedCases = Value
        End Set
    End Property

    ''' <summary>
    ''' Forwards an entry's page range change unchanged to listeners of the list.
    ''' </summary>
    Private Sub HandleStartEndPageChanged(pIndex As Integer)
        RaiseEvent StartEndPageChanged(pIndex)
    End Sub
    ''' <summary>
    ''' Hiding a document or transcript is only reported, because Paginate skips hidden entries;
    ''' hiding a volume, case header or index header removes it from the list outright, keeping its
    ''' documents (pClearDocuments False).
    ''' </summary>
    Private Sub HandleHideChanged(pEntry As cIndexEntry)
        If pEntry.EntryType = cIndexEntry.enumRecordEntryType.Document OrElse pEntry.EntryType = cIndexEntry.enumRecordEntryType.Transcript Then
            RaiseEvent HideChanged(pEntry)
        Else
            Me.RemoveEntry(pEntry.Index, False)
        End If

    End Sub
    Private Sub HandleVolumeNumberChanged(pEntry As cIndexEntry)
        RaiseEvent VolumeNumberChanged(pEntry)
    End Sub
    ''' <summary>
    ''' Numbers the volume entries consecutively from pvolNumber in list order and gives every other
    ''' entry the number of the nearest volume above it. Example with pvolNumber 3 and entries Doc,
    ''' Vol, Doc, Vol, Doc: the numbers become -1, 3, 3, 4, 4, since entries before any volume keep
    ''' the -1 start value.
    ''' </summary>
    Public Sub ChangeStartingVolumeNumber(pvolNumber As Integer)
        Dim i As Integer = pvolNumber
        Dim lVolNumber As Integer = -1
        For iEntry As Integer = 0 To Me.Count - 1
            If Me.Item(iEntry).EntryType = cIndexEntry.enumRecordEntryType.Volume Then
                lVolNumber = i
                Me.Item(iEntry).VolNumber = lVolNumber
                i = i + 1
                ' Only volume entries raise VolumeNumberChanged here; other entries change
                ' silently.
                RaiseEvent VolumeNumberChanged(Me.Item(iEntry))
            Else
                Me.Item(iEntry).VolNumber = lVolNumber
            End If
        Next
    End Sub

    Private Sub HandleDocumentHiddenChanged(counthidden As Integer, index As Integer)
        RaiseEvent DocumentHiddenChanged(counthidden, index)
    End Sub

    ''' <summary>
    ''' Builds a new entry for an appeal record item and inserts it at pindex, taking volume and
    ''' case from the entry just above it. At pindex 0 the case comes from the current first entry,
    ''' so the list must not be empty.
    ''' </summary>
    Public Sub AddEntry(pindex As Integer, pappealRecordEntry As cAppealRecordEntry, pentryType As cIndexEntry.enumRecordEntryType, Optional setCurrTime As Boolean = False)
        Dim newEntry = New cIndexEntry(pentryType, Me.UseArabic)
        If setCurrTime Then
            ' The timestamp comes from the database clock rather than the local machine.
            newEntry.ItemDate = pappealRecordEntry.GlobalClass.Database.GetCurrentDateTime
        End If
        newEntry.AppealRecordEntryID = pappealRecordEntry.AppealRecordEntryID
        Dim volNumber = 1
        Dim caseNumber = String.Empty
        If Not pindex < 1 Then
            volNumber = Me.Item(pindex - 1).VolNumber
            caseNumber = Me.Item(pindex - 1).CaseNumber
        Else
            caseNumber = Me.Item(0).CaseNumber
        End If
        ' A document that would inherit an empty case (for example, from a volume entry directly
        ' above) looks one further entry up, but only when pindex is at least 2 so pindex - 2
        ' stays in range.
        If pentryType = cIndexEntry.enumRecordEntryType.Document AndAlso caseNumber.Trim.Length = 0 Then
            If Not pindex - 1 < 1 Then
                caseNumber = Me.Item(pindex - 2).CaseNumber
            End If
        End If
        newEntry.VolNumber = volNumber
        If pentryType = cIndexEntry.enumRecordEntryType.Document Then
            newEntry.CaseNumber = caseNumber
        End If
        ' Page range -1 with RenumberPages True makes the Paginate run started by Insert number
        ' this entry from scratch.
        newEntry.StartPage = -1
        newEntry.EndPage = -1
        newEntry.RenumberPages = True
        Me.Insert(pindex, newEntry)
    End Sub
    ''' <summary>
    ''' Inserts a case header at pindex that takes volume and case from the entry now at pindex,
    ''' which ends up directly below the header. At pindex equal to Count there is no such entry, so
    ''' it gets volume 1 and the placeholder case "NEW ENTRY".
    ''' </summary>
    Public Sub AddCaseNumberEntry(pindex As Integer)
        Dim entry As New cIndexEntry(cIndexEntry.enumRecordEntryType.CaseNumber, Me.UseArabic)
        Dim lVolNumber = 1
        If pindex >= 0 AndAlso pindex < Me.Count Then
            lVolNumber = Me.Item(pindex).VolNumber
        End If
        entry.VolNumber = lVolNumber
        Dim lCaseNumber As String = String.Empty
        If pindex < Me.Count Then
            lCaseNumber = Me.Item(pindex).CaseNumber
        End If
        entry.CaseNumber = lCaseNumber
        If entry.CaseNumber.Length = 0 Then
            entry.CaseNumber = "NEW ENTRY"
        End If
        Me.Insert(pindex, entry)
    End Sub

    ''' <summary>
    ''' Inserts a volume break at pindex; Insert paginates first, then the loop carries a running
    ''' volume number down from the last volume above the break, adding one at each volume entry
    ''' after it.
    ''' </summary>
    Public Sub AddVolumeEntry(pindex As Integer)
        Dim entry As New cIndexEntry(cIndexEntry.enumRecordEntryType.Volume, Me.UseArabic)

        Dim volumeNum = 0

        Me.Insert(pindex, entry)
        '*****renumber the volumes
        For i As Integer = 0 To Me.Count - 1
            If i < pindex Then
                If Me.Item(i).EntryType = cIndexEntry.enumRecordEntryType.Volume Then
                    volumeNum = Me.Item(i).VolNumber
                End If
            ElseIf i = pindex Then
                volumeNum += 1
                entry.VolNumber = volumeNum
                If Me.Item(i).EntryType = cIndexEntry.enumRecordEntryType.Volume Then
                    volumeNum += 1
                End If
                Me.Item(i).VolNumber = volumeNum
            Else
                If Me.Item(i).EntryType = cIndexEntry.enumRecordEntryType.Volume Then
                    volumeNum += 1
                End If
                Me.Item(i).VolNumber = volumeNum
            End If
        Next
        entry.SetText()
        ' Whatever the loop produced, RedoVolumes then renumbers all volumes consecutively from
        ' the first volume's number and restamps every entry.
        RedoVolumes()
    End Sub

    ''' <summary>
    ''' Removing before adding keeps an entry that is added twice from raising each event twice to
    ''' this list.
    ''' </summary>
    Sub AddHandlers(pEntry As cIndexEntry)
        RemoveHandlers(pEntry)
        AddHandler pEntry.StartEndPageChanged, AddressOf HandleStartEndPageChanged
        AddHandler pEntry.HideChanged, AddressOf HandleHideChanged
        AddHandler pEntry.VolumeNumberChanged, AddressOf HandleVolumeNumberChanged
        AddHandler pEntry.DocumentHiddenChanged, AddressOf Me.HandleDocumentHiddenChanged
    End Sub
    Private Sub RemoveHandlers(pEntry As cIndexEntry)
        RemoveHandler pEntry.StartEndPageChanged, AddressOf HandleStartEndPageChanged
        RemoveHandler pEntry.HideChanged, AddressOf HandleHideChanged
        RemoveHandler pEntry.VolumeNumberChanged, AddressOf HandleVolumeNumberChanged
        RemoveHandler pEntry.DocumentHiddenChanged, AddressOf Me.HandleDocumentHiddenChanged
    End Sub

    ''' <summary>
    ''' Shadows List.Insert, so calls made through a List(Of cIndexEntry) reference bypass this and
    ''' get no handlers, reindex, event or pagination. An index past the end appends, and pIndex is
    ''' moved to the real position before reindexing and reporting it.
    ''' </summary>
    Public Shadows Sub Insert(pIndex As Integer, pEntry As cIndexEntry)
        AddHandlers(pEntry)
        If Me.Count - 1 >= pIndex Then
            MyBase.Insert(pIndex, pEntry)
        Else
            MyBase.Add(pEntry)
            pIndex = Me.Count - 1
        End If
        Me.Reindex(pIndex)
        RaiseEvent EntryAdded(pEntry, pIndex)
        Me.Paginate()
    End Sub
    ''' <summary>
    ''' Places an entry by date instead of by position and returns nothing; addAtEnd, or any type
    ''' other than Document, simply appends. Handlers are attached before the position is chosen.
    ''' </summary>
    Public Sub AddAnItem(pindexEntry As cIndexEntry, pintegratedCases As Boolean, ppaginate As Boolean, Optional ByVal addAtEnd As Boolean = False)
        If pindexEntry Is Nothing Then Exit Sub
        Me.AddHandlers(pindexEntry)
        Dim lAdded As Boolean = False
        Dim lIndex As Integer = -1
        If Not addAtEnd Then
            If pindexEntry.EntryType = cIndexEntry.enumRecordEntryType.Document Then
                If pintegratedCases = True Then
                    For i As Integer = 0 To Me.Count - 1
                        ' Compares the existing entry's full date and time against midnight of the
                        ' new entry's date, so for example an existing entry at 9:00 on the same
                        ' day counts as later and the new document goes in front of every entry of
                        ' that day.
                        If Me.Item(i).ItemDate > pindexEntry.ItemDate.Date Then
                            MyBase.Insert(i, pindexEntry)
                            lIndex = i
                            lAdded = True
                            Exit For
                        End If
                    Next
                Else
                    Dim caseFound = False
                    For i As Integer = 0 To Me.Count - 1
                        ' Only dated entries of the same case take part; entries with
                        ' Date.MinValue, such as headers, are passed over.
                        If Me.Item(i).ItemCaseNumber = pindexEntry.ItemCaseNumber AndAlso Me.Item(i).ItemDate <> Date.MinValue Then
                            caseFound = True
                            If Me.Item(i).ItemDate > pindexEntry.ItemDate.Date Then
                                MyBase.Insert(i, pindexEntry)
                                lIndex = i
                                lAdded = True
                                Exit For
                            ElseIf Me.Item(i).ItemDate = pindexEntry.ItemDate Then
                                'load sequence from the appeal record entry.  See comments in Appeal grid about why this is added to make sure
                                'documents display in the correct order in the Record of Appeal grid.  When a case document is replaced,
                                'the replacement document is given the same date and and time as the one being replaced; however the sequence
                                'number is higher for the inserted document.  This allows the documents to display in the correct (re-sorted)
                                'order without changing the date/time.
                                If Me.Item(i).CaseDocketSequence > pindexEntry.CaseDocketSequence Then
                                    MyBase.Insert(i, pindexEntry)
                                    lIndex = i
                                    lAdded = True
                                    Exit For
                                End If
                            End If
                        End If
                        ' Once the scan has seen this case and reaches a document of another case,
                        ' the new entry belongs at the end of its case: it goes just after the
                        ' nearest document above, or just before the nearest volume above if that
                        ' comes first.
                        If caseFound AndAlso Me.Item(i).CaseNumber <> pindexEntry.CaseNumber AndAlso Me.Item(i).EntryType = cIndexEntry.enumRecordEntryType.Document Then
                            '*********we've processed all dates on the same case, and the compare date is older
                            '**********************************look back for closest volume in front of old date and set volnum old date and before = volume
                            lAdded = True
                            For j = i - 1 To 0 Step -1
                                If Me.Item(j).EntryType = cIndexEntry.enumRecordEntryType.Volume Then
                                    lAdded = True
                                    MyBase.Insert(j, pindexEntry)
                                    lIndex = j
                                    Reindex(j)
                                    Exit For
                                ElseIf Me.Item(j).EntryType = cIndexEntry.enumRecordEntryType.Document Then
                                    lAdded = True
                                    MyBase.Insert(j + 1, pindexEntry)
                                    lIndex = j + 1
                                    Reindex(j + 1)
                                    Exit For
                                End If
                            Next
                            Exit For
                        End If
                        ' Reaching a transcript stops the scan; the entry is placed in front of
                        ' the nearest volume at or above the transcript.
                        If Me.Item(i).EntryType = cIndexEntry.enumRecordEntryType.Transcript Then
                            '**********************************look back for closest volume in front of old date and set volnum old date and before = volume
                            For j = i To 0 Step -1
                                If Me.Item(j).EntryType = cIndexEntry.enumRecordEntryType.Volume Then
                                    lAdded = True
                                    MyBase.Insert(j, pindexEntry)
                                    lIndex = j
                                    Reindex(j)
                                    Exit For
                                End If
                            Next
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
        ' Nothing later than the new date was found (or the scan was skipped), so the entry goes
        ' last.
        If Not lAdded Then
            MyBase.Add(pindexEntry)
            lIndex = Me.Count - 1
        End If
        ' Every entry from the new position downward has shifted by one, so their Index values are
        ' rewritten from lIndex on.
        Reindex(lIndex)
        RaiseEvent EntryAdded(pindexEntry, lIndex)
        If ppaginate Then
            Paginate()
        End If
    End Sub

    ''' <summary>
    ''' Writes each entry's list position into its Index for positions startindex through endindex,
    ''' or to the end when endindex is -1; an endindex past the end is clamped and a startindex past
    ''' the end does nothing.
    ''' </summary>
    Public Sub Reindex(Optional ByVal startindex As Integer = 0, Optional ByVal endindex As Integer = -1)
        If Me.Count - 1 >= startindex Then
            If endindex <> -1 Then
                If endindex > Me.Count - 1 Then endindex = Me.Count - 1
                For i As Integer = startindex To endindex
                    Me.Item(i).Index = i
                Next
            Else
                For i As Integer = startindex To Me.Count - 1
                    Me.Item(i).Index = i
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Swaps the entry at pIndex with the one above it, so pIndex must be at least 1. The moved
    ''' entry takes the volume number of the entry it passed, for example moving B above A gives B
    ''' A's VolNumber. No pagination runs here.
    ''' </summary>
    Public Sub MoveEntryUp(ByVal pIndex As Integer)
        Dim lIndexEntryMoved As cIndexEntry = Me.Item(pIndex)
        Me.RemoveAt(pIndex)
        MyBase.Insert(pIndex - 1, lIndexEntryMoved)
        lIndexEntryMoved.VolNumber = Me.Item(pIndex).VolNumber
        Me.Reindex(pIndex - 1, pIndex)
        RaiseEvent IndexChanged(pIndex, pIndex - 1)
    End Sub
    ''' <summary>
    ''' Swaps the entry at pIndex with the one below it, so pIndex must be at most Count - 2; the
    ''' moved entry takes the volume number of the entry it passed, now at pIndex.
    ''' </summary>
    Public Sub MoveEntryDown(ByVal pIndex As Integer)
        Dim lIndexEntryMoved As cIndexEntry = Me.Item(pIndex)
        Me.RemoveAt(pIndex)
        MyBase.Insert(pIndex + 1, lIndexEntryMoved)
        lIndexEntryMoved.VolNumber = Me.Item(pIndex).VolNumber
        Me.Reindex(pIndex, pIndex + 1)
        RaiseEvent IndexChanged(pIndex, pIndex + 1)
    End Sub

    ''' <summary>
    ''' EntryRemoved is raised while the entry is still in the list, so listeners can read it at
    ''' pIndex. Handlers are removed before the entry leaves so it no longer reaches this list.
    ''' </summary>
    Public Sub RemoveEntry(ByVal pIndex As Integer, ByVal pClearDocuments As Boolean)
        Dim lDeletedEntry = Me.Item(pIndex)
        RaiseEvent EntryRemoved(pIndex)
        Me.RemoveHandlers(lDeletedEntry)
        Me.RemoveAt(pIndex)
        Me.Reindex(pIndex)
        If lDeletedEntry.EntryType = cIndexEntry.enumRecordEntryType.Volume Then
            ' Removing a volume closes a gap in the numbering, e.g. volumes 1, 2, 3 with 2 removed
            ' become 1, 2.
            Me.RedoVolumes()
        End If
        ' Only with pClearDocuments is the entry emptied and disposed; without it the entry object
        ' stays usable, as HandleHideChanged relies on.
        If pClearDocuments Then
            If lDeletedEntry.CaseDocketID > 0 Then
                lDeletedEntry.Documents.Clear()
            ElseIf lDeletedEntry.AppealRecordEntryID > 0 Then
                lDeletedEntry.Documents.Clear()
                ' Docket-linked entries are only cleared, while entries that came from the appeal
                ' record also ask listeners to delete that record by its ID.
                RaiseEvent DeleteAppealRecordEntry(lDeletedEntry.AppealRecordEntryID)
            End If
            lDeletedEntry.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Uses the number already on the first volume entry as the start, or 1 when there is no
    ''' volume, and renumbers through ChangeStartingVolumeNumber.
    ''' </summary>
    Public Sub RedoVolumes()
        Dim i As Integer = -1
        For iEntry As Integer = 0 To Me.Count - 1
            If Me.Item(iEntry).EntryType = cIndexEntry.enumRecordEntryType.Volume Then
                i = Me.Item(iEntry).VolNumber
                Exit For
            End If
        Next
        If i = -1 Then i = 1
        Me.ChangeStartingVolumeNumber(i)
    End Sub
    ''' <summary>
    ''' Shadows List.Add to attach handlers and set the new entry's Index; unlike Insert it raises
    ''' no EntryAdded and does not paginate.
    ''' </summary>
    Public Shadows Sub Add(pIndexEntry As cIndexEntry)
        Me.AddHandlers(pIndexEntry)
        MyBase.Add(pIndexEntry)
        Me.Reindex(Me.Count - 1)
    End Sub
    ''' <summary>
    ''' Documents are False so that Paginate reaches an untouched, already numbered document only
    ''' when its RenumberPages flag is set; every other type is always handled.
    ''' </summary>
    Private Function IsTypeToPaginate(pEntry As cIndexEntry) As Boolean
        Select Case pEntry.EntryType
            Case cIndexEntry.enumRecordEntryType.Document
                Return False
            Case Else
                'continue processing
        End Select
        Return True
    End Function
    ''' <summary>
    ''' Walks from the end so removing an entry does not shift the positions still to be visited.
    ''' ie.Index equals i because RemoveEntry reindexes after each removal.
    ''' </summary>
    Public Sub RemoveCase(pCaseNumber As String)
        Dim ie As cIndexEntry = Nothing
        For i As Integer = Me.Count - 1 To 0 Step -1
            If Me.Item(i).CaseNumber = pCaseNumber Then
                ie = Me.Item(i)
                RemoveEntry(ie.Index, True)
            End If
        Next
        Me.Reindex()
        Paginate()

    End Sub


    ''' <summary>
    ''' Pagination helper that adds a volume break at the cursor during a pass; does nothing when
    ''' MergeVolumes is set. All ByRef values belong to the caller's loop: the volume counter goes
    ''' up by one, the last-volume position becomes pIndex, and pIndex moves past the new entry so
    ''' the cursor still points at the entry being processed.
    ''' </summary>
    Private Sub AddVolumeEntry(ByRef pIndex As Integer, ByRef pVolumeNumber As Integer, ByRef pLastVolumeEntry As Integer, pRecordPageNumber As Integer)
        If Not MergeVolumes Then
            Dim entry As New cIndexEntry(cIndexEntry.enumRecordEntryType.Volume, Me.UseArabic)
            pVolumeNumber = pVolumeNumber + 1
            entry.VolNumber = pVolumeNumber
            entry.StartPage = pRecordPageNumber
            Me.AddHandlers(entry)
            ' MyBase.Insert is used so that no nested Paginate starts in the middle of the
            ' caller's pass.
            MyBase.Insert(pIndex, entry)
            Me.Reindex(pIndex)
            RaiseEvent EntryAdded(entry, pIndex)
            pLastVolumeEntry = pIndex
            pIndex = pIndex + 1
            Me.RedoVolumes()
        End If
    End Sub
    ''' <summary>
    ''' Returns the first page of the volume that the current pass last started, or 0 when no volume
    ''' has been reached yet, for the volume size test.
    ''' </summary>
    Private Function FirstPageOfLastVolumeEntry(volumneEntryIndex As Integer) As Integer
        If volumneEntryIndex = -1 Then
            Return 0
        Else
            Return Me.Item(volumneEntryIndex).StartPage
        End If
    End Function
    ''' <summary>
    ''' Walks the list with an index cursor, keeping the current page, volume number, case number
    ''' and the position of the last volume entry. Entries inserted during the walk are placed at or
    ''' after the cursor and the cursor is moved to match, so nothing already numbered is visited
    ''' twice.
    ''' </summary>
    Public Sub Paginate()
        If _paging Then Return
        _paging = True
        ' An empty list finishes at once, though _firstPass is still cleared below.
        Dim lDone As Boolean = (Me.Count = 0)
        Dim item As Integer = 0
        Dim currentCaseNumber As String = String.Empty
        Dim lLastVolumeEntry As Integer = -1
        Dim currVolume As Integer = Me.StartingVolumneNumber - 1
        Dim currPage As Integer = Me.StartingPageNumber
        Dim startingpagethisvolume As Integer = currPage
        Dim volumes As New Dictionary(Of String, Integer)

        While Not lDone
            '(RE) paginate this document
            If item > Me.Count - 1 Then
                lDone = True
            Else
                ' Hidden entries get no pages and do not advance currPage.
                If Me.Item(item).Hide Then
                    item = item + 1
                Else
                    '****ADDED 9/15/2017 TO CONTRBUTE PAGE #'S TO APPEAL RECORD EVEN IF APPEAL RECORD DOES NOT GET PAGINATED
                    If Not Me.Item(item).RenumberPages AndAlso Me.Item(item).StartPage = -1 Then
                        If Me.Item(item).EntryType = cIndexEntry.enumRecordEntryType.Document Then
                            ' Volume size test: with a volume starting at page 1, currPage 180 and
                            ' a document of 30 unhidden pages, 180 - 1 + 30 = 209 is above 200, so
                            ' on the first pass this document is left without pages.
                            If MergeVolumes OrElse Not (FirstPass AndAlso currPage - Me.FirstPageOfLastVolumeEntry(lLastVolumeEntry) + Me.Item(item).Documents.CountUnhidden > AppealVolumeSize) Then
                                '***************start page could be different for a document based on the integrated cases value
                                Dim lStartPage As Integer = currPage
                                Dim lEndPage As Integer = currPage
                                If Me.Item(item).Documents.CountUnhidden > 0 Then
                                    For Each rd In Me.Item(item).Documents
                                        If Not rd.Hide Then
                                            rd.RecordPageNumber = currPage
                                            currPage = currPage + 1
                                        End If
                                    Next
                                    lEndPage = currPage - 1
                                End If
                                ' Sets the displayed page text from the range just assigned; a
                                ' document with no unhidden pages shows the single page currPage.
                                Me.Item(item).SetPageText(0, lStartPage, lEndPage)
                            End If 'end mergovolumes
                        End If 'end document entry
                        item = item + 1
                    Else
                        ' Documents already numbered and not marked RenumberPages fall to the Else
                        ' and are stepped over with their numbers unchanged.
                        If Me.Item(item).RenumberPages OrElse IsTypeToPaginate(Me.Item(item)) Then
                            Dim count As Integer = 1
                            Select Case Me.Item(item).EntryType
                                Case cIndexEntry.enumRecordEntryType.Document
                                    ' The first document of a pass that has met no volume yet gets
                                    ' a volume entry before it.
                                    If _firstPass AndAlso currPage = Me.StartingPageNumber AndAlso lLastVolumeEntry < 0 Then
                                        Me.AddVolumeEntry(item, currVolume, lLastVolumeEntry, currPage)
                                    End If
                                    ' On the first pass, a change of case after pages have been
                                    ' used in this volume starts a new volume, unless cases are
                                    ' integrated or the entry covers all cases.
                                    If _firstPass AndAlso currPage > startingpagethisvolume AndAlso Me.Item(item).CaseNumber <> currentCaseNumber AndAlso Me.Item(item).ItemCaseNumber <> "ALL CASES" AndAlso Not IntegratedCases Then
                                        Me.AddVolumeEntry(item, currVolume, lLastVolumeEntry, currPage)
                                    End If
                                    If Not IntegratedCases Then
                                        If item > 0 Then
                                            ' Adds a case header when the document's case differs
                                            ' from the last header and its volume differs from the
                                            ' current one, or when it sits directly under a
                                            ' volume.
                                            If _firstPass AndAlso (Not (currentCaseNumber = Me.Item(item).ItemCaseNumber OrElse Me.Item(item).VolNumber = currVolume) OrElse (Me.Item(item - 1).EntryType = cIndexEntry.enumRecordEntryType.Volume AndAlso Me.Item(item).EntryType = cIndexEntry.enumRecordEntryType.Document)) Then
                                                '****we're in the first pass and don't have a case change header for the current file.(not integrated cases) add the header
                                                Dim newCaseHeader As New cIndexEntry(cIndexEntry.enumRecordEntryType.CaseNumber, Me.UseArabic)
                                                newCaseHeader.CaseNumber = Me.Item(item).ItemCaseNumber
                                                newCaseHeader.VolNumber = currVolume
                                                Me.AddHandlers(newCaseHeader)
                                                MyBase.Insert(item, newCaseHeader)
                                                Me.Reindex(item)
                                                RaiseEvent EntryAdded(newCaseHeader, item)
                                                ' The cursor stays on the new header, so the next
                                                ' turn of the loop reads it as a CaseNumber entry
                                                ' and sets currentCaseNumber before this document is
                                                ' visited again.
                                                Exit Select
                                            End If
                                        End If
                                    End If
                                    ' Same volume size test as above; when the document fits, its
                                    ' unhidden documents get consecutive record pages from
                                    ' currPage.
                                    If MergeVolumes OrElse Not (FirstPass AndAlso currPage - Me.FirstPageOfLastVolumeEntry(lLastVolumeEntry) + Me.Item(item).Documents.CountUnhidden > AppealVolumeSize) Then
                                        Me.Item(item).StartPage = currPage
                                        If Me.Item(item).Documents.CountUnhidden > 0 Then
                                            For Each rd In Me.Item(item).Documents
                                                If Not rd.Hide Then
                                                    rd.RecordPageNumber = currPage
                                                    currPage = currPage + 1
                                                End If
                                            Next
                                            Me.Item(item).EndPage = currPage - 1
                                        Else
                                            ' A document with no unhidden pages is marked
                                            ' unnumbered (-1) and shows no page text.
                                            Me.Item(item).StartPage = -1
                                            Me.Item(item).EndPage = -1
                                            Me.Item(item).PageText = String.Empty
                                        End If
                                    Else 'no merge and most over volume
                                        '****NO VOLUME ENTRY SINCE INSERTED AT CURRENT INDEX EAERLIER
                                        If lLastVolumeEntry < 0 OrElse item - 2 <> lLastVolumeEntry Then
                                            '*******no voolumes at all so far, and no volume entry is current index - 2

                                            Me.AddVolumeEntry(item, currVolume, lLastVolumeEntry, currPage)
                                        End If
                                        ' A fresh volume directly above the document gets a case
                                        ' header repeating its case, and the cursor moves past
                                        ' that header back onto the document.
                                        If item - 1 >= 0 AndAlso Me.Item(item - 1).EntryType = cIndexEntry.enumRecordEntryType.Volume Then
                                            '*****ADD CASE NUMBER BREAK IF VOLUME BREAK
                                            Dim newCaseHeader1 As New cIndexEntry(cIndexEntry.enumRecordEntryType.CaseNumber, Me.UseArabic)
                                            newCaseHeader1.CaseNumber = Me.Item(item).ItemCaseNumber
                                            newCaseHeader1.VolNumber = currVolume
                                            Me.AddHandlers(newCaseHeader1)
                                            MyBase.Insert(item, newCaseHeader1)
                                            Me.Reindex(item)
                                            RaiseEvent EntryAdded(newCaseHeader1, item)
                                            item = item + 1
                                        End If
                                        ' Entries that fit inside one volume are numbered whole in
                                        ' the new volume.
                                        If Me.Item(item).Documents.CountUnhidden <= AppealVolumeSize Then
                                            Me.Item(item).StartPage = currPage
                                            If Me.Item(item).Documents.CountUnhidden > 0 Then
                                                For Each rd In Me.Item(item).Documents
                                                    If Not rd.Hide Then
                                                        rd.RecordPageNumber = currPage
                                                        currPage = currPage + 1
                                                    End If
                                                Next
                                                Me.Item(item).EndPage = currPage - 1
                                            Else
                                                Me.Item(item).StartPage = -1
                                                Me.Item(item).EndPage = -1
                                                Me.Item(item).PageText = String.Empty
                                            End If
                                        Else
                                            '*****entry is larger than max volumes.  Split more than one enty and case number header(create a new volume and case number entry
                                            'copy from source entry and set documents to empty
                                            'insert at index+1
                                            Dim lDoc As cRecordDocument = Nothing
                                            Dim currIndexEntry As cIndexEntry = Me.Item(item)
                                            Dim increments = 0
                                            ' Splits a document larger than one volume into
                                            ' continued entries. Example with size 200 and 450
                                            ' unhidden pages: the first turn numbers the first 200
                                            ' and moves the last 250 to a continuation; the second
                                            ' turn moves the continuation's last 50 to a second
                                            ' continuation; at 50 the loop stops.
                                            While currIndexEntry IsNot Nothing AndAlso currIndexEntry.Documents.Count > AppealVolumeSize
                                                Dim lNextEntryNeedsSplit = currIndexEntry.Documents.CountUnhidden > AppealVolumeSize
                                                ''*****use this in the next pass on the existing entry
                                                Dim volCount = 0
                                                Dim lStoppingPoint As Integer = 0
                                                ' Only the original entry is numbered here;
                                                ' EntryPageNumber records each document's position
                                                ' within the entry, counting from 1, and
                                                ' lStoppingPoint is the position of the 200th
                                                ' unhidden document.
                                                If increments = 0 Then
                                                    currIndexEntry.StartPage = currPage
                                                    For i As Integer = 0 To currIndexEntry.Documents.Count - 1
                                                        If Not currIndexEntry.Documents.Item(i).Hide Then
                                                            volCount += 1
                                                            currIndexEntry.Documents.Item(i).RecordPageNumber = currPage
                                                            currIndexEntry.Documents.Item(i).EntryPageNumber = i + 1
                                                            currPage = currPage + 1
                                                            If volCount = AppealVolumeSize Then
                                                                lStoppingPoint = i
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next 'documents
                                                    currIndexEntry.EndPage = currPage - 1
                                                Else
                                                    ' A continuation's documents were all unhidden when
                                                    ' moved, so its first AppealVolumeSize positions are
                                                    ' the ones it keeps.
                                                    lStoppingPoint = AppealVolumeSize - 1
                                                End If
                                                If lNextEntryNeedsSplit Then
                                                    ' item + increments is the entry being split on this
                                                    ' turn: the original first, then each continuation
                                                    ' in turn.
                                                    Dim originalentry = Me.Item(item + increments)
                                                    originalentry.IsSplit = True
                                                    Dim addedEntry As New cIndexEntry(cIndexEntry.enumRecordEntryType.Document, Me.UseArabic)
                                                    addedEntry.CopyFrom(originalentry)
                                                    addedEntry.IsSplit = True
                                                    ' Removing " (CONTINUED)" before appending it keeps
                                                    ' a continuation of a continuation from carrying the
                                                    ' suffix twice.
                                                    addedEntry.Text = addedEntry.Text.Replace(" (CONTINUED)", "")
                                                    addedEntry.Text += " (CONTINUED)"
                                                    addedEntry.Hide = False
                                                    AddHandlers(addedEntry)
                                                    MyBase.Insert(item + increments + 1, addedEntry)
                                                    Me.Reindex(item + increments + 1)
                                                    RaiseEvent EntryAdded(addedEntry, item + increments + 1)

                                                    Dim newitemcounter As Integer = 1
                                                    ' Moves documents after the stopping point from the
                                                    ' back, inserting each at the front of the
                                                    ' continuation, so their original order is kept;
                                                    ' each is reset to unnumbered and unhidden.
                                                    For i As Integer = originalentry.Documents.Count - 1 To lStoppingPoint + 1 Step -1
                                                        lDoc = originalentry.Documents.Item(i)
                                                        Me.Item(item + increments).Documents.RemoveAt(i)
                                                        lDoc.EntryPageNumber = -1
                                                        lDoc.RecordPageNumber = 0
                                                        lDoc.Hide = False
                                                        addedEntry.Documents.Insert(0, lDoc)
                                                        newitemcounter += 1
                                                    Next
                                                    addedEntry.Documents.RePaginate()
                                                    currIndexEntry = addedEntry
                                                Else
                                                    currIndexEntry = Nothing
                                                End If
                                                increments += 1
                                            End While

                                        End If 'minipagelimit
                                    End If 'no merge and most over volume
                                    item = item + 1
                                Case cIndexEntry.enumRecordEntryType.IndexHeader
                                    item = item + 1
                                Case cIndexEntry.enumRecordEntryType.CaseNumber
                                    ' Removing "(Continued)" lets a continued header count as the
                                    ' same case, so it does not trigger a case-change volume
                                    ' break.
                                    currentCaseNumber = Me.Item(item).ItemCaseNumber.Replace("(Continued)", "").Trim
                                    item = item + 1
                                Case cIndexEntry.enumRecordEntryType.Transcript
                                    ' Each transcript starts its own volume unless the last volume
                                    ' entry is directly above it.
                                    If lLastVolumeEntry >= 0 AndAlso item - 1 = lLastVolumeEntry Then
                                        'item is already 1 past volume entry
                                    Else
                                        Me.AddVolumeEntry(item, currVolume, lLastVolumeEntry, currPage)
                                    End If
                                    Me.Item(item).StartPage = currPage
                                    ' A transcript's pages come from its page count, not from
                                    ' documents; for example currPage 201 with 450 pages gives 201
                                    ' to 650.
                                    Me.Item(item).EndPage = currPage + Me.Item(item).TranscriptPageCount - 1
                                    currPage = Me.Item(item).EndPage + 1
                                    Me.Item(item).SetPageText()
                                    Me.Item(item).RaiseThePagesChangedEvent(item, Me.Item(item).CaseNumber)
                                    'CHECK FOR SPLIT HERE
                                    If Me.Item(item).TranscriptPageCount > AppealVolumeSize Then
                                        Dim transcriptcopycount As Integer = Me.Item(item).EndPage - Me.Item(item).StartPage + 1
                                        Dim transcriptstart As Integer = Me.Item(item).StartPage
                                        Dim transcriptend As Integer = transcriptstart + (AppealVolumeSize - 1)
                                        Me.Item(item).StartPage = transcriptstart
                                        Me.Item(item).EndPage = transcriptend
                                        transcriptcopycount -= AppealVolumeSize
                                        While transcriptcopycount > 0
                                            Dim lContinuedIndex As Integer = item + 1
                                            If lLastVolumeEntry >= 0 AndAlso lContinuedIndex - 1 = lLastVolumeEntry Then
                                                'item is already 1 past volume entry
                                            Else
                                                ' lContinuedIndex is passed ByRef, so after a volume
                                                ' is added it points just past that volume, where
                                                ' the continuation goes.
                                                Me.AddVolumeEntry(lContinuedIndex, currVolume, lLastVolumeEntry, transcriptend + 1)
                                            End If
                                            transcriptstart = transcriptstart + AppealVolumeSize
                                            If transcriptcopycount >= AppealVolumeSize Then
                                                transcriptend = transcriptend + AppealVolumeSize
                                            Else
                                                transcriptend = transcriptend + transcriptcopycount
                                            End If
                                            Dim newentry As New cIndexEntry(cIndexEntry.enumRecordEntryType.Transcript, Me.UseArabic)
                                            newentry.CopyFrom(Me.Item(item))
                                            newentry.Text = newentry.Text.Replace(" (CONTINUED)", "")
                                            newentry.Text += " (CONTINUED)"
                                            newentry.StartPage = transcriptstart
                                            newentry.EndPage = transcriptend
                                            Me.AddHandlers(newentry)
                                            MyBase.Insert(lContinuedIndex, newentry)
                                            Me.Reindex(lContinuedIndex)
                                            RaiseEvent EntryAdded(newentry, lContinuedIndex)
                                            ' The cursor moves onto the newest continuation so the
                                            ' next volume and continuation go after it.
                                            item = lContinuedIndex
                                            transcriptcopycount -= AppealVolumeSize
                                        End While
                                        currPage = transcriptend + 1
                                    End If
                                    item = item + 1
                                Case cIndexEntry.enumRecordEntryType.Volume
                                    ' Volumes already in the list are renumbered in order from
                                    ' StartingVolumneNumber, and each one's StartPage becomes the
                                    ' page where its contents begin.
                                    lLastVolumeEntry = item
                                    currVolume = currVolume + 1
                                    volumes.Add(currVolume.ToString, 0)
                                    Me.Item(item).VolNumber = currVolume
                                    Me.Item(lLastVolumeEntry).StartPage = currPage
                                    startingpagethisvolume = currPage
                                    item = item + 1
                            End Select
                        Else
                            'no rest of the routine executes
                            item = item + 1
                        End If
                    End If 'skip already paginated entry

                    ' Stamps the current volume number on the entry the cursor just left; the
                    ' bounds test keeps item - 1 in range when the cursor did not move.
                    If item - 1 <= Me.Count - 1 AndAlso item - 1 >= 0 Then
                        Me.Item(item - 1).VolNumber = currVolume
                        If item <= Me.Count - 1 AndAlso item >= 0 AndAlso volumes.ContainsKey(currVolume.ToString) AndAlso Me.Item(item).Hide = False AndAlso Me.Item(item).EntryType <> cIndexEntry.enumRecordEntryType.CaseNumber AndAlso Not Me.Item(item).EntryType = cIndexEntry.enumRecordEntryType.Volume Then
                            volumes(currVolume.ToString) += 1
                        End If

                    End If

                    If item > Me.Count - 1 Then lDone = True
                End If
            End If
        End While 'paged through all
        Dim lPaginated As Boolean = False
        '***FOR FUTURE USE RENUMBERING DISPLAY PAGES
        _paging = False
        ' Later runs only renumber pages, with no new volumes, headers or splits, unless FirstPass
        ' is set to True again.
        _firstPass = False
        If lPaginated Then
            Me.Paginate()
        End If

    End Sub

#Region " IDisposable Support "
    <XmlIgnore()>
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' Part of the standard dispose pattern; the class declares no finalizer of its own.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
