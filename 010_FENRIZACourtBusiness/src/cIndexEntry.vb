''' <summary>
''' Represents one row of a printed record index, which can be a document, transcript, volume,
''' case-number, header or column-header row, together with the record documents that the row
''' covers. SetText fills the three display columns (DateText, Text, PageText) according to
''' EntryType. SetPageText and SetManualStartPage turn the StartPage/EndPage range into zero-padded
''' page text. Changes to pages, volume number and visibility are reported through events, so an
''' owning list can react. Hidden-count changes from the owned document collection are relayed with
''' this row's Index attached.
''' </summary>
<Serializable()>
Public Class cIndexEntry
    Implements IDisposable
    <Serializable()>
    Enum enumRecordEntryType
        Document
        Volume
        CaseNumber
        IndexHeader
        RecordHeader
        ColHeader
        Transcript
    End Enum

    Private _VolNumber As Integer = 0
    Private _StartPage As Integer = 0

    Private _EndPage As Integer = 0

    ''' <summary>
    ''' Starts at -1 until an owner assigns a position; this value is the argument of
    ''' StartEndPageChanged and DocumentHiddenChanged.
    ''' </summary>
    Private _Index As Integer = -1

    Private _CaseDocketID As Integer = 0
    Private _CaseDocketText As String = String.Empty
    Private _CaseDocketDate As DateTime = Date.MinValue
    Private _CaseDocketSequence As Integer = 0
    Private IndexEntryID As Integer = 0
    Dim _Hide As Boolean = False
    Private _isSplit As Boolean = False
    Public Event DocumentAdded(sender As Object, e As EventArgs)
    Public Event StartEndPageChanged(pIndex As Integer)
    Public Event HideChanged(pEntry As cIndexEntry)
    ''' <summary>
    ''' Declared WithEvents, so HandleDocumentHiddenChanged follows whichever collection is assigned
    ''' through Documents; assigning a new collection moves the handler to it.
    ''' </summary>
    Private WithEvents _Documents As cRecordDocuments = New cRecordDocuments
    Private _ItemDate As Date = Date.MinValue
    Private _Text As String = String.Empty
    Private _DateText As String = String.Empty
    Private _PageText As String = String.Empty
    Private _CaseNumber As String = String.Empty
    Private _ItemCaseNumber As String = String.Empty
    Private _EntryType As cIndexEntry.enumRecordEntryType = enumRecordEntryType.Document
    Private _CurrentSelectedIndex As Integer = 0
    Private _Confidential As Boolean = False
    Public Event VolumeNumberChanged(pEntry As cIndexEntry)
    Private _TranscriptPath As String = String.Empty
    Private _RenumberPages As Boolean = True
    Private _ManualAdd As Boolean = False
    Private _TransacriptPageCount As Integer = 0
    Private _appealRecordEntryID As Integer = 0
    Private _newItem As Boolean = False
    Private _useArabic As Boolean = False

    ''' <summary>
    ''' EntryType must be set before UseArabic, because the UseArabic setter calls SetText, which
    ''' branches on EntryType. The parameterless constructor never calls SetText, so its display
    ''' texts stay empty until SetText runs.
    ''' </summary>
    Sub New(pEntryType As cIndexEntry.enumRecordEntryType, puseArabic As Boolean)
        EntryType = pEntryType
        UseArabic = puseArabic
    End Sub
    Sub New()

    End Sub
    Public Property UseArabic As Boolean
        Get
            Return _useArabic
        End Get
        Set(value As Boolean)
            _useArabic = value
            SetText()
        End Set
    End Property
    Public Property IsSplit As Boolean
        Get
            Return _isSplit
        End Get
        Set(value As Boolean)
            _isSplit = value
        End Set
    End Property
    ''' <summary>Set on an entry that stands for volumes merged into one (the split entries carry IsSplit).</summary>
    Public Property IsMerge As Boolean
    Public Property NewItem As Boolean
        Get
            Return _newItem
        End Get
        Set(value As Boolean)
            _newItem = value
        End Set
    End Property
    ''' <summary>
    ''' Resolves the appeal-side document for a page of this entry in three steps. First the appeal
    ''' must hold a record entry with this AppealRecordEntryID. Then the local document at
    ''' pentryPageNumber supplies a DocumentID. Finally that ID must exist in the appeal entry's
    ''' documents. A miss at any step returns Nothing.
    ''' </summary>
    Public Function Document(pAppeal As cAppeal, pentryPageNumber As Integer) As cDocument
        If pAppeal.AppealRecordEntries.Contains(AppealRecordEntryID) Then
            Dim doc As cRecordDocument = Documents.GetByPageNumber(pentryPageNumber)
            If doc IsNot Nothing Then
                Dim docid As Integer = doc.DocumentID
                If (pAppeal.AppealRecordEntries(AppealRecordEntryID).Documents.Contains(docid)) Then
                    Return pAppeal.AppealRecordEntries(AppealRecordEntryID).Documents.GetByDocumentID(docid)
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        End If
        Return Nothing
    End Function
    Public Property AppealRecordEntryID As Integer
        Get
            Return _appealRecordEntryID
        End Get
        Set(value As Integer)
            _appealRecordEntryID = value
        End Set
    End Property
    ''' <summary>
    ''' Gives Document and Transcript rows an upper-cased long date, for example "MARCH 05, 2021"
    ''' under an English culture. Case-number rows pass DateText through, and every other type gets
    ''' an empty string. Assignments are discarded.
    ''' </summary>
    Public Property FormalDateText As String
        Get
            Select Case EntryType
                Case enumRecordEntryType.Document, enumRecordEntryType.Transcript
                    Return ItemDate.ToString(format:="MMMM dd, yyyy").ToUpper
                Case enumRecordEntryType.CaseNumber
                    Return DateText
                Case Else
                    Return String.Empty
            End Select
        End Get
        Set(value As String)

        End Set
    End Property
    Public Property Text As String
        Get
            Return _Text
        End Get
        Set(value As String)
            _Text = value
        End Set
    End Property
    Public Property DateText As String
        Get
            Return _DateText
        End Get
        Set(value As String)
            _DateText = value
        End Set
    End Property
    Public Property PageText As String
        Get
            Return _PageText
        End Get
        Set(value As String)
            _PageText = value
        End Set
    End Property
    Public Property ItemCaseNumber As String
        Get
            Return _ItemCaseNumber
        End Get
        Set(value As String)
            _ItemCaseNumber = value
        End Set
    End Property
    Public Property Hide As Boolean
        Get
            Return _Hide
        End Get
        Set(value As Boolean)
            ' The event fires only on a real change, so setting the same value twice notifies
            ' listeners once.
            If _Hide <> value Then
                _Hide = value
                RaiseEvent HideChanged(Me)
            End If
        End Set
    End Property
    Public Property TranscriptPageCount As Integer
        Get
            Return _TransacriptPageCount
        End Get
        Set(value As Integer)
            _TransacriptPageCount = value
        End Set
    End Property
    Public Property ManualAdd As Boolean
        Get
            Return _ManualAdd
        End Get
        Set(value As Boolean)
            _ManualAdd = value
        End Set
    End Property
    ''' <summary>
    ''' Turning renumbering off sets StartPage and EndPage to -1, which can raise
    ''' StartEndPageChanged, and sets every document's RecordPageNumber to -1. SetPageText treats
    ''' -1/-1 as "no pages". Turning it back on restores nothing; the numbers must be reassigned.
    ''' </summary>
    Public Property RenumberPages As Boolean
        Get
            Return _RenumberPages
        End Get
        Set(value As Boolean)
            _RenumberPages = value
            If _RenumberPages = False Then
                StartPage = -1
                EndPage = -1
                For Each doc As cRecordDocument In Documents
                    doc.RecordPageNumber = -1
                Next
            End If

        End Set
    End Property
    'NOTE:  RECORD PAGE NUMBERS CAN'T HAVE A GAP, THEY MUST BE CONTINUOUS. VOLUME PAGE NUMBERS CAN HAVE GAP
    Public Sub SetManualStartPage(pstartPage As Integer)
        ' Record page numbers are handed out consecutively from pstartPage, visiting page numbers
        ' 1 through Documents.Count and skipping missing or hidden documents. Example: start 10
        ' with pages 1–3 and page 2 hidden gives page 1 → 10 and page 3 → 11, StartPage 10,
        ' EndPage 11, PageText "010 - 011". With no visible document, EndPage becomes pstartPage −
        ' 1 and StartPage is left as it was.
        Dim firstPage As Integer = pstartPage
        For pageNumber As Integer = 1 To Documents.Count
            If Documents.GetByPageNumber(pageNumber) IsNot Nothing Then
                If Documents.GetByPageNumber(pageNumber).Hide = False Then
                    Documents.GetByPageNumber(pageNumber).RecordPageNumber = pstartPage
                    ' StartPage is taken from the first visible document, so it follows the
                    ' new start as EndPage does.
                    If pstartPage = firstPage Then
                        StartPage = pstartPage
                    End If
                    pstartPage += 1
                End If

            End If
        Next
        EndPage = pstartPage - 1

        ' PageText is written straight to the field without an indexPages offset, so it shows raw
        ' record page numbers.
        Select Case EndPage - StartPage
            Case 0
                _PageText = String.Format("{0}", StartPage.ToString("000"))
            Case Else
                _PageText = String.Format("{0} - {1}", StartPage.ToString("000"), EndPage.ToString("000"))
        End Select
    End Sub
    Public Property TranscriptPath As String
        Get
            Return _TranscriptPath
        End Get
        Set(value As String)
            _TranscriptPath = value

        End Set
    End Property

    Public Property CurrentSelectedIndex As Integer
        Get
            Return _CurrentSelectedIndex
        End Get
        Set(value As Integer)
            _CurrentSelectedIndex = value
        End Set
    End Property
    Public Property EntryType As cIndexEntry.enumRecordEntryType
        Get
            Return _EntryType
        End Get
        Set(value As cIndexEntry.enumRecordEntryType)
            _EntryType = value
        End Set
    End Property
    Public Property CaseNumber As String
        Get
            Return _CaseNumber
        End Get
        Set(value As String)
            ' ItemCaseNumber follows CaseNumber only while it is empty or still equal to the old
            ' CaseNumber. For example, with both set to "A", assigning "B" moves both to "B"; if
            ' ItemCaseNumber had been changed to "C", it stays "C".
            If _ItemCaseNumber.Length = 0 OrElse _ItemCaseNumber = _CaseNumber Then
                _ItemCaseNumber = value
            End If
            _CaseNumber = value
        End Set
    End Property
    Public Property ItemDate As Date
        Get
            Return _ItemDate
        End Get
        Set(value As Date)
            _ItemDate = value
        End Set
    End Property
    Public Property Documents As cRecordDocuments
        Get
            Return _Documents
        End Get
        Set(value As cRecordDocuments)
            _Documents = value
        End Set
    End Property
    Public Property CaseDocketDate As Date
        Get
            Return _CaseDocketDate
        End Get
        Set(value As Date)
            _CaseDocketDate = value
        End Set
    End Property
    Public Property CaseDocketText As String
        Get
            Return _CaseDocketText
        End Get
        Set(value As String)
            _CaseDocketText = value
        End Set
    End Property
    Public Property CaseDocketID As Integer
        Get
            Return _CaseDocketID
        End Get
        Set(value As Integer)
            _CaseDocketID = value
        End Set
    End Property
    Public Property CaseDocketSequence As Integer
        Get
            Return _CaseDocketSequence
        End Get
        Set(value As Integer)
            _CaseDocketSequence = value
        End Set
    End Property
    Public Property Index As Integer
        Get
            Return _Index
        End Get
        Set(value As Integer)
            _Index = value
        End Set
    End Property
    Public Property VolNumber As Integer
        Get
            Return _VolNumber
        End Get
        Set(value As Integer)
            ' VolumeNumberChanged is raised only for Volume rows and only on an actual change.
            If _VolNumber <> value Then
                _VolNumber = value
                If Me.EntryType = enumRecordEntryType.Volume Then
                    RaiseEvent VolumeNumberChanged(Me)
                End If
            End If
        End Set
    End Property
    Public Property StartPage As Integer
        Get
            Return _StartPage
        End Get
        Set(value As Integer)
            ' StartPage and EndPage notify only for non-Volume rows. Each setter fires on its own,
            ' so changing both can raise StartEndPageChanged twice.
            If _StartPage <> value Then
                _StartPage = value
                If Me.EntryType <> enumRecordEntryType.Volume Then
                    RaiseEvent StartEndPageChanged(Index)
                End If
            End If
        End Set
    End Property
    Public Property EndPage As Integer
        Get
            Return _EndPage
        End Get
        Set(value As Integer)
            If _EndPage <> value Then
                _EndPage = value
                If Me.EntryType <> enumRecordEntryType.Volume Then
                    RaiseEvent StartEndPageChanged(Index)
                End If
            End If
        End Set
    End Property
    Public Property Confidential As Boolean
        Get
            Return _Confidential
        End Get
        Set(value As Boolean)
            _Confidential = value
        End Set
    End Property
    Public Event DocumentHiddenChanged(counthidden As Integer, index As Integer)
    ''' <summary>
    ''' Relays the collection's hidden-document count and adds this entry's Index, so a listener
    ''' knows which row it came from.
    ''' </summary>
    Private Sub HandleDocumentHiddenChanged(counthidden As Integer) Handles _Documents.DocumentHiddenChanged
        RaiseEvent DocumentHiddenChanged(counthidden, Me.Index)
    End Sub
    ''' <summary>
    ''' Builds a new string that keeps only characters whose Asc code is 32–126, 9, 10, 13 or
    ''' 145–148; everything else is dropped. For example, a character with code 7 between "A" and
    ''' "B" yields "AB". An empty input returns an empty string, and textToProcess must not be
    ''' Nothing.
    ''' </summary>
    Public Shared Function RemoveBadChars(textToProcess As String) As String
        Dim processedText As String = String.Empty
        For charIndex As Integer = 0 To textToProcess.Length - 1
            Select Case Asc(textToProcess.Substring(charIndex, 1))
                Case 32 To 126
                    processedText += textToProcess.Substring(charIndex, 1)
                Case 9 To 10
                    processedText += textToProcess.Substring(charIndex, 1)
                Case 13, 145 To 148
                    processedText += textToProcess.Substring(charIndex, 1)
            End Select
        Next

        Return processedText
    End Function
    ''' <summary>
    ''' Only DateText, Text and CaseDocketText are filtered; PageText and the case numbers are left
    ''' as they are.
    ''' </summary>
    Public Sub RemoveInvalidChars()
        DateText = RemoveBadChars(DateText)
        Text = RemoveBadChars(Text)
        CaseDocketText = RemoveBadChars(CaseDocketText)
    End Sub
    ''' <summary>
    ''' Returns True as soon as one document is marked IsEvidence; an empty collection gives False.
    ''' </summary>
    Public Function IsEvidenceEntry() As Boolean
        Dim retval As Boolean = False
        If Documents.Count > 0 Then
            For Each doc As cRecordDocument In Documents
                If doc.IsEvidence Then
                    retval = True
                    Exit For
                End If
            Next
        End If
        Return retval
    End Function
    ''' <summary>
    ''' Raises StartEndPageChanged with the given index regardless of EntryType, unlike the
    ''' StartPage/EndPage setters, which stay silent for Volume rows.
    ''' </summary>
    Public Sub RaiseThePagesChangedEvent(pIndex As Integer, pCaseNumber As String)
        RaiseEvent StartEndPageChanged(pIndex)
    End Sub
    ''' <summary>
    ''' The added document is passed as the event's sender, so DocumentAdded handlers can read it
    ''' from there.
    ''' </summary>
    Public Sub AddDocument(pRD As cRecordDocument)
        Documents.AddAnItem(pRD, True)
        RaiseEvent DocumentAdded(pRD, EventArgs.Empty)
    End Sub

    Public Sub RemovePageNumber(pPageNumber As Integer)
        Documents.RemovePageNumber(pPageNumber)
    End Sub
    ''' <summary>
    ''' Copies descriptive and docket fields only. EntryType, pages, documents, Hide, VolNumber and
    ''' RenumberPages are not copied. CaseNumber goes through its setter, so this entry's
    ''' ItemCaseNumber may follow it. The display texts are not rebuilt here, so call SetText
    ''' afterwards if they must match.
    ''' </summary>
    Public Sub CopyFrom(pEntry As cIndexEntry)
        DateText = pEntry.DateText
        ItemDate = pEntry.ItemDate
        ManualAdd = pEntry.ManualAdd
        Text = pEntry.Text
        TranscriptPath = pEntry.TranscriptPath
        CaseDocketDate = pEntry.CaseDocketDate
        CaseDocketSequence = pEntry.CaseDocketSequence
        CaseNumber = pEntry.CaseNumber
        CaseDocketText = pEntry.CaseDocketText
        CaseDocketID = pEntry.CaseDocketID
        AppealRecordEntryID = pEntry.AppealRecordEntryID
    End Sub
    ''' <summary>
    ''' Fills the display columns by row type. Case-number rows show "CASE NO:" plus ItemCaseNumber,
    ''' unless ItemCaseNumber contains "ALL CASES". Document and Transcript rows get a short date
    ''' and keep their Text. RecordHeader rows clear only PageText. indexPages is passed to
    ''' SetPageText as an offset.
    ''' </summary>
    Public Sub SetText(Optional ByVal indexPages As Integer = 0)
        Select Case EntryType
            Case enumRecordEntryType.CaseNumber
                If ItemCaseNumber.Contains("ALL CASES") = False Then
                    DateText = String.Format("CASE NO:{0}", _ItemCaseNumber)
                Else
                    DateText = "ALL CASES"
                End If
                Text = String.Empty
                PageText = String.Empty
            Case enumRecordEntryType.ColHeader
                DateText = "DATE OF FILING"
                Text = "INSTRUMENT"
                PageText = "PAGE NO."
            Case enumRecordEntryType.Document, enumRecordEntryType.Transcript
                DateText = ItemDate.ToShortDateString

                ' With renumbering off, PageText keeps whatever value it already had.
                If RenumberPages = True Then
                    SetPageText(indexPages)
                End If

            Case enumRecordEntryType.IndexHeader
                DateText = String.Empty
                Text = "INDEX"
                PageText = String.Empty
            Case enumRecordEntryType.RecordHeader
                PageText = String.Empty
            Case enumRecordEntryType.Volume
                DateText = String.Empty
                ' With UseArabic set, VolNumber 4 gives "VOLUME 4"; otherwise the number goes
                ' through ElvaRo.Numbers.NumberToRoman.
                If UseArabic = False Then
                    Text = String.Format("VOLUME {0}", ElvaRo.Numbers.NumberToRoman(VolNumber))  ' Don't know why? but string.Format("VOLUME {0:roman}",_VolNumber) doen't give expected output
                Else
                    Text = String.Format("VOLUME {0}", VolNumber)
                End If
                PageText = String.Empty

        End Select
    End Sub

    ''' <summary>
    ''' Choices are made in order: a hidden row always shows "SKIPPED". An explicit sPage/ePage
    ''' pair, both above zero, overrides the stored range. Otherwise StartPage/EndPage are used when
    ''' RenumberPages is set. indexPages is added to every bound, for example StartPage 5, EndPage 7
    ''' and indexPages 2 give "007 - 009", and an equal pair gives a single number such as "005".
    ''' </summary>
    Public Sub SetPageText(Optional ByVal indexPages As Integer = 0, Optional ByVal sPage As Integer = 0, Optional ByVal ePage As Integer = 0, Optional pageText As String = "")
        If Hide = True Then
            _PageText = "SKIPPED"
        Else
            If sPage > 0 AndAlso ePage > 0 Then
                Select Case ePage - sPage
                    Case 0
                        _PageText = String.Format("{0}", (sPage + indexPages).ToString("000"))
                    Case Else
                        _PageText = String.Format("{0} - {1}", (sPage + indexPages).ToString("000"), (ePage + indexPages).ToString("000"))
                End Select
            Else
                If RenumberPages = True Then
                    ' -1/-1 is the "no pages" state set by RenumberPages; it yields empty text
                    ' rather than a negative number.
                    If StartPage = -1 AndAlso EndPage = -1 Then
                        _PageText = String.Empty
                    Else
                        ' When RenumberPages is off and no explicit range is given, _PageText is
                        ' left unchanged.
                        Select Case EndPage - StartPage
                            Case 0
                                _PageText = String.Format("{0}", (StartPage + indexPages).ToString("000"))
                            Case Else
                                _PageText = String.Format("{0} - {1}", (StartPage + indexPages).ToString("000"), (EndPage + indexPages).ToString("000"))
                        End Select
                    End If

                End If
            End If
        End If

    End Sub
#Region "IDisposable Support"
    <Xml.Serialization.XmlIgnore()>
    Private disposedValue As Boolean = False ' To detect redundant calls
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' Nothing is released in either branch; the method only marks the instance as disposed, so
    ''' repeated calls have no further effect.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                'Get rid of managed resources
            End If
            'Get rid of the unmanaged resources

        End If
        disposedValue = True
    End Sub
#End Region
End Class
