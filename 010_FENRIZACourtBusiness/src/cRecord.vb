' Holds one appeal record: its heading and party text, its output settings, the cases it draws on
' (Cases) and its ordered index entries (IndexEntries), which do the paging and volume work.
' Several setters copy their value into IndexEntries, and some also make it repaginate or renumber
' volumes at once, so IndexEntries must be set before those properties are assigned. Events raised
' by IndexEntries are passed on unchanged through this class's own events. FillGrid checks every
' entry against freshly opened cases, then removes what no longer exists. Paginate passes
' FirstPass and the page limit down before paginating, then clears FirstPass.
Option Explicit On

Imports FENRIZA.SharedRemoting
Imports FENRIZA.Utilities.CommonLibrary
Imports FENRIZA.Utilities
Imports FENRIZA.Court.InterFaces


''' <summary>
''' XmlSerializer skips the properties marked XmlIgnore. The other public read/write properties are
''' written, including IndexEntries, Cases and the paging settings.
''' </summary>
<Serializable()> _
Public Class cRecord
    Inherits FENRIZABaseClassItem

    Public Sub New()

    End Sub

    <Xml.Serialization.XmlIgnore()> _
    Public Property Lookups As cLookups

    <Xml.Serialization.XmlIgnore()> _
    Public Property Queries As New List(Of cQuery)

    <Xml.Serialization.XmlIgnore()> _
    Public Property DocumentTemplates As New List(Of cDocumentTemplate)

    <Xml.Serialization.XmlIgnore()> _
    Public Property LoggedInPartyId As Integer = 0

    <Xml.Serialization.XmlIgnore()> _
    Public Property DocumentTemplateFields As DocumentTemplateFields

    <Xml.Serialization.XmlIgnore()> _
    Public Property DocumentTemplatePrompts As cDocumentTemplatePrompts

    <Xml.Serialization.XmlIgnore()> _
    Public Property DocumentTemplatePromptLinks As cDocumentTemplatePromptLinks

    <Xml.Serialization.XmlIgnore()> _
    Public Property UseWebService As Boolean = True

    <Xml.Serialization.XmlIgnore()> _
    Public Property ConnectionString As String = String.Empty

    <Xml.Serialization.XmlIgnore()> _
    Public Property ImageServiceEndpoint As String = String.Empty

    ''' <summary>
    ''' The setter also copies the value into IndexEntries when that is not Nothing. The getter
    ''' reads only this field, so assigning a new IndexEntries later does not carry the value over.
    ''' </summary>
    Private _appealVolumneSize As Integer = 200
    Public Property AppealVolumeSize As Integer
        Get
            Return _appealVolumneSize
        End Get
        Set(value As Integer)
            _appealVolumneSize = value
            If Not IndexEntries Is Nothing Then
                IndexEntries.AppealVolumeSize = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the neighbouring settings, this one is only stored here and is never passed to
    ''' IndexEntries.
    ''' </summary>
    Private _createSeparateFilePerVolume As Boolean = False
    Public Property CreateSeparateFilePerVolume As Boolean
        Get
            Return _createSeparateFilePerVolume
        End Get
        Set(value As Boolean)
            _createSeparateFilePerVolume = value
        End Set
    End Property

    ''' <summary>
    ''' The setter passes the value to IndexEntries, and Paginate passes it again before every
    ''' pagination, so the collection always pages with the current figure.
    ''' </summary>
    Private _pagesPerAppealsWordDocument As Integer = 200
    Public Property PagesPerAppealsWordDocument As Integer
        Get
            Return _pagesPerAppealsWordDocument

        End Get
        Set(value As Integer)
            _pagesPerAppealsWordDocument = value
            If Not IndexEntries Is Nothing Then
                IndexEntries.PagesPerAppealsWordDocument = value
            End If
        End Set
    End Property
    Public Property PDFA As Boolean

    <Xml.Serialization.XmlIgnore()> _
    Public Property SaveStorageType As eStorageType = eStorageType.File

    ''' <summary>
    ''' The setter mirrors the value into IndexEntries when that collection exists.
    ''' </summary>
    Private _MergeVolumes As Boolean = False
    Public Property MergeVolumes As Boolean
        Get
            Return _MergeVolumes
        End Get
        Set(value As Boolean)
            _MergeVolumes = value

            If Not IndexEntries Is Nothing Then
                IndexEntries.MergeVolumes = _MergeVolumes
            End If

        End Set
    End Property


    ''' <summary>
    ''' Computed on each read by scanning IndexEntries, so it always reflects the current entries
    ''' and hide flags.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property DocumentCount As Integer
        Get
            Return GetDocumentCount()
        End Get
    End Property

    <Xml.Serialization.XmlIgnore()> _
    Public Property FinalizeAllVolumes As Boolean = True

    ''' <summary>
    ''' The setter writes through to IndexEntries.UseArabic without a null check. It relies on
    ''' IndexEntries not being Nothing, which holds by default because its backing field is created
    ''' with New.
    ''' </summary>
    private _useArabic As Boolean = False
    public Property UseArabicNumbersForVolumes As Boolean
        Get
            Return _useArabic
        End Get
        Set(value As Boolean)
            _useArabic = value
            IndexEntries.UseArabic = _useArabic
        End Set
    End Property
    Public Property CoverPageInsteadOfVolumeIndex As Boolean = False
    ''' <summary>
    ''' Every event below except none of its own is raised from a handler that relays the same event
    ''' from IndexEntries. FillGrid also raises EntryAdded once for every entry it checks.
    ''' </summary>
    Public Event EntryAdded(pEntry As cIndexEntry, Index As Integer)
    Public Event IndexChanged(iOriginalIndex As Integer, iEndingIndex As Integer)
    Public Event DocumentUnused(pRD As cRecordDocument)
    Public Event EntryRemoved(pIndex As Integer)
    Public Event StartEndPageChanged(pIndex As Integer)
    Public Event HideChanged(pEntry As cIndexEntry)
    Public Event VolumeNumberChanged(pEntry As cIndexEntry)
    Public Event DeleteAppealRecordEntry(pappealIndexRecordID As Integer)
    Public Event DocumentHiddenChanged(counthidden As Int32, index As Int32)


    Private _ID As Integer = 0
    ''' <summary>
    ''' Overridden only to add XmlIgnore; reads and writes go straight to the base class.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Overrides Property ParentCollection As IPTGBaseClassCollection
        Get
            Return MyBase.ParentCollection
        End Get
        Set(value As IPTGBaseClassCollection)
            MyBase.ParentCollection = value
        End Set
    End Property
    Public Overrides Property ID As Integer
        Get
            Return _ID
        End Get
        Set(value As Integer)
            _ID = value
        End Set
    End Property

    Private _HTCaseNum As String = String.Empty
    Public Property HTCaseNum As String
        Get
            Return _HTCaseNum
        End Get
        Set(value As String)
            _HTCaseNum = value
        End Set
    End Property

    Private _LTCaseNum As String = String.Empty
    Public Property LTCaseNum As String
        Get
            Return _LTCaseNum
        End Get
        Set(value As String)
            _LTCaseNum = value
        End Set
    End Property
    ''' <summary>
    ''' Lists the primary cases first and the other cases after them, each in collection order.
    ''' Entries are separated by "; ", and a non-empty Division is appended as two spaces, "DIV" and
    ''' the division. Example: primary case A1 with division 2 and secondary case B7 with no
    ''' division give "A1  DIV 2; B7". Each case's Division must not be Nothing, because its Length
    ''' is read.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property LTCaseNumbers As String
        Get
            Dim str As New System.Text.StringBuilder()

            For Each cRC In Cases
                If cRC.PrimaryCase Then
                    ' The separator goes in only once the builder already holds text, so the first
                    ' case number has nothing before it.
                    str.AppendFormat("{0}{1}", IIf(str.Length > 0, "; ", ""), cRC.CaseNumber & IIf(cRC.Division.Length > 0, "  DIV " & cRC.Division, "").ToString)
                End If
            Next

            For Each cRC In Cases
                If Not cRC.PrimaryCase Then
                    str.AppendFormat("{0}{1}", IIf(str.Length > 0, "; ", ""), cRC.CaseNumber & IIf(cRC.Division.Length > 0, "  DIV " & cRC.Division, "").ToString)
                End If
            Next

            Return str.ToString
        End Get

    End Property
    Private _HTLine1 As String = String.Empty
    Public Property HTLine1 As String
        Get
            Return _HTLine1
        End Get
        Set(value As String)
            _HTLine1 = value
        End Set
    End Property

    Private _HTLine2 As String = String.Empty
    Public Property HTLine2 As String
        Get
            Return _HTLine2
        End Get
        Set(value As String)
            _HTLine2 = value
        End Set
    End Property

    Private _HTLine3 As String = String.Empty
    Public Property HTLine3 As String
        Get
            Return _HTLine3
        End Get
        Set(value As String)
            _HTLine3 = value
        End Set
    End Property

    Private _Appellant As String = String.Empty
    Public Property Appellant As String
        Get
            Return _Appellant
        End Get
        Set(value As String)
            _Appellant = value
        End Set
    End Property

    Private _AppellantText As String = String.Empty
    Public Property AppellantText As String
        Get
            Return _AppellantText
        End Get
        Set(value As String)
            _AppellantText = value
        End Set
    End Property

    Private _Appellee As String = String.Empty
    Public Property Appellee As String
        Get
            Return _Appellee
        End Get
        Set(value As String)
            _Appellee = value
        End Set
    End Property

    Private _AppelleeText As String = String.Empty
    Public Property AppelleeText As String
        Get
            Return _AppelleeText
        End Get
        Set(value As String)
            _AppelleeText = value
        End Set
    End Property

    Public Property PresidingJudge As String
    ''' <summary>
    ''' Created on first read, so the getter never returns Nothing, even after Nothing has been
    ''' assigned.
    ''' </summary>
    Private _attorneyInfo As List(Of AttorneyGridLines) = Nothing
    Public Property AttorneyInfo As List(Of AttorneyGridLines)
        Get
            If _attorneyInfo Is Nothing Then
                _attorneyInfo = New List(Of AttorneyGridLines)()
            End If
            Return _attorneyInfo
        End Get
        Set(value As List(Of AttorneyGridLines))
            _attorneyInfo = value
        End Set
    End Property
    ''' <summary>
    ''' AttorneyInfo1 to AttorneyInfo4 return list slots 0 to 3. When the list is shorter they
    ''' return a new blank AttorneyGridLines that is not added to the list, so changes to that blank
    ''' object are not kept.
    ''' </summary>
    Public ReadOnly Property AttorneyInfo1 As AttorneyGridLines
        Get 
            If AttorneyInfo.Count >= 1 Then
                Return AttorneyInfo(0)
            Else 
                Return New AttorneyGridLines()
            End If
        End Get
    End Property

    Public ReadOnly Property AttorneyInfo2 As AttorneyGridLines
        Get 
            If AttorneyInfo.Count >= 2 Then
                Return AttorneyInfo(1)
            Else
                Return New AttorneyGridLines()
            End If
        End Get
    End Property

    Public ReadOnly Property AttorneyInfo3 As AttorneyGridLines
        Get 
            If AttorneyInfo.Count >= 3 Then
                Return AttorneyInfo(2)
            Else
                Return New AttorneyGridLines()
            End If
        End Get
    End Property

    Public ReadOnly Property AttorneyInfo4 As AttorneyGridLines
        Get 
            If AttorneyInfo.Count >= 4 Then
                Return AttorneyInfo(3)
            Else
                Return New AttorneyGridLines()
            End If
        End Get
    End Property 

    Private _includeEvidence As Boolean = False
    Public Property IncludeEvidence As Boolean
        Get
            Return _includeEvidence
        End Get
        Set(value As Boolean)
            _includeEvidence = value
        End Set
    End Property
    Public Property OCRPDF As Boolean

    Private _generatePDF As Boolean = False
    Public Property GeneratePDF As Boolean
        Get
            Return _generatePDF
        End Get
        Set(value As Boolean)
            _generatePDF = value
        End Set
    End Property
    Private _useRedactedImages As Boolean = False
    Public Property UseRedactedImages As Boolean
        Get 
            Return _useRedactedImages
        End Get
        Set(value As Boolean)
            _useRedactedImages = value
        End Set
    End Property
    ''' <summary>
    ''' Switching this off empties ProgressDockets. Switching it back on does not restore the
    ''' entries that were cleared.
    ''' </summary>
    Private _includeProgressDocket As Boolean = False
    Public Property IncludeProgressDocket As Boolean
        Get
            Return _includeProgressDocket
        End Get
        Set(value As Boolean)
            _includeProgressDocket = value
            if _includeProgressDocket = False then
                ProgressDockets.Clear()
            end if
        End Set
    End Property
    ''' <summary>
    ''' Each assignment pushes the start page into IndexEntries and repaginates the whole index
    ''' straight away, so changing it costs a full pagination pass.
    ''' </summary>
    Private _startingRecordPageNumber As Int32 = 1
    Public Property StartingRecordPageNumber As Int32
        Get
            Return _startingRecordPageNumber
        End Get
        Set(value As Int32)
            _startingRecordPageNumber = value
            IndexEntries.StartingPageNumber = value
            IndexEntries.Paginate()
        End Set
    End Property
    ''' <summary>
    ''' Each assignment stores the start volume in IndexEntries and then asks it to renumber its
    ''' volumes from that value.
    ''' </summary>
    Private _startingVolNumber As Int32 = 1
    Public Property StartingVolumneNumber As Int32
        Get
            Return _startingVolNumber
        End Get
        Set(value As Int32)
            _startingVolNumber = value
            IndexEntries.StartingVolumneNumber = value
            IndexEntries.ChangeStartingVolumeNumber(_startingVolNumber)
        End Set
    End Property

    ''' <summary>
    ''' Read by Paginate, which hands it to IndexEntries and then sets it to False. Only the first
    ''' Paginate call, or one made after this is set back to True, runs as a first pass.
    ''' </summary>
    Private _firstPass As Boolean = True
    Public Property FirstPass As Boolean
        Get
            Return _firstPass
        End Get
        Set(value As Boolean)
            _firstPass = value
        End Set
    End Property

    ''' <summary>
    ''' Created on first read, like AttorneyInfo, so callers can add names without a null check.
    ''' </summary>
    Private _listAppellants As List(Of String) = Nothing
    Public Property Appellants As List(Of String)
        Get
            If _listAppellants Is Nothing Then
                _listAppellants = New List(Of String)
            End If

            Return _listAppellants

        End Get
        Set(value As List(Of String))
            _listAppellants = value
        End Set
    End Property

    Private _listAppellees As List(Of String) = Nothing
    Public Property Appellees As List(Of String)
        Get
            If _listAppellees Is Nothing Then
                _listAppellees = New List(Of String)
            End If

            Return _listAppellees

        End Get
        Set(value As List(Of String))
            _listAppellees = value
        End Set
    End Property

    ''' <summary>
    ''' Mirrored into IndexEntries, and also passed to it by AddIndexEntry each time an entry is
    ''' added.
    ''' </summary>
    Private _IntegratedCases As Boolean = False
    Public Property IntegratedCases As Boolean
        Get
            Return _IntegratedCases
        End Get
        Set(value As Boolean)
            _IntegratedCases = value
            IndexEntries.IntegratedCases = _IntegratedCases
        End Set
    End Property
    ''' <summary>
    ''' Declared WithEvents, so the Handles clauses below attach to whatever collection this field
    ''' holds. Assigning a new collection through IndexEntries moves the handlers to it.
    ''' </summary>
    Private WithEvents _IndexEntries As New cIndexEntries
    Public Property IndexEntries As cIndexEntries
        Get
            Return _IndexEntries
        End Get
        Set(value As cIndexEntries)
            _IndexEntries = value
        End Set
    End Property

    Private _Cases As New cRecordCases
    Public Property Cases As cRecordCases
        Get
            Return _Cases
        End Get
        Set(value As cRecordCases)
            _Cases = value
        End Set
    End Property
    ''' <summary>
    ''' ProgressDockets is left out of XML output, but ProgressDocketIndex, which is not marked, is
    ''' written.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property ProgressDockets As New List(Of ProgressDocketEntries)
    Public Property ProgressDocketIndex As Integer = 0
    ''' <summary>
    ''' The attribute here applies to the private field, not to RenumberPages, so XmlSerializer
    ''' still writes RenumberPages.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Private _RenumberPages As Boolean = True
    Public Property RenumberPages As Boolean
        Get
            Return _RenumberPages
        End Get
        Set(value As Boolean)
            _RenumberPages = value
        End Set
    End Property
    Private Sub _IndexEntries_DeleteAppealIndexEntry(pappealIndexRecordID As Integer) Handles _IndexEntries.DeleteAppealRecordEntry
        RaiseEvent DeleteAppealRecordEntry(pappealIndexRecordID)
    End Sub
    Public Sub HandleEntryAdded(pEntry As cIndexEntry, pIndex As Integer) Handles _IndexEntries.EntryAdded
        RaiseEvent EntryAdded(pEntry, pIndex)
    End Sub
    ''' <summary>
    ''' Linear search that returns the first document with a matching DocumentID, or Nothing when
    ''' none matches or the list is empty.
    ''' </summary>
    Public Function GetByIdFromList(list As List(Of cDocument), id As Integer) As cDocument
        For Each docs As cDocument In list
            If docs.DocumentID = id Then
                Return docs
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' For each index entry, finds its record documents in the opened case's docket or evidence.
    ''' Documents that are no longer found are dropped, and any missing sequence-1 document is
    ''' added. Entries with no positive docket ID, no opened case or no remaining document are
    ''' queued and removed after the loop. Returns True if any document was removed or added or any
    ''' entry was queued. The Finally block closes every opened case, even when an exception is
    ''' thrown.
    ''' </summary>
    Public Function FillGrid(globals As cGlobal) As Boolean
        Dim deletedDocuments As Boolean = False
        ' Keyed by case number. If two record cases share a number, only the first one's CaseID is
        ' opened.
        Dim oGlobalOpenCases As New SortedList(Of String, cCase)

        Try

            'Open each case of the record once so the index entries can be matched to it.
            For Each c As cRecordCase In Cases

                If Not oGlobalOpenCases.ContainsKey(c.CaseNumber) Then
                    oGlobalOpenCases.Add(c.CaseNumber,
                                              globals.OpenGlobalCase(c.CaseID))
                End If


            Next
            ' This list gathers document IDs across the whole pass and is never cleared per entry.
            ' The removal check below tests each entry against every ID gathered so far.
            Dim removeDocumentList As New List(Of Integer)
            Dim removeRecordEntryList As New List(Of Integer)
            Dim cie As cIndexEntry = Nothing
            Dim ccd As cCaseDocket = Nothing
            Dim cde As cCaseEvidence = Nothing
            Dim docs As New List(Of cDocument)
            Dim cd As cDocument = Nothing
            Dim breaknextdocument As Boolean = False


            ' Removals are only recorded by index inside this loop, so the indices stay stable
            ' while it runs.
            For i = 0 To IndexEntries.Count - 1
                cie = IndexEntries(i)

                docs.Clear()
                ' A document that is no longer part of the case docket is removed from the record.
                If cie.CaseDocketID > 0 Then
                    If (oGlobalOpenCases.ContainsKey(cie.CaseNumber)) Then
                        If Not cie.IsEvidenceEntry() Then
                            For Each rd As cRecordDocument In cie.Documents
                                ' Looks the docket up under the record document's own case number.
                                ' If that number was not opened, the SortedList indexer throws
                                ' KeyNotFoundException, and the Finally block still closes the
                                ' cases.
                                ccd = oGlobalOpenCases(rd.CaseNumber).CaseDockets(rd.CaseDocketID)

                                If Not ccd Is Nothing Then
                                    ' Searches only the docket's first document collection. No
                                    ' match means the document is gone from the docket.
                                    cd = ccd.Documents(0).GetByID(rd.DocumentID)
                                    If cd Is Nothing Then
                                        'this may happen when Document was deleted
                                        removeDocumentList.Add(rd.DocumentID)
                                        deletedDocuments = True
                                    Else
                                        docs.Add(cd)
                                    End If
                                Else
                                    removeDocumentList.Add(rd.DocumentID)
                                    deletedDocuments = True
                                End If

                            Next
                        Else
                            ' For evidence entries, CaseDocketID is used as the evidence ID.
                            cde = oGlobalOpenCases(cie.CaseNumber).CaseEvidences.GetByEvidenceID(cie.CaseDocketID)
                            For Each rd As cRecordDocument In cie.Documents
                                If Not cde Is Nothing Then
                                    cd = cde.Documents(0).GetByID(rd.DocumentID)
                                    ' When the evidence's own first collection lacks the document,
                                    ' the attached Evidence object's first collection is tried
                                    ' next. The document is marked for removal only when both
                                    ' searches miss.
                                    If cd Is Nothing Then
                                        If Not cde.Evidence Is Nothing Then
                                            If Not cde.Evidence.Documents(0) Is Nothing Then
                                                cd = cde.Evidence.Documents(0).GetByID(rd.DocumentID)
                                            End If
                                        End If

                                        If cd Is Nothing Then
                                            removeDocumentList.Add(rd.DocumentID)
                                            deletedDocuments = True
                                        Else
                                            docs.Add(cd)
                                        End If
                                    Else
                                        docs.Add(cd)
                                    End If
                                Else
                                    removeDocumentList.Add(rd.DocumentID)
                                    deletedDocuments = True
                                End If

                            Next
                        End If


                        If Not docs Is Nothing AndAlso docs.Count > 0 Then
                            ' Goes backwards so that removing a record document does not shift
                            ' positions still to be visited. Removal is by the document's
                            ' EntryPageNumber.
                            For j As Int32 = cie.Documents.Count - 1 To 0 Step -1
                                If (removeDocumentList.Contains(cie.Documents(j).DocumentID)) Then
                                    'removeDocumentList holds document IDs
                                    cie.Documents.RemovePageNumber(cie.Documents(j).EntryPageNumber)

                                End If
                            Next
                            For Each ccDoc As cDocument In docs
                                'Only add the first document
                                If ccDoc.DocumentSequence = 1 AndAlso cie.Documents.GetByDocumentID(ccDoc.DocumentID) Is Nothing AndAlso Not (cie.IsSplit OrElse cie.IsMerge) Then
                                    cie.Documents.AddAnItem(New cRecordDocument(ccDoc, cie.CaseDocketDate, cie.CaseNumber, cie.CaseDocketSequence, cie.IsEvidenceEntry()), True)
                                    deletedDocuments = True
                                End If
                            Next
                        Else
                            ' The entry no longer has any document in the case docket and is removed from the record.
                            removeRecordEntryList.Add(i)
                            deletedDocuments = True
                        End If
                    Else
                        ' The entry's case number is not among the opened cases.
                        removeRecordEntryList.Add(i)
                        deletedDocuments = True
                    End If
                Else
                    ' An entry without a positive CaseDocketID cannot be matched and is always
                    ' queued for removal.
                    removeRecordEntryList.Add(i)
                    deletedDocuments = True
                End If


                ' Raised for every entry, including ones queued for removal, using the index from
                ' before any removal.
                RaiseEvent EntryAdded(IndexEntries(i), i)
            Next

            'remove the entries that no longer exist in the case or record
            For i As Integer = removeRecordEntryList.Count - 1 To 0 Step -1

                IndexEntries.RemoveEntry(removeRecordEntryList(i), False)
            Next
            Return deletedDocuments
        Finally
            ' The local Cases enumerator hides the Cases property within this block. Every case
            ' opened above is closed with False.
            Dim Cases As IEnumerator = oGlobalOpenCases.GetEnumerator()
            Cases.Reset()

            While Cases.MoveNext()
                Dim c As cCase = CType(Cases.Current, KeyValuePair(Of String, cCase)).Value
                Dim g As cGlobal = globals
                g.CloseGlobalCase(c, False)
            End While
            oGlobalOpenCases.Clear()
        End Try
    End Function

    Public Sub HandleIndexChanged(iOriginalIndex As Integer, iEndingIndex As Integer) Handles _IndexEntries.IndexChanged
        RaiseEvent IndexChanged(iOriginalIndex, iEndingIndex)

    End Sub
    Public Sub HandleDocumentunused(pRD As cRecordDocument) Handles _IndexEntries.DocumentUnused
        RaiseEvent DocumentUnused(pRD)
    End Sub
    Public Sub HandleStartEndPageChanged(pIndex As Integer) Handles _IndexEntries.StartEndPageChanged
        RaiseEvent StartEndPageChanged(pIndex)
    End Sub
    Public Sub HandleHideChanged(pEntry As cIndexEntry) Handles _IndexEntries.HideChanged
        RaiseEvent HideChanged(pEntry)
    End Sub
    Public Sub HandleVolumeNumberChanged(pEntry As cIndexEntry) Handles _IndexEntries.VolumeNumberChanged
        RaiseEvent VolumeNumberChanged(pEntry)
    End Sub
    Public Sub HandleEntryRemoved(pIndex As Integer) Handles _IndexEntries.EntryRemoved
        RaiseEvent EntryRemoved(pIndex)
    End Sub
    Public Sub HandleDocumentHiddenChanged(counthidden As Int32, index As Int32) Handles _IndexEntries.DocumentHiddenChanged
        RaiseEvent DocumentHiddenChanged(counthidden, index)
    End Sub

    ''' <summary>
    ''' Swaps each "~~||~~" token in the entry texts back to an apostrophe. Every entry's Text must
    ''' be non-Nothing.
    ''' </summary>
    Public Sub InsertApostrophes()
        For x As Integer = 0 To IndexEntries.Count - 1
            IndexEntries(x).Text = IndexEntries(x).Text.Replace("~~||~~", "'")
        Next
    End Sub
    Public Sub RemoveInvalidChars()
        Dim i As cIndexEntry
        For Each i In IndexEntries
            i.RemoveInvalidChars()
        Next
    End Sub
    ''' <summary>
    ''' Counts the entries of type Document or Transcript whose Hide flag is off.
    ''' </summary>
    Private Function GetDocumentCount() As Integer
           Return IndexEntries.Where(function(x) ( x.EntryType = cIndexEntry.enumRecordEntryType.Document OrElse x.EntryType = cIndexEntry.enumRecordEntryType.Transcript) andalso Not x.Hide).Count
    End Function

    ''' <summary>
    ''' The order matters: FirstPass and the page limit must reach IndexEntries before it paginates,
    ''' and FirstPass is cleared only afterwards.
    ''' </summary>
    Public Sub Paginate()
        IndexEntries.FirstPass = FirstPass
        IndexEntries.PagesPerAppealsWordDocument = PagesPerAppealsWordDocument
        IndexEntries.Paginate()
        FirstPass = False
    End Sub

    ''' <summary>
    ''' Returns each distinct CaseDocketID in first-seen order, unsorted, including 0 for entries
    ''' without a docket. Example: entries with IDs 5, 3, 5, 8 give [5, 3, 8].
    ''' </summary>
    Public Function Documents() As List(Of Integer)
        Dim docs As New List(Of Integer)
        Dim ci As cIndexEntry = Nothing
        For i As Integer = 0 To IndexEntries.Count - 1
            ci = IndexEntries(i)
            If Not docs.Contains(ci.CaseDocketID) Then
                docs.Add(ci.CaseDocketID)
            End If

        Next
        ci = Nothing

        Return docs

    End Function

    ''' <summary>
    ''' Distinct VolNumber values in first-seen order, collected the same way as Documents.
    ''' </summary>
    Public Function Volumes() As List(Of Integer)
        Dim vols As New List(Of Integer)
        Dim ci As cIndexEntry = Nothing
        For i As Integer = 0 To IndexEntries.Count - 1
            ci = IndexEntries(i)
            If Not vols.Contains(ci.VolNumber) Then
                vols.Add(ci.VolNumber)
            End If

        Next
        ci = Nothing

        Return vols
    End Function

    ''' <summary>
    ''' Returns the last ID in first-seen order, which is the largest only when entries run in
    ''' ascending docket order. Example: IDs 5, 9, 3 give 3. Each use of Documents rescans all
    ''' entries.
    ''' </summary>
    Public Function GetMaxDocument() As Integer
        If Documents.Count > 0 Then
            Return Documents(Documents.Count - 1)
        End If
        Return 0

    End Function

    ''' <summary>
    ''' The setter copies the items into the list this object owns instead of keeping the caller's
    ''' list. A Nothing value fails, because value.Count is read.
    ''' </summary>
    Private _documentsToFinalize As List(Of Integer)
    <Xml.Serialization.XmlIgnore()> _
    Public Property DocumentsToFinalize As List(Of Integer)
        Get
            If _documentsToFinalize Is Nothing Then
                _documentsToFinalize = New List(Of Integer)
            End If
            Return _documentsToFinalize
        End Get
        Set(value As List(Of Integer))
            If _documentsToFinalize Is Nothing Then
                _documentsToFinalize = New List(Of Integer)
            Else
                _documentsToFinalize.Clear()
            End If

            For i As Integer = 0 To value.Count - 1
                _documentsToFinalize.Add(value(i))
            Next
        End Set
    End Property

    ''' <summary>
    ''' Returns the highest VolNumber plus one. An empty index, or one with only zero or negative
    ''' volumes, gives 1.
    ''' </summary>
    Public Function NextVolNumber() As Integer
        Dim intVol As Integer = 0

        For Each ri As cIndexEntry In IndexEntries
            If ri.VolNumber > intVol Then
                intVol = ri.VolNumber
            End If
        Next
        Return intVol + 1

    End Function

    ''' <summary>
    ''' Like GetMaxDocument: returns the last volume in first-seen order, or 0 when there are no
    ''' entries.
    ''' </summary>
    Public Function GetMaxVolume() As Integer
        If Volumes.Count > 0 Then
            Return Volumes(Volumes.Count - 1)
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Same copy-on-set and create-on-read behaviour as DocumentsToFinalize.
    ''' </summary>
    Private _volumesToFinalize As List(Of Integer)
    <Xml.Serialization.XmlIgnore()> _
    Public Property VolumesToFinalize As List(Of Integer)
        Get
            If _volumesToFinalize Is Nothing Then
                _volumesToFinalize = New List(Of Integer)
            End If
            Return _volumesToFinalize
        End Get
        Set(value As List(Of Integer))
            If _volumesToFinalize Is Nothing Then
                _volumesToFinalize = New List(Of Integer)
            Else
                _volumesToFinalize.Clear()
            End If

            For i As Integer = 0 To value.Count - 1
                _volumesToFinalize.Add(value(i))
            Next
        End Set
    End Property

    Public Sub AddEntry(pindex As Integer, pappealRecordEntry As cAppealRecordEntry, pentryType As cIndexEntry.enumRecordEntryType, Optional setCurrTime As Boolean = False)
        IndexEntries.AddEntry(pindex, pappealRecordEntry, pentryType, setCurrTime)
    End Sub
    Public Sub AddVolumeEntry(pindex As Integer)
        IndexEntries.AddVolumeEntry(pindex)
    End Sub

    Public Sub AddCaseNumberEntry(pindex As Integer)
        IndexEntries.AddCaseNumberEntry(pindex)
    End Sub

    ''' <summary>
    ''' Passes the record's IntegratedCases flag along with the entry, so the collection can take it
    ''' into account when inserting.
    ''' </summary>
    Public Sub AddIndexEntry(pEntry As cIndexEntry, Optional pPaginate As Boolean = True, Optional addAtEnd As Boolean = False)
        IndexEntries.AddAnItem(pEntry, IntegratedCases, pPaginate, addAtEnd)
    End Sub

    
    ''' <summary>
    ''' Unlike RemoveEntry, where the caller chooses, this always passes True for clearing the
    ''' entry's documents.
    ''' </summary>
    Public Sub DeleteItem(pindex As Integer)

        IndexEntries.RemoveEntry(pindex, True)
        
    End Sub

    ''' <summary>
    ''' Duplicates are detected by CaseID, so adding the same case again keeps its original primary
    ''' flag.
    ''' </summary>
    Public Sub AddCase(pcase As cCase, bPrimary As Boolean)
        If Not ContainsCase(pcase) Then
            Dim rc As New cRecordCase(pcase, bPrimary)
            Cases.Add(rc)
        End If
    End Sub

    

    Public Function ContainsCase(pCase As cCase) As Boolean
        For Each rc As cRecordCase In Cases
            If rc.CaseID = pCase.CaseID Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' A record document counts as present only when an entry with the same case number holds a
    ''' document with the same DocumentID. A matching ID under another case number does not count.
    ''' </summary>
    Public Function ContainsRecordDocument(pRD As cRecordDocument) As Boolean
        For Each ri As cIndexEntry In IndexEntries
            If ri.CaseNumber = pRD.CaseNumber Then
                For Each rd As cRecordDocument In ri.Documents
                    If rd.DocumentID = pRD.DocumentID Then
                        Return True
                    End If
                Next
            End If
        Next

        Return False
    End Function



    ''' <summary>
    ''' The first entry cannot move up, so index 0 is ignored.
    ''' </summary>
    Public Sub MoveEntryUp(ByVal pIndex As Integer)
        If pIndex > 0 Then
            IndexEntries.MoveEntryUp(pIndex)
        End If
    End Sub

    ''' <summary>
    ''' The last entry cannot move down, so the final index is ignored.
    ''' </summary>
    Public Sub MoveEntryDown(ByVal pIndex As Integer)
        If pIndex < IndexEntries.Count - 1 Then
            IndexEntries.MoveEntryDown(pIndex)
        End If
    End Sub

    Public Sub RemoveEntry(ByVal pIndex As Integer, ByVal pClearDocuments As Boolean)
        IndexEntries.RemoveEntry(pIndex, pClearDocuments)
    End Sub

    ''' <summary>
    ''' Removes the index entries by case number first, then the case itself by CaseID.
    ''' </summary>
    Public Sub RemoveCase(pCase As cCase)
        IndexEntries.RemoveCase(pCase.CaseNumber)
        Cases.RemoveByCaseID(pCase.CaseID)

    End Sub


End Class
