' Keeps the documents of a record, each with a 1-based EntryPageNumber that sets its page position
' apart from its index in the list. New documents start at -1, and RePaginate gives each such
' document its list position plus one while leaving numbers already assigned alone. Insert,
' remove, swap and move operations shift the numbers of the other documents to keep the sequence
' continuous. The collection subscribes to each document's page-number and hidden events and
' re-raises them with the current hidden count. cRecordDocument copies identifiers, image path,
' case data and extension from a cDocument, after choosing the original or the current image.
Imports System.Collections.ObjectModel
Imports FENRIZA.Interfaces
Imports FENRIZA.SharedRemoting.Serializer

<Serializable()> _
Public Class cRecordDocuments
    Inherits Collection(Of cRecordDocument)
#Region "Events"
    Public Event RecordPageNumberChanged(ByVal pRD As cRecordDocument)
    Public Event DocumentHiddenChanged(ByVal countdocumentshidden As Integer)
#End Region
    Public Function ContainsDocumentID(ByVal pdocumentID As Integer) As Boolean
        For i As Integer = 0 To Me.Count - 1
            If Me(i).DocumentID = pdocumentID Then
                Return True
            End If
        Next
        Return False
    End Function

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As cRecordDocument)
        ' Collection.Add routes through InsertItem, so items added by Add and AddAnItem reach this
        ' point after AddHandlers. The remove-then-add pair keeps one subscription, because
        ' removing a handler that is not attached does nothing.
        RemoveHandler item.RecordPageNumberChanged, AddressOf HandleRecordPageNumberchanged
        AddHandler item.RecordPageNumberChanged, AddressOf HandleRecordPageNumberchanged
        MyBase.InsertItem(index, item)
    End Sub
    Public Sub RePaginate()
        For i As Integer = 0 To Me.Count - 1
            ' Only unnumbered documents are filled from their position. For example, numbers 5,
            ' -1, -1 become 5, 2, 3.
            If Me(i).EntryPageNumber < 0 Then
                Me(i).EntryPageNumber = i + 1
            End If
        Next
    End Sub
    Private Sub AddOneToPageNumber(ByVal pstartPage As Integer)
        'for record documents that appear after pstartPage, we add one
        For i As Integer = 0 To Me.Count - 1
            ' Opens a gap at pstartPage: pages 1, 2, 3 with pstartPage 2 become 1, 3, 4.
            If Me(i).EntryPageNumber >= pstartPage Then
                Me(i).EntryPageNumber += 1
            End If
        Next
    End Sub
    Public Shadows Sub Add(ByVal pRD As cRecordDocument)
        AddHandlers(pRD)
        MyBase.Add(pRD)
        ' Add renumbers after every call, while AddAnItem lets bulk callers defer RePaginate and
        ' run it once.
        RePaginate()
    End Sub
    Public Sub AddAnItem(ByVal pRecordDocument As cRecordDocument, Optional ByVal pRePaginate As Boolean = False)
        AddHandlers(pRecordDocument)
        MyBase.Add(pRecordDocument)
        If pRePaginate Then
            RePaginate()
        End If

    End Sub
    Public Sub InsertBeforePage(ByVal pinsertBeforePageNumber As Integer, ByVal precDoc As cRecordDocument)
        ' Existing pages shift first and the new document takes the freed number, which RePaginate
        ' in Add leaves alone because it is not negative. Inserting before page 2 in 1, 2, 3 gives
        ' 1, 3, 4 with the new document at 2.
        AddOneToPageNumber(pinsertBeforePageNumber)
        precDoc.EntryPageNumber = pinsertBeforePageNumber
        Me.Add(precDoc)
    End Sub
    Public Function GetByPageNumber(ByVal pPageNumber As Integer) As cRecordDocument
        For i As Integer = 0 To Me.Count - 1
            ' Only the first item is checked: if it is unnumbered, every unnumbered document is
            ' numbered before the search continues.
            If i = 0 Then
                If Me(i).EntryPageNumber < 0 Then
                    RePaginate()
                End If
            End If
            Dim epn = Me(i).EntryPageNumber
            If Me(i).EntryPageNumber = pPageNumber Then
                Return Me(i)
            End If
        Next
        Return Nothing
    End Function
    Public Function GetByDocumentID(ByVal pDocID As Integer) As cRecordDocument
        For i As Integer = 0 To Me.Count - 1
            If Me(i).DocumentID = pDocID Then
                Return Me(i)
            End If
        Next
        Return Nothing
    End Function

    Public Sub RemovePageNumber(ByVal pPageNumber As Integer)
        ' Searches from the end and removes only the last document with that page, then closes the
        ' gap, so removing page 2 from 1, 2, 3 leaves 1, 2. Later pages are decremented even when
        ' no document matched.
        For i As Integer = Me.Count - 1 To 0 Step -1
            If Me(i).EntryPageNumber = pPageNumber Then
                RemoveHandlers(Me(i))
                MyBase.Remove(Me(i))
                Exit For
            End If
        Next
        For i As Integer = 0 To Me.Count - 1
            If Me(i).EntryPageNumber > pPageNumber Then
                Me(i).EntryPageNumber -= 1
            End If
        Next
    End Sub

    Public Function MovePageForward(ByVal pPageNumberToMoveForward As Integer) As Integer
        ' Page 1 cannot move earlier, so its number comes back unchanged. Otherwise the page and
        ' the one before it swap numbers: moving page 3 forward makes it page 2 and returns 2. The
        ' order of the list itself does not change.
        If pPageNumberToMoveForward = 1 Then Return pPageNumberToMoveForward

        Dim current As cRecordDocument = GetByPageNumber(pPageNumberToMoveForward - 1)
        Dim forward As cRecordDocument = GetByPageNumber(pPageNumberToMoveForward)

        current.EntryPageNumber = pPageNumberToMoveForward
        forward.EntryPageNumber = pPageNumberToMoveForward - 1
        Return pPageNumberToMoveForward - 1

    End Function
    Public Function MovePageBack(ByVal pPageNumberToMoveBack As Integer) As Integer
        ' Mirrors MovePageForward: a page at or beyond Count counts as the last and comes back
        ' unchanged. Otherwise the page swaps numbers with the next page, and the new number is
        ' returned.
        If pPageNumberToMoveBack >= Me.Count Then Return pPageNumberToMoveBack
        Dim current As cRecordDocument = GetByPageNumber(pPageNumberToMoveBack + 1)
        Dim back As cRecordDocument = GetByPageNumber(pPageNumberToMoveBack)
        current.EntryPageNumber = pPageNumberToMoveBack
        back.EntryPageNumber = pPageNumberToMoveBack + 1
        Return pPageNumberToMoveBack + 1
    End Function

    'move all documents from pStartPage to the end of the record to pEntry
    Public Sub MovePagesTo(ByVal pEntry As cIndexEntry, ByVal pStartPage As Integer)
        Dim rd As cRecordDocument = Nothing
        ' Each moved document loses its handlers, is reset to -1 and is appended to the target
        ' without renumbering. The single RePaginate on the target afterwards numbers them in the
        ' order they were appended.
        For i As Integer = pStartPage To Me.Count
            rd = GetByPageNumber(i)
            Me.Remove(rd)
            RemoveHandlers(rd)
            rd.EntryPageNumber = -1
            pEntry.Documents.AddAnItem(rd, False)    'do not paginate after each add
        Next
        pEntry.Documents.RePaginate() 'now paginate once
    End Sub

    Private _evidences As cRecordDocuments
    Public Property Evidences() As cRecordDocuments
        Get
            ' Created on the first read, and again after Nothing is assigned, so the getter never
            ' returns Nothing.
            If _evidences Is Nothing Then
                _evidences = New cRecordDocuments
            End If
            Return _evidences
        End Get
        Set(ByVal value As cRecordDocuments)
            _evidences = value
        End Set
    End Property

    Public ReadOnly Property CountHidden() As Integer
        Get
            Dim icount As Integer = 0
            ' Recounted by a full scan on each read; CountHidden and CountUnhidden always add up
            ' to Count.
            For i As Integer = 0 To Me.Count - 1
                If Me(i).Hide Then
                    icount += 1
                End If
            Next
            Return icount
        End Get
    End Property
    Public ReadOnly Property CountUnhidden() As Integer
        Get
            Dim icount As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me(i).Hide = False Then
                    icount += 1
                End If
            Next
            Return icount
        End Get
    End Property

    Public Sub HandleRecordPageNumberchanged(ByVal pRD As cRecordDocument)
        ' The change is passed on only for a document that is now at page 1 or at the last page,
        ' which is the page equal to Count.
        If pRD IsNot Nothing AndAlso pRD.EntryPageNumber = 1 OrElse pRD.EntryPageNumber = Me.Count Then
            RaiseEvent RecordPageNumberChanged(pRD)
        End If
    End Sub

    Private Sub HandleDocumentHiddenChanged()
        ' Reports the hidden total recomputed at the time of the change, not the state of the
        ' single document.
        RaiseEvent DocumentHiddenChanged(CountHidden)
    End Sub
    Public Sub AddHandlers(ByVal pRecordDocument As cRecordDocument)
        ' Removing first means repeated calls leave one subscription per event. MovePagesTo
        ' detaches documents it hands to another collection, so only the new owner receives their
        ' events.
        RemoveHandlers(pRecordDocument)
        AddHandler pRecordDocument.RecordPageNumberChanged, AddressOf HandleRecordPageNumberchanged
        AddHandler pRecordDocument.HiddenChanged, AddressOf HandleDocumentHiddenChanged
    End Sub
    Public Sub RemoveHandlers(ByVal pRecordDocument As cRecordDocument)
        RemoveHandler pRecordDocument.RecordPageNumberChanged, AddressOf HandleRecordPageNumberchanged
        RemoveHandler pRecordDocument.HiddenChanged, AddressOf HandleDocumentHiddenChanged
    End Sub
End Class
<Serializable()> _
Public Class cRecordDocument
#Region "Events"
    Public Event RecordPageNumberChanged(ByVal pRD As cRecordDocument)
    Public Event HiddenChanged()
#End Region
#Region "Constructor"

    Public Sub New()

    End Sub
    Public Sub New(ByVal pdoc As cDocument, ByVal pDate As Date, ByVal pCaseNumber As String, ByVal pDocketSequence As Integer, Optional ByVal pisEvidence As Boolean = False, Optional ByVal page As Integer = 0)


        CaseDocketID = pdoc.SourceTableID
        ' The original image is used only when redacted images are off and an original exists;
        ' every other case uses the current image. The access type is set on pdoc before
        ' DocumentFullPath is read below.
        If pdoc.GlobalClass.Settings.UseRedactedImages = False AndAlso pdoc.HasOriginalImage = True Then
            pdoc.ImageAccessType = eImageAccessType.Original
        Else
            pdoc.ImageAccessType = eImageAccessType.Current
        End If

        ImagePath = pdoc.DocumentFullPath
        DocumentID = pdoc.DocumentID
        CaseNumber = pCaseNumber
        CaseDocketDate = pDate
        CaseDocketSequence = pDocketSequence
        ' page defaults to 0 when the caller does not pass it.
        PDFPage = page
        _isEvidence = pisEvidence
        DocumentRecord_DocumentExtension = pdoc.DocumentExtension
    End Sub
#End Region
#Region "Properties"
    Public Property DocumentRecord_DocumentExtension As String = String.Empty
    Private _CaseDocketID As Integer = 0
    Private _CaseDocketDate As Date = Nothing
    Private _CaseDocketSequence As Integer = 0
    Private _ImagePath As String = String.Empty
    Private _DocumentID As Integer = 0
    ''' <summary>
    ''' -1 marks a document not yet placed, and RePaginate in cRecordDocuments replaces it with the
    ''' list position plus one.
    ''' </summary>
    Private _EntryPageNumber As Integer = -1
    Private _RecordPageNumber As Integer = 0
    Private _CaseNumber As String = String.Empty
    Private _Used As Boolean = False
    Private _Ignore As Boolean = False
    Private _isEvidence As Boolean = False
    Private _IndexEntryID As Integer = 0
    Private _Hide As Boolean = False
    Private _Confidential As Boolean = False

    Public Property IsEvidence() As Boolean
        Get
            Return _isEvidence
        End Get
        Set(ByVal value As Boolean)
            _isEvidence = value
        End Set
    End Property
    Public Property Hide() As Boolean
        Get
            Return _Hide
        End Get
        Set(ByVal value As Boolean)
            ' HiddenChanged is raised only on a real change, so setting the same value again
            ' causes no event and no recount of hidden documents in the owning collection.
            If _Hide = value Then
                Return
            End If
            _Hide = value
            RaiseEvent HiddenChanged()

        End Set
    End Property
    Public Property Ignore() As Boolean
        Get
            Return _Ignore
        End Get
        Set(ByVal value As Boolean)
            _Ignore = value
        End Set
    End Property
    Public Property Used() As Boolean
        Get
            Return _Used
        End Get
        Set(ByVal value As Boolean)
            _Used = value
        End Set
    End Property
    Public Property CaseNumber() As String
        Get
            Return _CaseNumber
        End Get
        Set(ByVal value As String)
            _CaseNumber = value
        End Set
    End Property
    Public Property DocumentID() As Integer
        Get
            Return _DocumentID
        End Get
        Set(ByVal value As Integer)
            _DocumentID = value
        End Set
    End Property
    Public Property ImagePath() As String
        Get
            Return _ImagePath
        End Get
        Set(ByVal value As String)
            _ImagePath = value
        End Set
    End Property
    Public Property CaseDocketSequence() As Integer
        Get
            Return _CaseDocketSequence
        End Get
        Set(ByVal value As Integer)
            _CaseDocketSequence = value
        End Set
    End Property
    Public Property PDFPage() As Integer

    Public Property Rotation() As Integer

    Public Property CaseDocketDate() As Date
        Get
            Return _CaseDocketDate
        End Get
        Set(ByVal value As Date)
            _CaseDocketDate = value
        End Set
    End Property
    Public Property CaseDocketID() As Integer
        Get
            Return _CaseDocketID
        End Get
        Set(ByVal value As Integer)
            _CaseDocketID = value
        End Set
    End Property
    Public Property RecordPageNumber() As Integer
        Get
            Return _RecordPageNumber
        End Get
        Set(ByVal value As Integer)
            If _RecordPageNumber = value Then Return
            _RecordPageNumber = value

        End Set
    End Property
    Public Property EntryPageNumber() As Integer
        Get
            Return _EntryPageNumber
        End Get
        Set(ByVal value As Integer)
            _EntryPageNumber = value

        End Set
    End Property
    Public Property Confidential() As Boolean
        Get
            Return _Confidential
        End Get
        Set(ByVal value As Boolean)
            _Confidential = value

        End Set
    End Property
#End Region

End Class
