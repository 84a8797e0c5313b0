' Manages the cDocument rows that belong to one parent record, identified by SourceTableName and
' SourceTableID. A row holds one image page, a whole PDF or Word file, or another stored file, and
' rows are ordered by DocumentSequence and then PageSequence. Rows are loaded by source, added,
' inserted, swapped and deleted while page numbering is kept contiguous. PerformAction either
' merges everything into a single PDF row on the first item or writes one row per incoming stream.
' Other methods convert between per-page TIFF rows and one PDF/A row, and stamp images through the
' ImprintDocuments queue that StampImagesAsync fills and FinishAsyncImprint drains. In file-system
' image mode, order changes are followed by ResaveImagesIfNecessary so stored files match the new
' order.
Imports CourtDataLayer.cGlobal
Imports CrystalDecisions.CrystalReports.Engine
Imports ElvaRo
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Threading
Imports FENRIZA.Shared.ImageManipulation
Imports FENRIZA.Shared.ImageConversion
Imports Aspose.Words
Imports System.IO
Imports System.Text
Imports WebSupergoo.ABCpdf11


Public Class cDocuments
    Inherits cBaseDocuments

#Region "private declarations"

    ''' <summary>
    ''' One AsposeWordsProcessor is shared by every instance and by the shared ReadPDFOrWord, which
    ''' uses it to turn doc, docx and txt input into PDF/A before reading it into an ABCpdf Doc.
    ''' </summary>
    Private Shared _wordProcessor As New AsposeWordsProcessor(CourtDataLayer.GlobalsShared)

    ''' <summary>
    ''' Holds documents whose asynchronous stamp StampImagesAsync has started but not yet finalized.
    ''' FinishAsyncImprint saves or rolls back each one and clears the queue in its Finally block,
    ''' so the queue is empty between stamping batches.
    ''' </summary>
    Private ImprintDocuments As Queue(Of cDocument)

    ''' <summary>
    ''' When above 0, FromTiffsToPDF renders only rows of this document sequence.
    ''' </summary>
    Private _pdfDocumentSequence As Integer = 0

#End Region

    ''' <summary>
    ''' Besides handing the database and global context to the base collection, the constructor
    ''' creates the stamping queue and installs the ABCpdf license. This also happens for instances
    ''' built with Nothing arguments, as in LoadDocumentsForCitation.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

        Me.ImprintDocuments = New Queue(Of cDocument)

        InitAbcPdf()

    End Sub

#Region "Create New"
    '* OVERLOAD *
    Public Overrides Function CreateNew() As cDocument
        ' The creation date comes from _DB.GetCurrentDateTime rather than the local machine clock,
        ' so rows created from different workstations are dated by one clock.
        CreateNew = MyBase.CreateNew()
        CreateNew.CreateDate = _DB.GetCurrentDateTime
    End Function
    '* OVERLOAD *
    Public Overrides Function CreateNewNoAdd() As cDocument
        ' Applies the same CreateDate rule as CreateNew to the row that the base CreateNewNoAdd
        ' returns.
        CreateNewNoAdd = MyBase.CreateNewNoAdd()
        CreateNewNoAdd.CreateDate = _DB.GetCurrentDateTime
    End Function

#End Region

    ''' <summary>
    ''' Registers the ABCpdf redistribution license through XSettings. It runs once per constructed
    ''' collection, before PerformAction, FromTiffsToPDF or GetPDF create any Doc.
    ''' </summary>
    Private Sub InitAbcPdf()
        Dim sABCPDFLicKey As String = "YOUR-ABCPDF-LICENSE-KEY"

        XSettings.InstallRedistributionLicense(sABCPDFLicKey)
    End Sub

    ''' <summary>
    ''' Keeps the endorsement page numbers of tDoc in step with a page edit made by PerformAction.
    ''' NewDocument drops every endorsement. Replace and DeletePage first delete the endorsements on
    ''' the affected page and save that deletion. Every endorsement on that page or later is then
    ''' shifted: InsertBefore adds pages, Replace adds pages minus one, and any other mode subtracts
    ''' one. Example: replacing page 3 with 4 pages deletes the page 3 endorsements and moves an
    ''' endorsement on page 5 to page 8. The shifted numbers are not saved in this method.
    ''' </summary>
    Public Sub DeleteEndorsements(ByVal tDoc As cDocument, Optional page As Integer = 1, Optional action As eDocActionMode = eDocActionMode.NewDocument, Optional pages As Integer = 1)
        If action = eDocActionMode.NewDocument Then
            'Delete all endorsements
            tDoc.DocumentEndorsements.DeleteAllItemsInCollection(True)
        Else
            If action = eDocActionMode.Replace OrElse action = eDocActionMode.DeletePage Then
                'Delete endorsements on the page being deleted or replaced
                For Each item As cDocumentEndorsement In (From de In tDoc.DocumentEndorsements Where de.Page = page)
                    item.Delete(False)
                Next
                tDoc.DocumentEndorsements.Save()
            End If

            'If one page is replaced by exactly one page then there is nothing to adjust
            If action = eDocActionMode.Replace AndAlso pages = 1 Then Return

            ' The range includes the edited page itself. For InsertBefore, the old page at that
            ' position moves down with the inserted pages; for example, inserting 2 pages before
            ' page 2 moves an endorsement on page 2 to page 4.
            For Each t As cDocumentEndorsement In (From de In tDoc.DocumentEndorsements Where de.Page >= page)
                If action = eDocActionMode.InsertBefore Then
                    t.Page += pages
                ElseIf action = eDocActionMode.Replace Then
                    t.Page += pages - 1
                Else
                    ' DeletePage takes this branch, so every later endorsement drops by one; for
                    ' example, page 5 becomes 4 after page 3 is removed. PerformAction passes only
                    ' NewDocument, InsertBefore, Replace and DeletePage to this method.
                    t.Page -= 1
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Applies one page edit from sourceStream to this collection. When PDF/A storage is on or the
    ''' input is a pdf, the whole document is kept as a single PDF row on the first item. In that
    ''' case the existing pages are read or merged into an ABCpdf Doc, the edit is applied there,
    ''' endorsements are adjusted, and the result is saved back as PDF/A. Otherwise each stream
    ''' becomes its own row in document sequence 1. actionPage and newPage are 1-based page numbers.
    ''' </summary>
    Public Sub PerformAction(ByVal sourceStream As Stream(), ByVal actionMode As eDocActionMode, ByVal actionPage As Integer, Optional ByVal sourceDocumentExtension As String = "", Optional ByVal newPage As Integer = 0, Optional resetRedactStatus As Boolean = True)
        If actionMode = eDocActionMode.None Then
            Return
        End If

        ' The first item, if there is one, is the row that holds or will hold the single merged
        ' PDF.
        Dim ParentDoc As cDocument = Nothing
        If Me.Count > 0 Then
            ParentDoc = Me.Items(0)
        End If

        ' Appending to an empty collection is treated as creating a new document, so a parent row
        ' is created below.
        If ParentDoc Is Nothing AndAlso actionMode = eDocActionMode.Append Then
            actionMode = eDocActionMode.NewDocument
        End If

        ' The extension test ignores case, so "PDF" also takes the single-PDF branch. The Else
        ' branch stores one row per stream without any conversion.
        If GlobalClass.Settings.StoreDocumentsAsPdfA OrElse sourceDocumentExtension.ToLower = "pdf" Then
            ' Only NewDocument and Replace can create the parent row. An InsertBefore, DeletePage
            ' or ReOrder on an empty collection leaves ParentDoc as Nothing, so the block below is
            ' skipped and nothing changes.
            If actionMode = eDocActionMode.NewDocument OrElse actionMode = eDocActionMode.Replace Then
                If ParentDoc Is Nothing Then
                    ParentDoc = CreateNew()
                    ParentDoc.SourceTableID = ParentItem.ID
                    ParentDoc.SourceTableName = ParentItem.GetTableName
                End If

                ' The parent row is fixed as document 1, page 1, with a pdf extension, and is
                ' saved before its image is read or written.
                ParentDoc.DocumentSequence = 1
                ParentDoc.PageSequence = 1
                ParentDoc.DocumentExtension = "pdf"
                ParentDoc.Save()
            End If

            If ParentDoc IsNot Nothing Then
                Using myDoc As New Doc
                    ' Existing content is loaded first so that the edit applies to the current
                    ' pages. When there is no stored image, myDoc starts empty.
                    If ParentDoc.ImageStream IsNot Nothing Then
                        If ParentDoc.eDocumentExtension = eImageType.PDF Then
                            myDoc.Read(ParentDoc.ImageStream)
                        Else
                            ' pi is used only to keep DocumentCount in step with the rows deleted
                            ' below. It is Nothing when the parent image does not implement
                            ' IImageClass.
                            Dim pi As IImageClass = TryCast(ParentDoc.ImageParent, IImageClass)

                            ' Non-PDF content is stored as one row per page. Each page, in
                            ' PageSequence order, has its removable stamp redrawn by
                            ' RemoveOldStamp and is added as one PDF page. Every row other than
                            ' the parent is then deleted, lowering DocumentCount by one each, and
                            ' the parent is relabeled as a single pdf row.
                            For Each p As cDocument In (From doc As cDocument In ParentDoc.ParentDocuments Order By doc.PageSequence)
                                p = RemoveOldStamp(p)
                                FENRIZA.Shared.ImageManipulation.PDFHelper.AddImageToPdf(myDoc, Sub(img) img.SetData(p.DocumentBytes), 0)
                                If p.DocumentID <> ParentDoc.DocumentID Then
                                    p.Delete(False)
                                    If pi IsNot Nothing Then
                                        pi.DocumentCount -= 1
                                    End If
                                End If
                            Next

                            ParentDoc.DocumentSequence = 1
                            ParentDoc.PageSequence = 1
                            ParentDoc.DocumentExtension = "pdf"
                            ParentDoc.ParentDocuments.Save()
                        End If
                    End If

                    ' All page edits work on myDoc. For InsertBefore and Replace, the new pages
                    ' are first appended at the end and then moved into place with RemapPages,
                    ' whose map lists old page numbers in their new order.
                    Select Case actionMode
                        Case eDocActionMode.NewDocument
                            DeleteEndorsements(ParentDoc, 1, eDocActionMode.NewDocument)
                            ' Existing pages, including any merged above, are discarded and
                            ' replaced by the source.
                            myDoc.Clear()
                            ReadPDFOrWord(sourceStream, sourceDocumentExtension, myDoc)
                        Case eDocActionMode.Append
                            Using tDoc As New Doc
                                ReadPDFOrWord(sourceStream, sourceDocumentExtension, tDoc)
                                myDoc.Append(tDoc)
                            End Using
                        Case eDocActionMode.InsertBefore
                            ' Example with 3 existing pages, a 2-page source and actionPage 2: the
                            ' map starts as 1,2,3 and the source becomes pages 4 and 5. Inserting
                            ' 4,5 at index 1 gives 1,4,5,2,3, so RemapPages places the new pages
                            ' before old page 2.
                            Dim tmpCount As Integer = myDoc.PageCount
                            Dim map As New List(Of Integer)

                            For i As Integer = 1 To myDoc.PageCount
                                map.Add(i)
                            Next
                            Dim ilength = 1
                            Using tDoc As New Doc
                                ReadPDFOrWord(sourceStream, sourceDocumentExtension, tDoc)
                                myDoc.Append(tDoc)
                                ilength = tDoc.PageCount
                            End Using
                            ' Endorsements are shifted by the real page count of the source, which
                            ' is known only after the source has been read.
                            DeleteEndorsements(ParentDoc, actionPage, actionMode, ilength)

                            Dim endCount As Integer = myDoc.PageCount
                            map.InsertRange(actionPage - 1, Enumerable.Range(tmpCount + 1, endCount - tmpCount))

                            myDoc.RemapPages(String.Join(",", map))
                        Case eDocActionMode.DeletePage
                            DeleteEndorsements(ParentDoc, actionPage, actionMode, 1)

                            ' PageNumber selects the 1-based page and Delete removes that page
                            ' object. Endorsement changes for the page were made just before.
                            myDoc.PageNumber = actionPage
                            myDoc.Delete(myDoc.Page)
                        Case eDocActionMode.ReOrder
                            ' ReOrder swaps exactly two pages rather than moving one. With 4
                            ' pages, actionPage 1 and newPage 3, the map is 3,2,1,4. Endorsement
                            ' page numbers are not changed for this action. Both numbers must lie
                            ' between 1 and the page count, or the array index fails.
                            Dim map() As Integer = Enumerable.Range(1, myDoc.PageCount).ToArray
                            map(actionPage - 1) = newPage
                            map(newPage - 1) = actionPage

                            myDoc.RemapPages(map)
                        Case eDocActionMode.Replace
                            ' An actionPage of 0 or less means the whole document is replaced; the
                            ' Else branch handles this the same way as NewDocument.
                            If actionPage > 0 Then
                                Dim tmpCount As Integer = myDoc.PageCount
                                Dim map As New List(Of Integer)
                                For i As Integer = 1 To myDoc.PageCount
                                    map.Add(i)
                                Next
                                Dim ilength As Integer = 1
                                Using tDoc As New Doc
                                    ReadPDFOrWord(sourceStream, sourceDocumentExtension, tDoc)
                                    myDoc.Append(tDoc)
                                    ilength = tDoc.PageCount
                                End Using
                                DeleteEndorsements(ParentDoc, actionPage, actionMode, ilength)

                                Dim endCount As Integer = myDoc.PageCount
                                map.InsertRange(actionPage - 1, Enumerable.Range(tmpCount + 1, endCount - tmpCount))

                                ' Example with 3 existing pages, a 2-page replacement and
                                ' actionPage 2: after the insert the map is 1,4,5,2,3, and
                                ' deletioncount is 2 + 5 - 3 - 1 = 3. Removing index 3 drops old
                                ' page 2, leaving 1,4,5,3.
                                Dim deletioncount As Integer = actionPage + endCount - tmpCount - 1
                                map.RemoveAt(deletioncount)

                                myDoc.RemapPages(String.Join(",", map))
                            Else
                                ' delete existing endorsements
                                DeleteEndorsements(ParentDoc, 1, eDocActionMode.NewDocument)
                                myDoc.Clear()
                                ReadPDFOrWord(sourceStream, sourceDocumentExtension, myDoc)
                            End If
                    End Select

                    ' The edited document is converted to PDF/A by PDFHelper.PDFToPDFA and stored
                    ' as the parent row's image before the record is saved.
                    Using finalStream As New MemoryStream(FENRIZA.Shared.ImageManipulation.PDFHelper.PDFToPDFA(myDoc, True, False))
                        ParentDoc.SaveImage(finalStream, True, 0, True, "", True, True)
                    End Using

                    ParentDoc.Save()
                End Using

                If resetRedactStatus Then
                    ParentDoc.RedactStatus = 0
                    ParentDoc.Save()
                End If
            End If
        Else
            ' In per-row mode, Replace always clears every existing row, whatever actionPage is.
            ' The other modes keep the existing rows and add the streams as further rows of
            ' document sequence 1.
            If actionMode = eDocActionMode.Replace Then
                Me.DeleteAllItemsInCollection(True)
            End If

            If resetRedactStatus Then
                For Each t As cDocument In Me
                    t.RedactStatus = 0
                Next
            End If

            Me.Save()

            ' Each stream becomes one row. PageSequence is read from Count(1) after
            ' DocumentSequence is set to 1, so it counts the new row when CreateNew has placed it
            ' in the collection. For example, with two existing rows of sequence 1 the first
            ' stream then gets page 3. The row is saved before SaveImage so the record exists when
            ' its image is written.
            For Each str As Stream In sourceStream
                Dim d As cDocument = Me.CreateNew
                With d
                    .SourceTableName = Me.ParentItem.GetTableName
                    .SourceTableID = Me.ParentItem.ID
                    .DocumentExtension = sourceDocumentExtension
                    .DocumentSequence = 1
                    .PageSequence = Me.Count(1)
                    .Save()
                    .SaveImage(str, False, 0, True, "", True, True)
                End With
            Next


            Me.Save()
        End If
    End Sub


    ''' <summary>
    ''' Redraws the page's stamp from its current image when the page carries removable normal
    ''' endorsements, and returns the same page so PerformAction can add its bytes to the PDF. The
    ''' stamp runs asynchronously, but SpinWait.SpinUntil waits for it with no timeout, so the
    ''' thread blocks until ImprintFinished is True. A failed imprint is rolled back, and
    ''' AsyncImprintProcessed is set so the page counts as handled. Pages without removable
    ''' endorsements are returned unchanged.
    ''' </summary>
    Private Shared Function RemoveOldStamp(ByVal page As cDocument) As cDocument
        If (page.HasRemovableNormalEndorsements) Then
            page.ImageToImprint = page.ImageStream
            page.StampImageAsync("1", True, page.FileDate.ToString("MM/dd/yyyy"))
            SpinWait.SpinUntil(Function() page.ImprintFinished)
            If Not page.AsyncImprintSuccessful Then
                page.RollBackImprint()
            End If
            page.DisposeOfImageStream()
            page.AsyncImprintProcessed = True
        End If
        Return page
    End Function

    Public Shared Sub ReadPDFOrWord(ByVal sourceStream As Stream(), ByVal sourceDocumentExtension As String, ByVal doc1 As Doc)
        ' Word and text files convert only the first stream. TIFF adds every stream as a page.
        ' Anything else reads the first stream as a PDF. The match ignores case.
        If Not String.IsNullOrWhiteSpace(sourceDocumentExtension) AndAlso " doc docx txt ".Contains(sourceDocumentExtension.ToLowerInvariant()) Then
            doc1.Read(_wordProcessor.WordToPDFA(sourceStream(0)))
        ElseIf Not String.IsNullOrWhiteSpace(sourceDocumentExtension) AndAlso " tif tiff ".Contains(sourceDocumentExtension.ToLowerInvariant()) Then
            ' Streams are added in array order, one PDF page each, so the page order follows
            ' sourceStream.
            For Each str As Stream In sourceStream
                FENRIZA.Shared.ImageManipulation.PDFHelper.AddImageToPdf(doc1, Sub(img) img.SetStream(str), 0)
            Next
        Else
            doc1.Read(sourceStream(0))
        End If
    End Sub


    '-----------------------------------------------------------------
    'Returns the number of read-only documents in the collection
    '-----------------------------------------------------------------
    Public Function ReadOnlyCount() As Integer
        ' A row counts once when either the base object or the opened copy is read-only. The
        ' function-name variable starts at 0, so an empty collection returns 0.
        Dim tDoc As cDocument
        For Each tDoc In Me
            If tDoc.BaseObjectReadOnly OrElse tDoc.OpenedReadOnly Then
                ReadOnlyCount += 1
            End If
        Next
    End Function

    '-----------------------------------------------------------------
    'Returns a string array of distinct values of document sequences
    '-----------------------------------------------------------------
    Public Function DistinctDocumentSequences() As String()
        ' Duplicates are found by wrapping both the list and the value in commas, so 1 is not
        ' matched inside 11. Example: sequences 1, 11, 1, 2 give 1,11,2, in order of first
        ' appearance. On an empty collection, Split of an empty string returns a one-element array
        ' holding an empty string.
        Dim sVals As New StringBuilder
        Dim tDoc As cDocument
        For Each tDoc In Me
            If InStr("," & sVals.ToString & ",", "," & tDoc.DocumentSequence.ToString & ",") = 0 Then
                If sVals.Length > 0 Then sVals.Append(",")
                sVals.Append(tDoc.DocumentSequence.ToString)
            End If
        Next
        Return Split(sVals.ToString, ",")
    End Function

    ''' <summary>
    ''' Returns one more than the highest DocumentSequence, and never less than 1. Example:
    ''' sequences 1 and 3 give 4, and an empty collection gives 1.
    ''' </summary>
    Public Function GetNextDocSequence() As Integer
        Dim tDoc As cDocument
        GetNextDocSequence = 1
        For Each tDoc In Me
            If tDoc.DocumentSequence >= GetNextDocSequence Then
                GetNextDocSequence = tDoc.DocumentSequence + 1
            End If
        Next
    End Function


    ''' <summary>
    ''' Loads every row of the source in DocumentSequence then PageSequence order through a
    ''' parameterized query. The read uses NOLOCK, so uncommitted rows may appear. Unlike the
    ''' three-argument overload, this one does not run VerifyPageSequence.
    ''' </summary>
    Public Overrides Function LoadBySourceTableIDSourceTableName(ByVal pSourceTableID As Int32, ByVal pSourceTableName As String) As Int32
        Dim sSQL As String
        Dim oCmd As Data.Common.DbCommand

        sSQL = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE SourceTableID = @SourceTableID AND SourceTableName = @SourceTableName ORDER BY DocumentSequence,PageSequence"
        oCmd = _DB.GetCommand(sSQL)
        oCmd.Parameters.Add(_DB.Param("@SourceTableID", pSourceTableID))
        oCmd.Parameters.Add(_DB.Param("@SourceTableName", pSourceTableName))

        Return Load(oCmd)
    End Function
    ''' <summary>
    ''' A document sequence of 0 means all sequences and delegates to the two-argument load. For a
    ''' specific sequence, the loaded rows are renumbered by VerifyPageSequence, which expects one
    ''' sequence per collection. Any failure is rethrown as an ApplicationException that names the
    ''' source table and ID. The ByRef parameters are not changed.
    ''' </summary>
    Public Overloads Function LoadBySourceTableIDSourceTableName(ByRef pSourceTableID As Int32, ByRef pSourceTableName As String, ByVal piDocumentSequence As Int32) As Int32
        Dim sSQL As String
        Dim oCmd As Data.Common.DbCommand

        Try
            LoadBySourceTableIDSourceTableName = 0


            If piDocumentSequence = 0 Then
                Return LoadBySourceTableIDSourceTableName(pSourceTableID, pSourceTableName)
            End If

            sSQL = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE SourceTableID = @SourceTableID AND SourceTableName = @SourceTableName AND DocumentSequence = @DocumentSequence ORDER BY DocumentSequence,PageSequence"

            oCmd = _DB.GetCommand(sSQL)
            oCmd.Parameters.Add(_DB.Param("@SourceTableID", pSourceTableID))
            oCmd.Parameters.Add(_DB.Param("@SourceTableName", pSourceTableName))
            oCmd.Parameters.Add(_DB.Param("@DocumentSequence", piDocumentSequence))

            LoadBySourceTableIDSourceTableName = Load(oCmd)

            VerifyPageSequence()


        Catch ex As Exception
            Throw New ApplicationException("Error Attempting Documents Load From Source table """ & pSourceTableName & " ID" & pSourceTableID.ToString & ": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Loads rows whose DocumentExtension contains CheckReconcile, newest first. Both dates are cut
    ''' to midnight and the end bound is the day after dEndDate, so whole days are included. For
    ''' example, equal start and end dates cover that entire day.
    ''' </summary>
    Public Function LoadCheckReconcileDocuments(ByVal dStartDate As Date, ByVal dEndDate As Date) As Int32
        Dim sSQL As String
        Dim oCmd As Data.Common.DbCommand

        Try
            LoadCheckReconcileDocuments = 0


            sSQL = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE DocumentExtension like '%CheckReconcile%' AND CreateDate >= @StartDate AND CreateDate < DATEADD(day,1,@EndDate)  ORDER BY CreateDate DESC"


            oCmd = _DB.GetCommand(sSQL)
            oCmd.Parameters.Add(_DB.Param("@StartDate", dStartDate.Date))
            oCmd.Parameters.Add(_DB.Param("@EndDate", dEndDate.Date))

            LoadCheckReconcileDocuments = Load(oCmd)

        Catch ex As Exception
            Throw New ApplicationException("Error Attempting Documents Load From Source table : " & ex.Message, ex)
        End Try

    End Function

    'Verifies PageSequences, and resaves any that are Out of Order
    Public Function VerifyPageSequence() As Boolean
        ' Sorting is by PageSequence only, and numbering runs from 1 to n across the whole
        ' collection, so it is consistent only when the collection holds one document sequence.
        ' Example: pages 1, 2, 4, 5 become 1, 2, 3, 4, and only the last two rows change.
        Dim iCorrectSequence As Integer = 1

        'Sort the collection of documents by PageSequence
        Me.Sort("PageSequence")

        Dim bFixed As Boolean = False

        'Loop through the documents, checking to be sure that the sequence
        'is set correctly.  If not, fix it!
        For Each t As cDocument In Me
            If t.PageSequence <> iCorrectSequence Then
                'Fix the sequence and set the bFixed flag to True
                t.PageSequence = iCorrectSequence
                bFixed = True
            End If
            iCorrectSequence += 1
        Next

        If bFixed Then
            ' The first row serves only to identify the document in the log message.
            Dim tDoc As cDocument = Me.Items(0)

            ' Changed rows are saved inside a named transaction. On failure the transaction is
            ' rolled back and a Notify rollback message is sent instead of rethrowing. The method
            ' therefore still returns True, and the renumbered values stay on the rows in memory.
            _DB.PushTrans("FixDocumentPageSquence")
            Try
                'Log a message
                GlobalClass.LogMessage _
                        ("Document Page Sequence was out of order for Document For: " & tDoc.ToString & " -- DocSeq: " & tDoc.DocumentSequence.ToString & ".  PageSequence was reordered.", Nothing, TraceEventType.Warning, False)

                'Save all dirty docs that were fixed
                Save()

                If My.Computer.FileSystem.FileExists(AppDomain.CurrentDomain.BaseDirectory & "cDocument.txt") Then
                    'Someone has added this file to purposely throw an exception for testing of rollback, etc.
                    Throw New Exception("Test cDocument Error")
                End If

                _DB.PopTrans()
            Catch ex As Exception
                _DB.RollbackTransNow()
                _DB.SendRollBackMessage(New FENRIZA.SharedRemoting.cRollBackException(FENRIZA.SharedRemoting.enumRollBackExceptionType.Notify, ex, True))
            End Try
        End If

        ' Runs whether or not anything was renumbered; it acts only in file-system image mode.
        Me.ResaveImagesIfNecessary()

        Return bFixed
    End Function
    ''' <summary>
    ''' This overload counts rows with the given DocumentSequence and is used throughout for page
    ''' numbering. It returns 0 when none match, and failures are rewrapped in an
    ''' ApplicationException.
    ''' </summary>
    Public Overloads Function Count(ByVal pDocumentSequence As Integer) As Integer
        '-----------------------------------------------------------------
        'Counts the number of items in a collection with a specified DocumentSequence
        '-----------------------------------------------------------------
        Try
            Count = 0
            For Each tDoc As cDocument In Me
                If tDoc.DocumentSequence = pDocumentSequence Then
                    Count += 1
                End If
            Next
        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Finds the row with both sequences and returns the first match in collection order. A parent
    ''' item must implement IImageClass; otherwise DirectCast fails and the failure is rethrown as
    ''' an ApplicationException. A parent with ImageType None gives Nothing. Any type other than
    ''' TIF, MEDIA, OTHER, PDF or DOC also gives Nothing, because the Select matches only those.
    ''' Without a parent item the type stays TIF and any row can match.
    ''' </summary>
    Public Function GetByDocumentSequencePageSequence(pDocSeq As Integer, pPageSeq As Integer) As cDocument
        Try
            Dim eImageParentType As eImageType = eImageType.TIF

            'Get the image type for the parent document.  If this document isn't an image-like parent,
            'then return nothing.
            If ParentItem IsNot Nothing Then
                eImageParentType = DirectCast(ParentItem, IImageClass).ImageType
                If eImageParentType = eImageType.None Then
                    Return Nothing
                End If
            End If

            'Loop through all the documents in the collection and find the provided
            'document and page sequence.  Return when/if found.
            For Each d As cDocument In Me
                Select Case eImageParentType
                    Case eImageType.TIF, eImageType.MEDIA, eImageType.OTHER
                        If d.DocumentSequence = pDocSeq AndAlso d.PageSequence = pPageSeq Then Return d
                    Case eImageType.PDF, eImageType.DOC
                        If d.DocumentSequence = pDocSeq AndAlso d.PageSequence = pPageSeq Then Return d
                End Select
            Next


        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Finds the largest PageSequence in docSeq and fetches that row through
    ''' GetByDocumentSequencePageSequence, so the parent image type rules apply. Returns Nothing
    ''' when no row of the sequence has a PageSequence above 0.
    ''' </summary>
    Public Function GetHighestPageSequence(Optional ByVal docSeq As Integer = 1) As cDocument
        Dim hiSeq As Integer = -1

        For Each d As cDocument In Me
            If d.DocumentSequence = docSeq Then
                If d.PageSequence > hiSeq Then
                    hiSeq = d.PageSequence
                End If
            End If
        Next

        If hiSeq > 0 Then
            Return GetByDocumentSequencePageSequence(docSeq, hiSeq)
        Else
            Return Nothing
        End If
    End Function

    'Adds a Tiff Document to a tblDocument record
    Public Sub AddTiffDocument(ByRef pTiffStream As IO.Stream, ByVal piDocSeq As Integer)
        ' Appends one TIFF page at the end of piDocSeq. PageSequence comes from Count(piDocSeq)
        ' after DocumentSequence is set, so with two pages present the new row is page 3 when
        ' CreateNew has added it to the collection. The row is saved first, the stream is rewound
        ' so SaveImage reads it from the start, and the record is saved again afterwards. The
        ' parent's DocumentCount rises by one when the parent implements IImageClass.
        Dim CurrentDoc As cDocument

        Try

            CurrentDoc = Me.CreateNew
            CurrentDoc.ImageAccessType = eImageAccessType.Current

            With CurrentDoc
                .DocumentSequence = piDocSeq
                .DocumentExtension = "tif"
                .PageSequence = Count(piDocSeq)
                .SourceTableName = Me.ParentItem.GetTableName
                .SourceTableID = Me.ParentItem.ID
                'Save the record to generate the DocumentID
                .Save()

                'Add the Director Way
                pTiffStream.Seek(0, SeekOrigin.Begin)
                .SaveImage(pTiffStream, False, 0, True, "", True, True)

                .Save()
            End With

            Dim piimg As IImageClass = TryCast(Me.ParentItem, IImageClass)

            If piimg IsNot Nothing Then
                piimg.DocumentCount += 1
            End If

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Opens a gap at pageseq within docsequence by moving that page and every later page up one.
    ''' For example, with pageseq 2, pages 2, 3, 4 become 3, 4, 5. Nothing is saved here.
    ''' </summary>
    Public Sub IncrementPageSequencesStartingAt(docsequence As Integer, pageseq As Integer)
        For Each doc1 As cDocument In Me
            If doc1.DocumentSequence = docsequence AndAlso doc1.PageSequence >= pageseq Then
                doc1.PageSequence += 1
            End If
        Next
    End Sub

    'Adds a Tiff Document to a tblDocument record
    Public Sub AddTiffDocument(ByRef pTiffPath As String, ByVal piDocSeq As Integer)
        ' Works like the stream overload, with the same end-of-sequence page number, save order
        ' and DocumentCount update, but reads the image from pTiffPath.
        Dim CurrentDoc As cDocument

        Try
            CurrentDoc = Me.CreateNew
            CurrentDoc.ImageAccessType = eImageAccessType.Current

            With CurrentDoc
                .DocumentSequence = piDocSeq
                .DocumentExtension = "tif"
                .PageSequence = Count(piDocSeq)
                .SourceTableName = Me.ParentItem.GetTableName
                .SourceTableID = Me.ParentItem.ID
                'Save the record to generate the DocumentID
                .Save()


                .SaveImage(pTiffPath, False, False)


                .Save()
            End With

            Dim piimg As IImageClass = TryCast(Me.ParentItem, IImageClass)

            If piimg IsNot Nothing Then
                piimg.DocumentCount += 1
            End If

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Inserts one TIFF page at piPageSeq. Rows of that sequence at or after the position first
    ''' move up one; for example, inserting at 2 into pages 1 to 3 turns 2 and 3 into 3 and 4, and
    ''' the new row becomes 2. The shifted rows change in memory only. ResaveImagesIfNecessary then
    ''' moves stored files in file-system mode.
    ''' </summary>
    Public Sub InsertTiffDocument(ByRef pTiffPath As String, ByVal piDocSeq As Integer, ByVal piPageSeq As Integer)

        Try
            For Each doc1 In Me
                If doc1.DocumentSequence = piDocSeq AndAlso doc1.PageSequence >= piPageSeq Then
                    doc1.PageSequence += 1
                End If
            Next

            Dim ParentDoc = Me.CreateNew
            ParentDoc.ImageAccessType = eImageAccessType.Current

            With ParentDoc
                .DocumentSequence = piDocSeq
                .DocumentExtension = "tif"
                .PageSequence = piPageSeq
                .SourceTableName = Me.ParentItem.GetTableName
                .SourceTableID = Me.ParentItem.ID
                'Save the record to generate the DocumentID
                .Save()

                .SaveImage(pTiffPath, False, False)


                .Save()
            End With

            Dim pi = TryCast(ParentItem, IImageClass)

            If Not pi Is Nothing Then
                pi.DocumentCount += 1
            End If


            Me.ResaveImagesIfNecessary()
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Performs the same insertion as the path overload, taking the image from a memory stream.
    ''' ConvertPDFToTiffSynchronous uses it for the second and later pages of a converted PDF.
    ''' </summary>
    Public Sub InsertTiffDocument(ByRef str As MemoryStream, ByVal piDocSeq As Integer, ByVal piPageSeq As Integer)
        For Each doc1 In Me
            If doc1.DocumentSequence = piDocSeq AndAlso doc1.PageSequence >= piPageSeq Then
                doc1.PageSequence += 1
            End If
        Next

        Dim ParentDoc = Me.CreateNew
        ParentDoc.ImageAccessType = eImageAccessType.Current

        With ParentDoc
            .DocumentSequence = piDocSeq
            .DocumentExtension = "tif"
            .PageSequence = piPageSeq
            .SourceTableName = Me.ParentItem.GetTableName
            .SourceTableID = Me.ParentItem.ID

            'Save the record to generate the DocumentID
            .Save()

            .SaveImage(str, True, 0, True, "", True, True)
            .Save()
        End With

        Dim pi = TryCast(ParentItem, IImageClass)

        If Not pi Is Nothing Then
            pi.DocumentCount += 1
        End If
        ResaveImagesIfNecessary()
    End Sub

    ''' <summary>
    ''' Adds a whole PDF as one row of piDocSeq, always as page 1, because the entire file lives in
    ''' that row. The stream is rewound before SaveImage, and CloseStream is passed through to
    ''' SaveImage.
    ''' </summary>
    Public Sub AddPDFStream(ByRef pPDFStream As IO.Stream, ByVal piDocSeq As Integer, Optional ByVal CloseStream As Boolean = True)

        Try

            Dim CurrentDoc As cDocument = Me.CreateNew
            CurrentDoc.ImageAccessType = eImageAccessType.Current

            With CurrentDoc
                .DocumentSequence = piDocSeq
                .DocumentExtension = "pdf"
                .PageSequence = 1
                .SourceTableName = Me.ParentItem.GetTableName
                .SourceTableID = Me.ParentItem.ID
                'Save the record to generate the DocumentID
                .Save()

                'Add the Director Way
                pPDFStream.Seek(0, SeekOrigin.Begin)
                .SaveImage(pPDFStream, False, 0, CloseStream, "", True, True)

                .Save()
            End With

            Dim piimg As IImageClass = TryCast(Me.ParentItem, IImageClass)

            If piimg IsNot Nothing Then
                piimg.DocumentCount += 1
            End If

        Catch ex As Exception
            Throw

        End Try

    End Sub
    ''' <summary>
    ''' Hands the whole collection to GlobalClass.ConvertPDFToTiffsAsync, which performs the
    ''' conversion.
    ''' </summary>
    Public Sub ConvertPDFToTiffAsync()
        GlobalClass.ConvertPDFToTiffsAsync(Me)
    End Sub
    ''' <summary>
    ''' Converts every PDF row, or row marked pdfconverting, into TIFF page rows, one row at a time.
    ''' Each pass scans from the start, converts the first such row and leaves the For loop, because
    ''' inserting rows changes the collection; the While repeats until a pass finds none or an error
    ''' occurs. The first TIFF replaces the row's own image and makes it a tif row, and later TIFFs
    ''' are inserted after it. Example: a 3-page PDF on page 2 keeps page 2, adds pages 3 and 4, and
    ''' the old page 3 becomes 5.
    ''' </summary>
    Public Function ConvertPDFToTiffSynchronous(Optional ByRef errors As String = "") As Boolean
        Dim tiffPaths As List(Of String)
        Dim success As Boolean = True
        Dim err As String = String.Empty
        Dim Page As Integer = -1
        Dim DocSeq As Integer = -1
        Dim Document As cDocument = Nothing
        Dim processAgain As Boolean = True
        Dim writer As System.IO.StreamWriter = Nothing
        Try
            Dim sourceName As String = String.Empty
            Dim sourceId As Integer = 0
            If ParentItem IsNot Nothing Then
                sourceName = Me.ParentItem.GetTableName
                sourceId = Me.ParentItem.ID
            End If
            While success AndAlso processAgain
                processAgain = False
                For i As Integer = 0 To Me.Count - 1
                    Document = Me.Items(i)
                    If Document.eDocumentExtension = eImageType.PDF OrElse Document.DocumentExtension = "pdfconverting" Then
                        ' A log file is written only when a ConvertToPDF folder exists in the
                        ' application directory. Otherwise writer stays Nothing and WriteEntry
                        ' does nothing.
                        If writer Is Nothing AndAlso System.IO.Directory.Exists(String.Format("{0}\ConvertToPDF", My.Application.Info.DirectoryPath)) Then
                            writer = New System.IO.StreamWriter(String.Format("{0}\ConvertToPDF\{1}.txt", My.Application.Info.DirectoryPath, DateTime.Now.ToString("yyyyMMdd_hh_mm_ss")))
                        End If
                        WriteEntry(writer, String.Format("CONVERT_PDF: Preparing to convert documents of {0} with id = {1}", sourceName, sourceId))
                        WriteEntry(writer, String.Format("CONVERT_PDF: Found PDF on documentid = {0}", Me.Items(i).ID))
                        processAgain = True
                        Page = Document.PageSequence
                        DocSeq = Document.DocumentSequence
                        WriteEntry(writer, String.Format("CONVERT_PDF: Calling ConvertToPdf for documentid = {0}", Me.Items(i).ID))
                        ' A non-empty err from the converter stops all processing at once; the
                        ' message is passed back through errors with a False result.
                        tiffPaths = GlobalClass.ConvertPDFToTiff(Document.ImageStream, err, writer, False)
                        If err.Length > 0 Then
                            WriteEntry(writer, String.Format("CONVERT_PDF: ConvertToPdf return errors for documentid = {0} : {1}", Me.Items(i).ID, err))
                            success = False
                            errors = err
                            Exit While
                        Else
                            WriteEntry(writer, String.Format("CONVERT_PDF: ConvertToPdf was successful for documentid = {0}", Me.Items(i).ID))
                            For Each tiffPath As String In tiffPaths
                                WriteEntry(writer, String.Format("CONVERT_PDF: saving file {0} as pagenumber {1} ", tiffPath, Page))
                                Dim tiffStream As MemoryStream = Nothing
                                Dim tiffBytes() As Byte = Nothing
                                Try
                                    tiffBytes = IO.File.ReadAllBytes(tiffPath)
                                    tiffStream = New MemoryStream(tiffBytes)
                                    ' Page starts at this row's PageSequence and advances after
                                    ' each TIFF, so only the first TIFF matches and reuses the
                                    ' existing row.
                                    If Page = Document.PageSequence Then
                                        'update tblDocument with the first page of tiffs
                                        Document.DeleteImage()
                                        Document.DocumentPath = String.Empty
                                        Document.DocumentExtension = "tif"
                                        If tiffStream IsNot Nothing Then
                                            Document.SaveImage(tiffStream, False, 0, True, "", True, True)
                                        Else
                                            Document.SaveImage(tiffPath, False, False)
                                        End If
                                    Else 'insert a tiff document
                                        If tiffStream IsNot Nothing Then
                                            ' InsertTiffDocument shifts rows at or after Page,
                                            ' which leaves the converted row in place because its
                                            ' PageSequence is lower.
                                            InsertTiffDocument(tiffStream, DocSeq, Page)
                                        Else
                                            InsertTiffDocument(tiffPath, DocSeq, Page)
                                        End If
                                    End If
                                Catch ex As Exception
                                    ' A failure on one page is logged, passed back through
                                    ' errors with a False result, and skipped, and Page
                                    ' still advances, so the remaining pages keep their
                                    ' intended positions.
                                    WriteEntry(writer, String.Format("CONVERT_PDF: ConvertToPdf return errors for documentid = {0} : {1}", Me.Items(i).ID, ex.ToString()))
                                    success = False
                                    errors = ex.Message
                                Finally
                                    If tiffStream IsNot Nothing Then
                                        tiffStream.Dispose()
                                        tiffStream = Nothing
                                    End If
                                    If tiffBytes IsNot Nothing Then
                                        Array.Resize(tiffBytes, 0)
                                        tiffBytes = Nothing
                                    End If
                                End Try
                                Page += 1
                            Next
                        End If
                        Exit For
                    End If
                Next 'foreach tif document which was a PDF
            End While
        Catch ex As Exception
            ' An unexpected failure ends the conversion with False; it is only logged and is not
            ' passed back through errors.
            success = False
            WriteEntry(writer, String.Format("CONVERT_PDF: ERROR: {0} ", ex.Message))
        Finally
            ' The writer is closed in every case, so the log is flushed even after an error.
            If writer IsNot Nothing Then
                writer.Flush()
                writer.Close()
                writer.Dispose()
                writer = Nothing
            End If
        End Try
        Return success
    End Function

    ''' <summary>
    ''' Ignores the text when no log file was opened.
    ''' </summary>
    Private Sub WriteEntry(writer As System.IO.StreamWriter, text As String)
        If writer IsNot Nothing Then
            writer.WriteLine(text)
        End If
    End Sub

    ''' <summary>
    ''' Repeats the swap resave for the current images and then for the original images of the two
    ''' rows.
    ''' </summary>
    Public Shared Sub ResaveImagesForSwappedSequences(ByVal pDocument1 As cDocument, ByVal pDocument2 As cDocument)
        ResaveImagesForSwappedSequencesAndAccessType(pDocument1, pDocument2, eImageAccessType.Current)
        ResaveImagesForSwappedSequencesAndAccessType(pDocument1, pDocument2, eImageAccessType.Original)
    End Sub

    ''' <summary>
    ''' Stores both rows' images of the given access type again after their sequences have been
    ''' exchanged. Each image is copied to its own temp file and deleted from storage. Only after
    ''' both deletions is each image saved again from its temp file, so neither save runs while the
    ''' other row's old image still exists. Save results are logged, and both rows are set back to
    ''' the access type pDocument1 had on entry.
    ''' </summary>
    Public Shared Sub ResaveImagesForSwappedSequencesAndAccessType(ByVal pDocument1 As cDocument, ByVal pDocument2 As cDocument, ByVal imageAccessType As eImageAccessType)

        Dim originalAccessType As eImageAccessType = pDocument1.ImageAccessType
        Dim firstTempFile As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName)
        Dim secondTempFile As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName)
        Dim swapFailed As Boolean = False

        Try
            pDocument1.ImageAccessType = imageAccessType
            pDocument2.ImageAccessType = imageAccessType

            ' HasImage is read after the access type is switched, so it reports on the chosen
            ' image kind. Rows without such an image are skipped.
            Dim document1HasImage As Boolean = pDocument1.HasImage
            Dim document2HasImage As Boolean = pDocument2.HasImage

            Dim document1Wrote As Boolean = False
            Dim document2Wrote As Boolean = False
            If document1HasImage Then
                System.IO.File.WriteAllBytes(firstTempFile, pDocument1.DocumentBytes)
                pDocument1.DeleteImage()
            End If

            If document2HasImage Then
                System.IO.File.WriteAllBytes(secondTempFile, pDocument2.DocumentBytes)
                pDocument2.DeleteImage()
            End If

            If document1HasImage Then
                document1Wrote = pDocument1.SaveImage(firstTempFile, True, True)
                If document1Wrote Then
                    pDocument1.GlobalClass.LogMessage(String.Format("Doc 1 save successful. Path: {0}", pDocument1.DocumentFullPath), Nothing, TraceEventType.Information, False)
                Else
                    pDocument1.GlobalClass.LogMessage(String.Format("Doc 1 save failed! Path: {0}", pDocument1.DocumentFullPath), Nothing, TraceEventType.[Error], False)
                End If
            End If
            If document2HasImage Then
                document2Wrote = pDocument2.SaveImage(secondTempFile, True, True)
                If document2Wrote Then
                    pDocument1.GlobalClass.LogMessage(String.Format("Doc 2 save successful. Path: {0}", pDocument2.DocumentFullPath), Nothing, TraceEventType.Information, False)
                Else
                    pDocument1.GlobalClass.LogMessage(String.Format("Doc 2 save failed! Path: {0}", pDocument2.DocumentFullPath), Nothing, TraceEventType.[Error], False)
                End If
            End If

            pDocument1.ImageAccessType = originalAccessType
            pDocument2.ImageAccessType = originalAccessType
        Catch ex As Exception
            ' Errors are logged and not rethrown. The temp files are kept and their paths logged.
            swapFailed = True
            pDocument1.GlobalClass.LogMessage(String.Format("Error saving document images while swapping order! Temp files: {0}, {1}", firstTempFile, secondTempFile), ex, TraceEventType.[Error], False)
        Finally
            pDocument1.ImageAccessType = originalAccessType
            pDocument2.ImageAccessType = originalAccessType
            Try
                ' Temp files are removed only when the swap succeeded. Delete failures
                ' are ignored.
                If Not swapFailed Then
                    System.IO.File.Delete(firstTempFile)
                    System.IO.File.Delete(secondTempFile)
                End If
            Catch
            End Try
        End Try
    End Sub

    '-----------------------------------------------------------------
    'Switches the page sequence of 2 pages of a tiff doc
    '-----------------------------------------------------------------
    Public Shared Function SwitchPageSequenceTif _
        (ByRef pcDocument1 As cDocument, _
         ByRef pcDocument2 As cDocument, _
         ByVal pbSave As Boolean) As Boolean

        'Defaults
        SwitchPageSequenceTif = True

        ' Swaps the two PageSequence values, saves both rows when pbSave is True, and then stores
        ' the images again. In file-system mode, ResaveImagesIfNecessary moves files to match the
        ' new order. In every other mode that call returns at once, and
        ' ResaveImagesForSwappedSequences deletes and saves the two images again. Returns True
        ' unless an exception is thrown.
        Dim ipSeq As Integer
        Try

            'Get the current page sequences
            ipSeq = pcDocument1.PageSequence
            pcDocument1.PageSequence = pcDocument2.PageSequence
            pcDocument2.PageSequence = ipSeq

            If pbSave = True Then
                'Save the records
                pcDocument1.Save()
                pcDocument2.Save()
            End If

            If pcDocument2.ParentDocuments IsNot Nothing Then
                pcDocument2.ParentDocuments.ResaveImagesIfNecessary()
                If Not pcDocument2.ParentDocuments.ShouldResaveImagesWithFileSystemAndFolderCleanup() Then ResaveImagesForSwappedSequences(pcDocument1, pcDocument2)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function SwitchPageSequence _
            (ByVal docsequence As Integer,
             ByVal PageSequence1 As Integer,
             ByVal PageSequence2 As Integer,
             ByVal pbSave As Boolean) As Boolean

        'Defaults
        SwitchPageSequence = True

        Try

            ' Looks up both pages of docsequence and swaps their numbers only when both exist.
            ' Images are stored again only through ResaveImagesIfNecessary, which acts in
            ' file-system mode alone; SwitchPageSequenceTif also resaves the pair in other modes.
            ' The result is True unless an exception is thrown.
            Dim doc1 = GetByDocumentSequencePageSequence(docsequence, PageSequence1)
            Dim doc2 = GetByDocumentSequencePageSequence(docsequence, PageSequence2)

            'Get the current page sequences
            If doc1 IsNot Nothing AndAlso doc2 IsNot Nothing Then
                doc1.PageSequence = PageSequence2
                doc2.PageSequence = PageSequence1
            End If

            If pbSave = True Then
                'Save the records
                doc1.Save()
                doc2.Save()
            End If


            If doc1 IsNot Nothing AndAlso doc1.ParentDocuments IsNot Nothing Then
                doc1.ParentDocuments.ResaveImagesIfNecessary()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes the row from the collection before deleting it, so the renumbering pass no longer
    ''' sees it, then moves every later page of the sequence down one. A page that cannot be found
    ''' leaves everything unchanged.
    ''' </summary>
    Public Sub DeletePage(pdocSequence As Integer, ppageSequence As Integer)
        Dim page = GetByDocumentSequencePageSequence(pdocSequence, ppageSequence)
        If page IsNot Nothing Then
            Me.Remove(page)
            page.Delete(True)
            ResequenceAndSaveImagesForDeletedPage(pdocSequence, ppageSequence)
        End If
    End Sub

    ''' <summary>
    ''' Returns the first row whose type is IMPORTFILE, or Nothing if there is none.
    ''' </summary>
    Public Function GetImportTextFileDocument() As cDocument
        Dim tif As cDocument
        For Each tif In Me
            If tif.eDocumentExtension = eImageType.IMPORTFILE Then Return tif
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Finds the query description tied to the first page of pDocSequence. The collection is sorted
    ''' as a side effect, and the last row with page 1 of that sequence supplies the ID. When the
    ''' parent is a docket inside a case, the case's loaded query save headers are searched first.
    ''' Otherwise, or when none matches, tblQuerySaveHeader is read. A document ID or query ID of 0
    ''' gives an empty string.
    ''' </summary>
    Public Function ReportDescription(ByVal pDocSequence As Integer) As String
        Dim tDoc As cDocument
        Dim lDocID As Integer
        Dim iQueryID As Integer
        Dim sSQL As String
        Me.Sort("DocumentSequence, PageSequence")
        For Each tDoc In Me
            If tDoc.DocumentSequence = pDocSequence AndAlso tDoc.PageSequence = 1 Then
                'The Document ID (lDocID) is now set to the DocID of the first page of the document
                lDocID = tDoc.ID
            End If
        Next

        If lDocID > 0 Then
            If TypeOf ParentItem Is cCaseDocket AndAlso ParentItem.ParentCollection IsNot Nothing AndAlso TypeOf ParentItem.ParentCollection.ParentItem Is cCase Then
                Dim ccase As cCase = DirectCast(ParentItem.ParentCollection.ParentItem, cCase)
                For Each d As cQuerySaveHeader In ccase.QuerySaveHeaders
                    If d.DocumentID = lDocID Then
                        'Found the query
                        Return GlobalClass.Queries(d.QueryID).Description
                    End If
                Next
            End If
            sSQL = $"SELECT QueryID FROM tblQuerySaveHeader WITH (NOLOCK) WHERE DocumentID = {lDocID}"

            Dim obj As Object = _DB.ExecuteScalar(sSQL)
            iQueryID = CIntFromObj(obj)
            If iQueryID > 0 Then
                Return GlobalClass.Queries(iQueryID).Description
            Else
                Return String.Empty
            End If
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Renders the rows, in collection order, into one PDF and returns it as PDF/A bytes from
    ''' PDFHelper.UseGhostscriptToPDFA. When _pdfDocumentSequence is above 0, only that sequence is
    ''' used. Rows stored as pdf are appended whole, and every other row becomes one page with its
    ''' image drawn on it. Callers sort first when page order matters, as ConvertToPDFA does.
    ''' </summary>
    Public Function FromTiffsToPDF(Optional ByVal Original As Boolean = False) As Byte()
        FENRIZA.Shared.ImageManipulation.PDFHelper.InstallLicense()
        Using pdf = New Doc()

            For Each sourceDoc In Me
                If _pdfDocumentSequence > 0 AndAlso sourceDoc.DocumentSequence <> _pdfDocumentSequence Then Continue For
                Using imgPG = New XImage()

                    Dim ImgExt As String = String.Empty
                    ' With Original set, a row uses its original image and extension only when it
                    ' has one, and otherwise its current image. The access type is left set on the
                    ' row afterwards. And does not short-circuit, so HasOriginalImage is read for
                    ' every row.
                    If Original And sourceDoc.HasOriginalImage Then
                        sourceDoc.ImageAccessType = eImageAccessType.Original
                        ImgExt = sourceDoc.OriginalDocumentExtension
                    Else
                        sourceDoc.ImageAccessType = eImageAccessType.Current
                        ImgExt = sourceDoc.DocumentExtension
                    End If

                    ' ImageStream must be a MemoryStream here, because DirectCast fails on any
                    ' other stream type.
                    Dim ms As MemoryStream = DirectCast(sourceDoc.ImageStream, MemoryStream)

                    ' Only pdf needs special handling. Every other extension, including tif, falls
                    ' through to the image path below.
                    Select Case ImgExt.ToLower
                        Case "pdf"
                            Dim A = New Doc()
                            A.Read(ms)
                            pdf.Append(A)
                            A.Dispose()
                            A = Nothing
                            Continue For


                    End Select

                    imgPG.SetData(ms.ToArray())

                    pdf.Page = pdf.AddPage()
                    pdf.AddImageObject(imgPG, False)
                End Using
            Next

            Return FENRIZA.Shared.ImageManipulation.PDFHelper.UseGhostscriptToPDFA(pdf.GetData(), True, Nothing, False)
        End Using
    End Function
    ''' <summary>
    ''' When the first row is a PDF, its own PDF bytes are returned and other rows are not included.
    ''' Otherwise rows are merged in collection order. PDF rows are appended, DOC rows are converted
    ''' to PDF through Aspose.Words, and any other row is placed as an image on a new page.
    ''' </summary>
    Public Function GetPDF() As Byte()
        FENRIZA.Shared.ImageManipulation.PDFHelper.InstallLicense()
        If Items.Count > 0 AndAlso Items(0).eDocumentExtension = eImageType.PDF Then
            Return Items(0).GetDocumentPDFBytes
        End If
        Using pdf = New Doc()
            For Each sourceDoc As cDocument In Me
                Dim bytes = DirectCast(sourceDoc.ImageStream, MemoryStream).ToArray
                Select Case sourceDoc.eDocumentExtension
                    Case eImageType.PDF
                        Using anotherPdf As New Doc()
                            anotherPdf.Read(bytes)
                            pdf.Append(anotherPdf)
                        End Using
                    Case eImageType.DOC
                        Using stream As New MemoryStream(bytes)
                            Dim doc1 As Aspose.Words.Document = New Aspose.Words.Document(stream)
                            Using anotherstream As New MemoryStream
                                doc1.Save(anotherstream, Aspose.Words.SaveFormat.Pdf)
                                Using anotherPdf As New Doc()
                                    anotherPdf.Read(anotherstream.ToArray)
                                    pdf.Append(anotherPdf)
                                End Using
                            End Using
                        End Using
                    Case Else
                        Using anotherImageg As New XImage
                            anotherImageg.SetData(bytes)
                            pdf.Page = pdf.AddPage()
                            pdf.AddImageObject(anotherImageg, False)
                        End Using
                End Select
            Next

            ' With PDF/A storage on, the merged Doc goes through PDFHelper.GetPDFBytes; otherwise
            ' its raw data is returned.
            If GlobalClass.Settings.StoreDocumentsAsPdfA Then
                Return FENRIZA.Shared.ImageManipulation.PDFHelper.GetPDFBytes(pdf, False, False, False)
            Else
                Return pdf.GetData
            End If
        End Using
    End Function

    ''' <summary>
    ''' Builds a PDF stream for one document sequence. A sequence that is a single PDF row is
    ''' returned as that row's bytes. Otherwise each page is loaded as a bitmap and written through
    ''' TiffPdfWriter in page order. A page that cannot be loaded is replaced by a text image naming
    ''' its DocumentID, and a warning is logged. The returned stream is a fresh copy positioned at
    ''' 0.
    ''' </summary>
    Public Function FullImagePDF(pDocumentSequence As Integer) As IO.Stream
        ' Width and height of the error-text bitmap made for a page that fails to load.
        Const _8_5 As Integer = 800
        Const _11 As Integer = 1175

        Dim workStream As MemoryStream = Nothing

        Dim keepModeOpen As Boolean = False

        If Count(pDocumentSequence) = 1 Then
            If GetByDocumentSequencePageSequence(pDocumentSequence, 1).eDocumentExtension = eImageType.PDF Then
                workStream = New MemoryStream(GetByDocumentSequencePageSequence(pDocumentSequence, 1).DocumentBytes)
                Return workStream
            End If
        End If

        workStream = New MemoryStream()

        Dim FinalStream As MemoryStream = New MemoryStream()

        Dim ttiff As FENRIZA.AppServices.Utility.TiffPdfWriter = New FENRIZA.AppServices.Utility.TiffPdfWriter(workStream)

        ttiff.Pages = Count(pDocumentSequence)
        ttiff.WriteBeginDocument()

        ttiff.Pages = Count(pDocumentSequence)

        ' Sorting changes the collection order so the loop visits the pages of the sequence in
        ' PageSequence order.
        Sort("DocumentSequence, PageSequence")

        For Each tDoc As cDocument In Me
            'Only copy the right document sequence
            If tDoc.DocumentSequence = pDocumentSequence Then
                'Grab current image.
                Dim bmp As Bitmap = Nothing
                Dim myTempFile As String = Nothing
                Try
                    'Grab the state of the Document's image stream
                    keepModeOpen = Not tDoc.StreamIsOpen

                    ' The bytes go through a temp file because the bitmap is opened with
                    ' Image.FromFile.
                    myTempFile = Path.Combine(Path.GetTempPath, Path.GetRandomFileName)

                    File.WriteAllBytes(myTempFile, tDoc.DocumentBytes)

                    bmp = DirectCast(Image.FromFile(myTempFile), Bitmap)

                Catch ex As Exception
                    Dim text As String = "Error Displaying DocumentID# " & tDoc.ID.ToString & ": " & ex.Message
                    bmp = cGlobal.GenerateTextImageBitmap(text, _8_5, _11)
                    GlobalClass.LogMessage(text, ex, TraceEventType.Warning, False)
                End Try

                'Write to the device-dependent subsystem as appropriate.
                ttiff.SetPageSize(bmp)
                ttiff.WriteImagePage(bmp)

                workStream.Flush()

                'Release our imaging objects.

                bmp.Dispose()
                bmp = Nothing
                ' The temp file is deleted only after the bitmap is disposed, because an image
                ' loaded by Image.FromFile keeps its file locked while it exists.
                If myTempFile IsNot Nothing Then File.Delete(myTempFile)

                'Restore the document to the state it was in.
                If keepModeOpen Then
                    tDoc.DisposeOfImageStream()
                End If
            End If
        Next

        ttiff.WriteEndDocument()

        workStream.Flush()

        ' The finished output is copied into FinalStream, so the returned stream does not depend
        ' on workStream, which is disposed next.
        workStream.WriteTo(FinalStream)

        workStream.Dispose()
        workStream = Nothing

        ttiff.Dispose()

        FinalStream.Position = 0

        Return FinalStream
    End Function

    ''' <summary>
    ''' Moves every row one DocumentSequence up and saves; for example, sequences 1 and 2 become 2
    ''' and 3, leaving sequence 1 unused.
    ''' </summary>
    Public Sub IncrementDocumentSequences()
        For Each p As cDocument In Me
            p.DocumentSequence += 1
        Next
        Me.Save()
    End Sub

    ''' <summary>
    ''' Returns -1 for an empty collection, and otherwise the highest DocumentSequence.
    ''' </summary>
    Public Function MaxDocumentSequence() As Integer
        MaxDocumentSequence = -1

        For Each t As cDocument In Me
            If t.DocumentSequence > MaxDocumentSequence Then
                MaxDocumentSequence = t.DocumentSequence
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns -1 when pDocSequence has no rows.
    ''' </summary>
    Public Function MaxPageSequence(ByVal pDocSequence As Integer) As Integer
        MaxPageSequence = -1

        For Each t As cDocument In Me
            If t.DocumentSequence = pDocSequence AndAlso t.PageSequence > MaxPageSequence Then
                MaxPageSequence = t.PageSequence
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns the SourceTableID of every tblTransaction row whose DocumentExtension contains
    ''' PaymentFile and whose CreateDate falls between the two dates, whole days inclusive. Dates
    ''' are formatted as yyyyMMdd with the invariant culture, so the SQL literal does not depend on
    ''' regional settings. There is no DISTINCT, so a transaction with several matching rows appears
    ''' several times.
    ''' </summary>
    Public Shared Function ExportFileTransactionIDs(ByVal dStartDate As Date, ByVal dEndDate As Date) As Integer()
        Dim transactionIds As New List(Of Integer)
        Dim strSQL = $"SELECT SourceTableID FROM tblDocument WITH (NOLOCK) WHERE CreateDate >= '{dStartDate.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture)}' AND CreateDate < DATEADD(day,1,'{dEndDate.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture)}') AND SourceTableName = 'tblTransaction' AND DocumentExtension like '%PaymentFile%' "
        Using reader = CourtDataLayer.DataBaseShared.GetDataReader(strSQL)
            While reader.Read()
                transactionIds.Add(reader.GetInt32(0))
            End While
            reader.Close()
        End Using

        Return transactionIds.ToArray()
    End Function

    ''' <summary>
    ''' Sums each row's PDFPageCount, so a multi-page PDF row contributes all of its pages.
    ''' </summary>
    Public ReadOnly Property PageCount As Integer
        Get
            Dim numPages As Integer = 0
            For Each doc As cDocument In Me
                numPages += doc.PDFPageCount
            Next
            Return numPages
        End Get
    End Property

    ''' <summary>
    ''' Marks each row deleted, walking from the last index to the first so that unvisited indices
    ''' stay valid if Delete takes the item out of the collection. It then saves the deletions and
    ''' empties the in-memory list.
    ''' </summary>
    Public Sub DeleteAll()
        Dim sourceDoc As cDocument
        For iCount As Integer = Me.Count - 1 To 0 Step -1
            sourceDoc = Me.Items(iCount)
            sourceDoc.Delete(False)
        Next
        Save()
        Clear()
    End Sub

    ''' <summary>
    ''' A PDF row with a blank HiddenPages string contributes the count of its HiddenPageList. Every
    ''' other row, including a PDF row whose HiddenPages is filled, contributes 1 when HidePage is
    ''' set.
    ''' </summary>
    Public ReadOnly Property HiddenPageCount As Integer
        Get
            Dim movedHidePages As Integer = 0
            For iCount As Integer = 0 To Me.Count - 1
                If Me.Items(iCount).eDocumentExtension = eImageType.PDF AndAlso String.IsNullOrWhiteSpace(Me.Items(iCount).HiddenPages) Then
                    movedHidePages += Me.Items(iCount).HiddenPageList.Count
                ElseIf Me.Items(iCount).HidePage Then
                    movedHidePages += 1
                End If
            Next
            Return movedHidePages
        End Get
    End Property

#Region "Image Helpers"
    ''' <summary>
    ''' True selects the collection-wide file move in ResaveImagesIfNecessary; False makes callers
    ''' delete and resave images row by row instead.
    ''' </summary>
    Private Function ShouldResaveImagesWithFileSystemAndFolderCleanup() As Boolean
        ' when storing images in file system with file system mode, it is necessary to resave images when order changes
        ' due to the limitations of file servers keeping paths of files in different directories in order
        Return GlobalClass.Settings.DefaultImageDirectoryStructure = ImageStructureTypes.FileSystem AndAlso Not GlobalClass.Settings.DesktopUseImageWebService AndAlso Not GlobalClass.Settings.StoreImagesInDB
    End Function

    ''' <summary>
    ''' Closes the gap left by a deleted page: later pages of the sequence move down one and are
    ''' saved, so deleting page 2 of 4 turns 3 and 4 into 2 and 3. Outside file-system mode, each
    ''' moved row's image is deleted and saved again at once. In file-system mode, the final
    ''' ResaveImagesIfNecessary moves the files instead.
    ''' </summary>
    Private Sub ResequenceAndSaveImagesForDeletedPage(ByVal pDocumentSequence As Integer, ByVal pDeletedPageSequence As Integer)
        For Each t As cDocument In Me
            If t.DocumentSequence = pDocumentSequence AndAlso t.PageSequence > pDeletedPageSequence Then
                t.PageSequence -= 1
                t.Save()
                If Not ShouldResaveImagesWithFileSystemAndFolderCleanup() Then t.DeleteAndResaveImage()
            End If
        Next
        ResaveImagesIfNecessary()
    End Sub

    ''' <summary>
    ''' In file-system mode, moves each row's current and original image files to the paths the
    ''' stored procedure now computes for them, then removes folders left empty. It does nothing
    ''' when any row's current or original path matches an entry of ReadOnlyImagePath. The folders
    ''' of all current and original images are collected first, because after the moves they are the
    ''' candidates for cleanup.
    ''' </summary>
    Public Sub ResaveImagesIfNecessary()
        If Not ShouldResaveImagesWithFileSystemAndFolderCleanup() Then Return

        Dim bDoSave As Boolean = True
        Dim bDoDiskCleanup As Boolean = True
        Dim FolderList As New List(Of String)
        Dim sfolder As String = String.Empty
        Dim lpos As Integer = -1
        Dim tDoc As cDocument
        For Each tDoc In Me
            'First, we need to make sure we can move around the documents...
            '  If any of the documents are Read-only, then we know we can't do anything...
            '-------------------------------------------------------------------------------
            If StringUtils.StringMatchesFromArray(tDoc.CurrentImagePath, GlobalClass.Settings.ReadOnlyImagePath.Split(","c), True) OrElse
                 StringUtils.StringMatchesFromArray(tDoc.OriginalImagePath, GlobalClass.Settings.ReadOnlyImagePath.Split(","c), True) Then

                'At this point, we know that we can't move around files.
                Return
            End If

            'Set the Image Access Type to Current so we can open it 
            tDoc.ImageAccessType = eImageAccessType.Current

            'Get the current image folder path
            sfolder = tDoc.DocumentFullPath
            ' Keeps the folder part of the path; for example, X\Y\page.tif gives X\Y.
            lpos = sfolder.LastIndexOf("\")
            sfolder = sfolder.Substring(0, lpos)
            If FolderList.Contains(sfolder) = False Then
                FolderList.Add(sfolder)
            End If

            tDoc.ImageAccessType = eImageAccessType.Original

            sfolder = tDoc.DocumentFullPath

            ' An empty original path adds no folder.
            If sfolder.Length > 0 Then
                'Get the Original image folder path to check at the end
                lpos = sfolder.LastIndexOf("\")
                sfolder = sfolder.Substring(0, lpos)

                If FolderList.Contains(sfolder) = False Then
                    FolderList.Add(sfolder)
                End If
            End If

            'Put the Active Image Type back to the Current type
            tDoc.ImageAccessType = eImageAccessType.Current
        Next

        '----------------------------------------------------
        'Build a collection that will make sorting work easier...
        '----------------------------------------------------
        Dim current As New SortedList(Of Integer, String)
        ' Both lists map DocumentID to the path computed by GetFullImagePathFromStoredProcedure.
        ' The current list covers every row, and the original list covers only rows with a stored
        ' original path. As SortedLists, both are walked in ID order.
        Dim original As New SortedList(Of Integer, String)
        For i = 0 To Me.Count - 1
            tDoc = Me.ElementAt(i)
            current.Add(tDoc.ID, tDoc.GetFullImagePathFromStoredProcedure(False))

            If tDoc.OriginalDocumentPath.Trim.Length > 0 Then
                original.Add(tDoc.ID, tDoc.GetFullImagePathFromStoredProcedure(True))
            End If
        Next

        Dim coll As SortedList(Of Integer, String) = Nothing
        Dim type As eImageAccessType = eImageAccessType.Current
        Dim doSave As Boolean = False
        ' The first pass handles current images and the second handles original images. Within a
        ' pass, targets are visited from the highest ID down, so IDs 3, 8 and 12 are visited as
        ' 12, 8, 3. The pass repeats while any row still needed moving and no conflict stopped it.
        For docSeqId As Integer = 0 To 1
            bDoSave = True
            If docSeqId = 0 Then
                coll = current
                type = eImageAccessType.Current
            Else
                coll = original
                type = eImageAccessType.Original
            End If

            'Set all the documents to draw from the selected Type...
            '--------------------------------------------------
            For iCount As Integer = 0 To Me.Count - 1
                Me.ElementAt(iCount).ImageAccessType = type
            Next

            'Loop through and read the documents as bytes
            '--------------------------------------------------
            Dim stop1 = False
            While bDoSave AndAlso Not stop1
                bDoSave = False
                For iCount As Integer = coll.Count - 1 To 0 Step -1
                    Dim kv = coll.ElementAt(iCount)
                    tDoc = Me.Item(kv.Key)

                    tDoc.ImageAccessType = type


                    If docSeqId = 1 AndAlso Not tDoc.HasOriginalImage Then
                        Continue For
                    ElseIf docSeqId = 0 AndAlso Not tDoc.HasImage Then
                        Continue For
                    End If

                    bDoDiskCleanup = True
                    Dim updatedPath = coll(tDoc.ID)

                    ' A row needs moving when its target differs from its present path. If no
                    ' other row sits at the target, the image is simply resaved. If exactly one
                    ' does, that row's file is first moved aside to its path plus .bakresave, but
                    ' only when no such backup already exists. Otherwise, or when several rows
                    ' share the target, the pass stops.
                    If updatedPath <> tDoc.DocumentFullPath Then
                        'We know that there is a query to move something...
                        bDoSave = True
                        doSave = True

                        ' Paths are compared trimmed and case-insensitively, and the moving row
                        ' itself is excluded.
                        Dim idList = (From doc As cDocument In Me Where doc.DocumentFullPath.Trim.ToLower = updatedPath.Trim.ToLower AndAlso Not doc.ID = tDoc.ID Select doc.ID).ToList

                        'If there is no other item with the same path as the one destined
                        '  then resave the item.
                        '-----------------------------------------------

                        If idList.Count = 0 Then

                            tDoc.ResaveImage()

                        ElseIf idList.Count = 1 Then

                            bDoDiskCleanup = True

                            'Try up to 11 times at 100 ms intervals.  If a file movement has been failed
                            '  for that long, then we should probably take a look at what is going on.
                            For i As Integer = 0 To 10
                                Try
                                    ' The loop retries only when File.Exists throws; a normal
                                    ' answer, True or False, ends it at once.
                                    bDoDiskCleanup = IO.File.Exists(Me.Item(idList(0)).DocumentFullPath & ".bakresave")
                                Catch
                                    Thread.Sleep(100)
                                    Continue For
                                End Try
                                Exit For
                            Next

                            If bDoDiskCleanup = False Then
                                ' DocumentShare is removed from the backup path, so
                                ' MoveImageAtDisk receives a path relative to the share.
                                If Me.Item(idList(0)).MoveImageAtDisk((Me.Item(idList(0)).DocumentFullPath & ".bakresave").Replace(Me.Item(idList(0)).DocumentShare, "")) Then
                                    tDoc.ResaveImage()
                                Else
                                    stop1 = True
                                End If
                            Else
                                stop1 = True
                            End If

                        Else
                            'If the id list was more than one, then we know there ARE duplicates.  We need to resave ALL of the images!
                            stop1 = True
                        End If
                    End If

                    If stop1 Then
                        Exit For
                    End If
                Next
            End While
        Next

        '--------------------------------------------------
        'Reset all documents to the current state
        '--------------------------------------------------
        For iCount As Integer = 0 To Me.Count - 1
            Me.ElementAt(iCount).ImageAccessType = eImageAccessType.Current
        Next

        'Now we need to see if we need to blow away the existing image folder(s)...
        '-----------------------------------------------------------------
        Dim bDoDel As Boolean = True
        Dim strOrigPath As String = String.Empty
        Try
            If doSave Then 'NOTE: Needed to add this because the file operations were taking a significant time

                ' Cleanup repeats while a pass deletes a folder, since removing one folder can
                ' leave another listed folder empty. A folder is deleted when it has no subfolders
                ' and either no files or only a thumbs.db file. Any error skips that folder for
                ' the current pass.
                Do While bDoDel
                    bDoDel = False

                    For idx As Integer = FolderList.Count - 1 To 0 Step -1
                        strOrigPath = FolderList(idx)
                        Try
                            If IO.Directory.Exists(strOrigPath) Then

                                If IO.Directory.GetDirectories(strOrigPath).Count = 0 Then
                                    If IO.Directory.GetFiles(strOrigPath).Count = 0 Then
                                        Try
                                            IO.Directory.Delete(strOrigPath)
                                            FolderList.RemoveAt(idx)
                                            bDoDel = True
                                        Catch
                                            'If there is an exception then, just pass and try next time...
                                            Continue For
                                        End Try
                                    ElseIf IO.Directory.GetFiles(strOrigPath).Count = 1 AndAlso IO.Directory.GetFiles(strOrigPath)(0).ToLower.EndsWith("thumbs.db") Then
                                        Try
                                            IO.File.Delete(IO.Directory.GetFiles(strOrigPath)(0))
                                            IO.Directory.Delete(strOrigPath)
                                            FolderList.RemoveAt(idx)
                                            bDoDel = True
                                        Catch
                                            'If there is an exception then, just pass and try next time...
                                            Continue For
                                        End Try
                                    End If
                                End If
                            End If
                        Catch
                            'If there is an exception then, just pass and try next time...
                            Continue For
                        End Try
                    Next
                Loop
            End If
        Catch
            'Do nothing, just end...
        End Try

    End Sub

    ''' <summary>
    ''' Returns the first key, in ascending ID order, whose path equals path exactly, including
    ''' case. Returns 0 when none matches, since Nothing is 0 for an Integer.
    ''' </summary>
    Public Function IdOfcDocumentFromCollectionThatHasThisPath(ByVal path As String, ByVal col As SortedList(Of Integer, String)) As Integer
        IdOfcDocumentFromCollectionThatHasThisPath = Nothing

        For Each i As Integer In col.Keys
            If col(i) = path Then
                Return i
            End If
        Next
    End Function

    ''' <summary>
    ''' A BatchMode of -1 on any row marks the collection as having a bad image.
    ''' </summary>
    Public Function HasBadImage() As Boolean

        For Each d As cDocument In Me
            If d.BatchMode = -1 Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' The collection is complete when every row's BatchMode has reached the queue type's Sequence;
    ''' an empty collection counts as complete.
    ''' </summary>
    Public Function IsComplete(ByVal pqueueType As cScanBatchQueueType) As Boolean
        For Each d As cDocument In Me
            If d.BatchMode < pqueueType.Sequence Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Starts asynchronous stamps for TIF rows, and rows that PDFHelper.StoreAsPDF accepts, that
    ''' are not yet stamped, waiting in batches of five. Each started row is queued, gets
    ''' ImageToImprint from its current stream if none is set, and is stamped with the count of
    ''' sequence 1 rows and the file date. After every fifth start, NowStamping reports the range
    ''' and FinishAsyncImprint finalizes the batch; the remainder is finalized after the loop.
    ''' Stamping is cleared on every row even when an exception escapes.
    ''' </summary>
    Public Sub StampImagesAsync(ByVal fileDate As Date)
        Try
            Dim i As Integer = 0
            Dim max As Integer = Me.Count
            Dim start As Integer = 1

            Dim j As Integer = 0

            For Each document As cDocument In Me
                ' j counts every row, eligible or not, so the reported range uses collection
                ' positions. Example: with 12 rows, all eligible, the reports are 1 to 5, 6 to 10,
                ' and 11 to 12, with increments 5, 5 and 2.
                j += 1
                If (document.eDocumentExtension = eImageType.TIF OrElse PDFHelper.StoreAsPDF(document)) AndAlso Not document.ImageStamped Then
                    Me.ImprintDocuments.Enqueue(document)
                    If document.ImageToImprint Is Nothing Then
                        document.ImageToImprint = document.ImageStream
                    End If

                    document.StampImageAsync(Me.Count(1).ToString, False, fileDate.ToString("MM/dd/yyyy hh:mm tt"))
                    i += 1

                    If i = 5 Then 'NOTE: This is a throttle on the number of documents stamped before waiting
                        RaiseEvent NowStamping("Now stamping " & start.ToString & " to " & j.ToString & ".", j - start + 1, EventArgs.Empty)
                        FinishAsyncImprint()
                        i = 0
                        start = j + 1
                    End If
                End If
            Next
            If Me.ImprintDocuments.Count > 0 Then
                RaiseEvent NowStamping("Now stamping " & start.ToString & " to " & j.ToString & ".", j - start + 1, EventArgs.Empty)
            End If

            ' NOTE: wait for any remaining documents in queue
            FinishAsyncImprint()
        Finally
            ' cleanup
            For Each document As cDocument In Me
                document.Stamping = False
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Occurs when documents start being stamped
    ''' </summary>
    ''' <param name="stampingText">Text to indicate what documents are being stamped</param>
    ''' <param name="inc">Increment to progress bar</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Shadows Event NowStamping(ByVal stampingText As String, ByVal inc As Integer, ByVal e As EventArgs)

    ''' <summary>
    ''' Polls the queue once a second. Each finished row not yet processed is rolled back if its
    ''' imprint failed, then saved, has its stream disposed, is marked processed and has its change
    ''' events raised. The method returns when the number processed in this call equals the queue
    ''' length. i resets whenever a row is processed, so the wait gives up after 150 consecutive
    ''' polls with no newly finished row. Every queued row whose imprint was not successful is then
    ''' rolled back without being saved.
    ''' </summary>
    Private Sub FinishAsyncImprint()
        If Me.ImprintDocuments.Count = 0 Then
            Return
        End If

        Try
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim docsimprinted As Integer = 0
            Dim breakout As Boolean = False

            Dim doc As cDocument = Nothing
            While Me.ImprintDocuments.Count > 0 AndAlso Not breakout
                For c As Integer = 0 To Me.ImprintDocuments.Count - 1
                    If Me.ImprintDocuments.ElementAt(c).ImprintFinished Then
                        If Not Me.ImprintDocuments.ElementAt(c).AsyncImprintProcessed Then
                            j += 1
                            i = 0
                            doc = Me.ImprintDocuments.ElementAt(c)

                            If Not doc.AsyncImprintSuccessful Then
                                doc.RollBackImprint()
                            End If

                            doc.Save()
                            doc.DisposeOfImageStream()
                            doc.AsyncImprintProcessed = True
                            doc.RaiseEventsForSuppressDirtyButAllowFieldChangeCollectionToBeModified()
                            doc = Nothing
                        End If
                    End If
                Next

                ' j counts only the rows finalized during this call; when it reaches the queue
                ' length, all queued rows are done.
                If j = Me.ImprintDocuments.Count Then
                    Exit While
                End If

                Thread.Sleep(1000)

                i += 1
                If i >= 150 Then
                    breakout = True
                End If
            End While

            If breakout Then
                While Me.ImprintDocuments.Count > 0
                    doc = Me.ImprintDocuments.Dequeue
                    If doc IsNot Nothing AndAlso Not doc.AsyncImprintSuccessful Then
                        doc.RollBackImprint()
                    End If

                End While
                doc = Nothing
            End If
        Finally
            Me.ImprintDocuments.Clear()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Decides whether document sequence 1 should be merged into one PDF/A row. lastTiff holds the
    ''' PageSequence of the first pdf row, and lastpdf becomes 1 once any other row is seen. When
    ''' importing, conversion happens if any other row exists. Otherwise it happens when the first
    ''' pdf row is past page 1, or a pdf row sits beside other rows. Examples: tif, tif converts
    ''' only when importing; pdf, tif and tif, pdf convert either way; a lone pdf never converts.
    ''' </summary>
    Public Sub CheckConvertForPDFA(Optional ByVal importingPDF As Boolean = False)
        If Not GlobalClass.Settings.StoreDocumentsAsPdfA Then Return
        If Count(1) <= 0 Then Return
        Dim lastTiff As Integer = -1
        Dim lastpdf As Integer = -1
        Dim docs = (From d In Me Where d.DocumentSequence = 1 Order By d.PageSequence).ToList

        For Each doc In docs
            If doc.DocumentExtension.ToLower = "pdf" AndAlso lastTiff = -1 Then
                lastTiff = doc.PageSequence
            Else
                lastpdf = 1
            End If
        Next
        If importingPDF Then
            If lastpdf > 0 Then
                ConvertToPDFA()
            End If
        Else
            If lastTiff > 1 OrElse (lastTiff > 0 And lastpdf > 0) Then
                ConvertToPDFA()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Merges document sequence 1 into its page 1 row, unless the setting is off and
    ''' overrideSetting is False. The page 1 row receives the merged current PDF, marked PDFA and
    ''' OCRed, and also the merged original PDF when one was rendered. Every later row of sequence 1
    ''' is deleted, and its HidePage flag is carried into the HiddenPages of page 1.
    ''' </summary>
    Public Sub ConvertToPDFA(Optional ByVal overrideSetting As Boolean = False)
        If Not (overrideSetting OrElse GlobalClass.Settings.StoreDocumentsAsPdfA) Then Return
        If Count(1) <= 0 Then Return
        ' Every row of document sequence 1 is rendered into one PDF in page order. The original
        ' images are rendered too when any such row has an original path.
        Me.Sort("DocumentSequence, PageSequence")
        ' Setting _pdfDocumentSequence limits FromTiffsToPDF to sequence 1. The Finally block
        ' resets it to 0 even if rendering throws, so later calls render every row again.
        _pdfDocumentSequence = 1
        Dim bytes As Byte() = Nothing
        Dim origbytes As Byte() = Nothing
        Try
            bytes = Me.FromTiffsToPDF()

            ' Original rendering calls FromTiffsToPDF with Original True, where rows without an
            ' original image contribute their current image.
            If (From doc In Me Where doc.DocumentSequence = 1 AndAlso Not doc.OriginalDocumentPath = "").FirstOrDefault IsNot Nothing Then
                origbytes = Me.FromTiffsToPDF(True)
            End If
        Finally
            _pdfDocumentSequence = 0
        End Try

        If bytes Is Nothing AndAlso origbytes Is Nothing Then Return
        ' The page 1 row is kept as the single PDF row for the sequence.
        Dim doc1 = (From d In Me Where d.DocumentSequence = 1 AndAlso d.PageSequence = 1).FirstOrDefault
        Dim ms As MemoryStream = New MemoryStream(bytes)
        Dim mso As MemoryStream = Nothing
        If origbytes IsNot Nothing Then mso = New MemoryStream(origbytes)
        doc1.ImageAccessType = eImageAccessType.Current
        doc1.Conformance = "PDFA"
        doc1.OCRed = True
        doc1.SaveImage(ms, False, 0, True, "pdf", True, True)
        If mso IsNot Nothing Then
            doc1.ImageAccessType = eImageAccessType.Original
            doc1.SaveImage(mso, False, 0, True, "pdf", True, True)
            doc1.OriginalDocumentExtension = "pdf"
            doc1.Save()
        End If
        ' HiddenPages keeps the old page numbers of hidden rows. Example: page 1 hidden and pages
        ' 3 and 5 hidden give 1,3,5. With page 1 visible and HiddenPages empty, the leading comma
        ' is dropped to give 3,5. Existing text in HiddenPages has ,3,5 appended.
        Dim hiddentext As String = String.Empty
        Dim docsToDelete = (From d In Me Where d.DocumentSequence = 1 AndAlso d.PageSequence > 1).ToList
        For Each doc As cDocument In docsToDelete
            If doc.HidePage Then

                hiddentext &= "," & CStr(doc.PageSequence)

            End If

            doc.Delete(True)
        Next

        If doc1.HidePage OrElse hiddentext.Length > 0 Then
            If doc1.HidePage Then
                doc1.HiddenPages = "1"
            End If
            If doc1.HiddenPages.Trim.Length = 0 Then
                doc1.HiddenPages = hiddentext.Substring(1)
            Else
                doc1.HiddenPages += hiddentext
            End If
            doc1.Save()
        End If

    End Sub

#Region "Save Methods"
    ''' <summary>
    ''' Returns the stored procedure's scalar result as an Integer through CIntFromObj.
    ''' </summary>
    Public Shared Function GetOriginalPageSequenceForDocument(documentID As Integer) As Integer
        Return _
            CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalarProcedure("win_GetOriginalPageSequenceForDocument_2_4", "@DocumentID", documentID))
    End Function

    ''' <summary>
    ''' Builds a collection with Nothing for the database and global arguments, fills it through a
    ''' stored procedure by citation ID, and then sorts it by PageSequence only.
    ''' </summary>
    Public Shared Function LoadDocumentsForCitation(citationId As Integer) As cDocuments
        Dim documents As New cDocuments(Nothing, Nothing)
        documents.LoadProcedure("win_LoadDocumentsForCitation_2_4", "@CitationID", citationId)
        documents.Sort("PageSequence")

        Return documents
    End Function

#End Region

End Class
