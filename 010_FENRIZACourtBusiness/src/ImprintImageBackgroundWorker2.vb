' Stamps or un-stamps a document image on a background thread and saves the result to a file, to
' an image web service or to a database column. The constructor captures the document, the
' endorsements and the stamp settings, and it wires DoWork to ImprintImage. ImprintImage then
' takes one of two paths. The endorsement path (ApplyEndorsements or RemoveEndorsements) works
' page by page through one AnnotateStamp instance. The classic path (ImprintImageClassic) applies
' top and bottom TIFF stamps. Both paths end in SaveImage, which calls SetImagePath before
' writing. Endorsement changes are recorded as rows through stored procedures, and progress and
' errors collect in an in-memory list that Dispose writes out.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Drawing
Imports System.IO
Imports ElvaRo

''' <summary>
''' Expected call order: set the public properties (ConnectionString, the storage switches, GUID),
''' start the work with RunWorkerAsync, wait for WorkCompleted, then call Dispose, which tears down
''' the log list the work writes to.
''' </summary>
Public Class ImprintImageBackgroundWorker2
    Inherits BackgroundWorker
    Implements IPTGBackGroundWorker

    Private counter As Integer = 0


    ''' <summary>
    ''' Log file writer. It stays Nothing until CheckForLogging opens it during Dispose, and while
    ''' it is Nothing both Log and Dispose skip writing.
    ''' </summary>
    Private writer As System.IO.StreamWriter = Nothing
    ''' <summary>
    ''' Collects every progress and error message from the worker thread; messages stay in memory
    ''' and are copied to the writer, if one exists, when Dispose runs.
    ''' </summary>
    Private loglist As New List(Of String)

    ''' <summary>
    ''' Precomputes the stamp text for each endorsement with FormatEndorsementStampText, in the same
    ''' order as the endorsements list, so index i of formattedEndorsementTexts belongs to
    ''' Endorsements(i); StampDocument relies on that pairing. expectedTotalPages is used only by
    ''' that formatting. doc must not be Nothing, because its DocumentEndorsements are read here.
    ''' </summary>
    Public Sub New(ByVal doc As cDocument, ByVal endorsements As List(Of cEndorsement), ByVal topSet As TiffUtilities.StampSettings, ByVal bottomSet As TiffUtilities.StampSettings, ByVal curUserID As Integer, ByVal overwrite As Boolean, ByVal whiteOut As Boolean, Optional ByVal expectedTotalPages As String = "", Optional ByVal retainReceivedImageFormat As Boolean = False)
        Document = doc
        CurrentUserID = curUserID
        Me.Endorsements = endorsements
        RemoveStamps = whiteOut
        Top = topSet
        Bottom = bottomSet
        Me.RetainReceivedImageFormat = retainReceivedImageFormat
        ' Snapshot list of the endorsements already on the document. Later removals from
        ' Document.DocumentEndorsements in RemoveEndorsements do not change it; StampDocument uses
        ' it to skip endorsement and page pairs already stamped, and UseEndorsementLogic uses its
        ' count in removal mode.
        currentDocumentEndorsements = Document.DocumentEndorsements.ToList
        formattedEndorsementTexts = New List(Of String)
        ' With no endorsements the text list stays empty; the endorsement path is then reached
        ' only through StoredPdfA or removal mode, and neither of those indexes the list.
        If Me.Endorsements IsNot Nothing AndAlso Me.Endorsements.Count > 0 Then
            For Each item As cEndorsement In Me.Endorsements
                Dim m As String
                m = Document.FormatEndorsementStampText(item.EndorsementText, expectedTotalPages)
                formattedEndorsementTexts.Add(m)
            Next
        End If

        ' DoWork runs ImprintImage on a thread-pool thread once RunWorkerAsync is called, and
        ' RunWorkerCompleted fires after it returns; Dispose removes both handlers again.
        AddHandler DoWork, AddressOf ImprintImage
        AddHandler RunWorkerCompleted, AddressOf HandleWorkCompleted
        OverwriteImage = overwrite
    End Sub

    ''' <summary>
    ''' Clears the document's Stamping flag once the work has ended, whether or not it succeeded,
    ''' then raises WorkCompleted with this worker's GUID as the sender so listeners can tell
    ''' concurrent workers apart.
    ''' </summary>
    Private Sub HandleWorkCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        If Document IsNot Nothing Then
            Document.Stamping = False
        End If
        RaiseEvent WorkCompleted(GUID, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Private in the class but reachable through the interface event it implements;
    ''' HandleWorkCompleted is the only place that raises it.
    ''' </summary>
    Private Event WorkCompleted As IPTGBackGroundWorker.WorkIsCompletedEventHandler Implements IPTGBackGroundWorker.WorkIsCompleted

#Region " Properties "

    Private Property Document As cDocument

    ''' <summary>
    ''' Set to Nothing in Dispose; no other code in the class reads or assigns it.
    ''' </summary>
    Private Property Globals As cGlobal Implements IPTGBackGroundWorker.Globals

    ''' <summary>
    ''' With file storage, True sends the bytes through wsImage at ImageWebServiceEndPoint and False
    ''' writes straight to DocumentFullPath on disk. It has no effect when StoreImagesInDB is True.
    ''' </summary>
    Public Property DesktopUseImageWebService As Boolean = True

    Public Property ImageWebServiceEndPoint As String = String.Empty

    ''' <summary>
    ''' True stores the bytes in a tblDocument blob column instead of a file; SetImagePath then only
    ''' sets DocumentPath to "blob".
    ''' </summary>
    Public Property StoreImagesInDB As Boolean = False

    ''' <summary>
    ''' Forces the endorsement path in ImprintImage even without endorsements, adds the Page
    ''' parameter when endorsement rows are inserted, and after a successful PDF save sets
    ''' Conformance to PDFA and refreshes PageCount.
    ''' </summary>
    Public Property StoredPdfA As Boolean = False

    ''' <summary>
    ''' Fallback for the ImprintStampFirstPageOnly stamp setting when an endorsement has no
    ''' StampFirstPageOnly field of its own.
    ''' </summary>
    Public Property ImprintStampFirstPageOnly As Boolean = False

    ''' <summary>
    ''' Used by the classic path only; Top.WhiteOut also selects the unformat branch for an image
    ''' that is already stamped.
    ''' </summary>
    Private Property Top As TiffUtilities.StampSettings
    Private Property Bottom As TiffUtilities.StampSettings
    Private Property Endorsements As List(Of cEndorsement)
    ''' <summary>
    ''' True means stamps are removed rather than applied; it comes from the whiteOut constructor
    ''' argument.
    ''' </summary>
    Private Property RemoveStamps As Boolean = False

    Private Property currentDocumentEndorsements As List(Of cDocumentEndorsement)
    Private Property formattedEndorsementTexts As List(Of String)

    ''' <summary>
    ''' Identifies this worker: it is the sender of WorkCompleted, and Dispose clears it.
    ''' </summary>
    Public Property GUID As System.Guid Implements IPTGBackGroundWorker.GUID

    ''' <summary>
    ''' Passed to the web service. For direct file saves it allows deleting an existing file first;
    ''' without it, an existing file makes the save fail.
    ''' </summary>
    Private Property OverwriteImage As Boolean = False

    ''' <summary>
    ''' Used for every database call in the class, so it must be set before the worker starts.
    ''' </summary>
    Public Property ConnectionString As String

    Private Property CurrentUserID As Integer

    ''' <summary>
    ''' Passed to GetEndorsementSettings and to SaveSourceStreamAsStreamWithCompression_AsyncSafe
    ''' when non-PDF endorsement output is re-encoded.
    ''' </summary>
    Private Property RetainReceivedImageFormat As Boolean = False

    ''' <summary>
    ''' Writes the whole log list to the writer without clearing it; nothing happens while writer is
    ''' Nothing.
    ''' </summary>
    Private Sub Log()
        If writer IsNot Nothing Then
            For y As Integer = 0 To loglist.Count - 1
                writer.WriteLine(loglist(y))
            Next
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Runs on the worker thread. It resets the three status flags and then picks a path:
    ''' endorsement logic when UseEndorsementLogic returns True or StoredPdfA is set, otherwise the
    ''' classic stamp. On success it marks the result and disposes the source image and its stream.
    ''' No exception leaves this method; each one is logged.
    ''' </summary>
    Public Sub ImprintImage(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            Document.AsyncImprintSuccessful = False
            Document.AsyncImprintProcessed = False
            Document.ImprintFinished = False
            ' An image of Nothing, or a document ID of zero or less, ends the work early with
            ' AsyncImprintSuccessful still False. Exit Sub inside Try still runs the Finally, so
            ' ImprintFinished is set in every case.
            If Document.ImageToImprint Is Nothing Then Exit Sub
            Dim disposeStream As Boolean = True
            ' disposeStream is used only by FormatOriginalImage in the classic path; it is False
            ' when the document reports its image stream as Nothing.
            If Document.ImageStreamIsNothing Then disposeStream = False

            If Document.ID <= 0 Then Exit Sub
            Dim success As Boolean = False
            ' Example: apply mode with two endorsements goes to ImprintImageEndorsements, while
            ' apply mode with none and StoredPdfA False goes to ImprintImageClassic.
            If UseEndorsementLogic() OrElse StoredPdfA Then
                success = ImprintImageEndorsements()
            Else
                success = ImprintImageClassic(disposeStream)
            End If
            If success Then
                loglist.Add("Success = true")
                Document.AsyncImprintSuccessful = True
                ' SaveImage has just set ImageStamped to True. This line turns it back to False
                ' after a removal run and keeps it True after an apply run.
                Document.ImageStamped = Not RemoveStamps
                If Document.ImageToImprint IsNot Nothing Then
                    Document.ImageToImprint.Dispose()
                    Document.ImageToImprint = Nothing
                End If
                loglist.Add("Disposing Image Stream")
                Document.DisposeOfImageStream()
                loglist.Add("Image Stream Disposed ")
            Else
                Document.AsyncImprintSuccessful = False
                loglist.Add("Failed To Stamp Image")
            End If
        Catch ex As Exception
            ' The exception is only logged. AsyncImprintSuccessful stays False because it was
            ' reset at the start.
            loglist.Add("ERROR in ImprintImage: " & ex.Message)
        Finally
            loglist.Add("Finish Stamping Image")
            Document.ImprintFinished = True
        End Try
    End Sub

    ''' <summary>
    ''' In removal mode the endorsement path is chosen only when the constructor's snapshot holds
    ''' endorsements; in apply mode, only when endorsements were passed in. Example: a removal run
    ''' on a document with no recorded endorsements returns False here, so the classic path runs
    ''' unless StoredPdfA is set.
    ''' </summary>
    Private Function UseEndorsementLogic() As Boolean
        Dim returnValue As Boolean = False
        If RemoveStamps Then
            returnValue = currentDocumentEndorsements.Count > 0
        Else
            returnValue = Endorsements IsNot Nothing AndAlso Endorsements.Count > 0
        End If
        Return returnValue
    End Function

    Private Function ImprintImageEndorsements() As Boolean
        If RemoveStamps Then
            Return RemoveEndorsements()
        Else
            Return ApplyEndorsements()
        End If
    End Function

    ''' <summary>
    ''' Classic TIFF path in three stages. First, an image never stamped is formatted into
    ''' imageStream. Second, an image that is already stamped, with Top.WhiteOut set, is unformatted
    ''' and saved, and that ends the method. Otherwise the top stamp, plus the bottom stamp when
    ''' enabled, is drawn on a bitmap and saved through
    ''' SaveBitmapAsStreamwithCCITT4Compression_AsyncSafe. Any caught failure returns False.
    ''' </summary>
    Private Function ImprintImageClassic(ByVal disposeStream As Boolean) As Boolean
        Dim imageStream As System.IO.MemoryStream = Nothing
        Dim success As Boolean = False
        ' Both flags must be False. A formatting failure is only logged and leaves imageStream
        ' Nothing, so the stamping stage below falls back to a copy of the unformatted source
        ' image.
        If Not Document.ImageStamped AndAlso Not Document.PreviouslyStamped Then
            loglist.Add("Formatting Image")
            Dim bMap As Bitmap = Nothing
            Try
                ' Formatting uses the Top and Bottom settings, and messages from inside
                ' TiffUtilities go into the same log list.
                bMap = TiffUtilities.FormatOriginalImage(Top, Bottom, Document.ImageToImprint, loglist, disposeStream)
                imageStream = New MemoryStream
                bMap.Save(imageStream, System.Drawing.Imaging.ImageFormat.Tiff)
                loglist.Add("Finished Formatting")
            Catch ex As Exception
                loglist.Add("ERROR in ImprintImage: " & ex.Message)
            Finally
                ' The formatted bitmap is always disposed here; only its TIFF bytes in imageStream
                ' are used later.
                TiffUtilities.DisposeBitmap(bMap)
                bMap = Nothing
            End Try
        End If

        ' This branch and the formatting block above exclude each other: formatting needs
        ' ImageStamped False, and this branch needs it True.
        If Document.ImageStamped AndAlso Top.WhiteOut Then
            Dim bMap As Bitmap = Nothing
            Dim unformatStream As System.IO.MemoryStream = Nothing

            ' UnFormatOriginalImage takes a MemoryStream, so other stream types are copied with
            ' CreateMemoryStream and a MemoryStream source is used as it is.
            If Not TypeOf Document.ImageToImprint Is MemoryStream Then
                unformatStream = cDocument.CreateMemoryStream(Document.ImageToImprint)
            Else
                unformatStream = TryCast(Document.ImageToImprint, MemoryStream)
            End If
            Try
                bMap = TiffUtilities.UnFormatOriginalImage(Top, Bottom, unformatStream)
                unformatStream = Nothing
                ' The unformatted bitmap goes through the same TIFF save helper as stamped output,
                ' and the branch returns whatever SaveImage returned.
                success = SaveImage(Document, TiffUtilities.SaveBitmapAsStreamwithCCITT4Compression_AsyncSafe(bMap))
            Catch ex As Exception
                loglist.Add("ERROR in ImprintImage: " & ex.Message)
            Finally
                TiffUtilities.DisposeBitmap(bMap)
                bMap = Nothing
            End Try

            Return success
        Else

            ' Reached when formatting was skipped for a stamped or previously stamped image, or
            ' when formatting failed.
            If imageStream Is Nothing Then
                Dim memStream As System.IO.MemoryStream = TryCast(Document.ImageToImprint, System.IO.MemoryStream)
                If memStream Is Nothing Then

                    imageStream = cDocument.CreateMemoryStream(Document.ImageToImprint)
                Else
                    ' A MemoryStream source is copied into a new array by way of a temporary file
                    ' with a random name in the temp folder; the Finally deletes that file even if
                    ' the read fails. Other stream types are copied with CreateMemoryStream.
                    Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath, System.IO.Path.GetRandomFileName)
                    Try
                        System.IO.File.WriteAllBytes(path, memStream.ToArray)
                        imageStream = New MemoryStream(System.IO.File.ReadAllBytes(path))
                    Finally
                        System.IO.File.Delete(path)
                    End Try
                End If
            End If

            Dim doubleStamped As Boolean = False

            'Have to do this, cannot imprint current image stream
            Dim bitmap As Bitmap = Nothing
            Try
                bitmap = TiffUtilities.GetBitmapFromImageStream(imageStream, True)
                Dim stmp As Bitmap = Nothing
                Try
                    loglist.Add("Adding Top Stamp")
                    ' The top stamp is always applied and produces a new bitmap, stmp, which is
                    ' the base for the optional bottom stamp.
                    stmp = TiffUtilities.ApplyStamp(bitmap, Top, False, loglist)
                    loglist.Add("Adding Top Stamp Complete")
                    ' Example: with Bottom.Enabled True, the bottom stamp is drawn onto stmp, that
                    ' double-stamped bitmap is saved and doubleStamped becomes True. If anything
                    ' in that block throws, doubleStamped stays False and the top-only bitmap is
                    ' saved instead.
                    If Bottom.Enabled Then
                        Dim sBmp As Bitmap = Nothing
                        Try
                            loglist.Add("Adding Bottom Stamp")
                            sBmp = TiffUtilities.ApplyStamp(stmp, Bottom, False, loglist)
                            loglist.Add("Bottom Stamp Complete")
                            loglist.Add("Begin Save Image (Bottom Stamp)")
                            success = SaveImage(Document, TiffUtilities.SaveBitmapAsStreamwithCCITT4Compression_AsyncSafe(sBmp))
                            loglist.Add("Save Image Complete (Bottom Stamp)")
                            doubleStamped = True
                        Catch ex As Exception
                            loglist.Add("ERROR in ImprintImage: " & ex.Message)
                            Log()
                        Finally
                            TiffUtilities.DisposeBitmap(sBmp)
                            sBmp = Nothing
                        End Try
                    End If
                    If Not doubleStamped Then
                        loglist.Add("Begin Save Image (Top Stamp)")
                        success = SaveImage(Document, TiffUtilities.SaveBitmapAsStreamwithCCITT4Compression_AsyncSafe(stmp))
                        loglist.Add("Save Image Complete (Top Stamp)")
                    End If
                Catch ex As Exception
                    ' Any failure while stamping or saving makes the method return False; each
                    ' bitmap is disposed in its own Finally, innermost first.
                    success = False
                    loglist.Add("ERROR in ImprintImage: " & ex.Message)
                Finally
                    TiffUtilities.DisposeBitmap(stmp)
                    stmp = Nothing
                End Try
            Catch ex As Exception
                success = False
                loglist.Add("ERROR in ImprintImage: " & ex.Message)
            Finally
                TiffUtilities.DisposeBitmap(bitmap)
                bitmap = Nothing
            End Try

            Return success

        End If


    End Function

    ''' <summary>
    ''' Applies every endorsement to every eligible page and chains the results: through the ByRef
    ''' arrays, StampDocument feeds each stamp's output in as the next stamp's input, so the final
    ''' stampedImageBytes holds all stamps. The image is saved only if at least one stamp was drawn;
    ''' otherwise the method returns False.
    ''' </summary>
    Private Function ApplyEndorsements() As Boolean
        Dim success As Boolean = False
        Dim stamper As New FENRIZA.Shared.ImageManipulation.AnnotateStamp
        Dim stampedImageBytes() As Byte = Nothing
        Dim imageBytesToStamp() As Byte = Nothing

        If currentDocumentEndorsements IsNot Nothing AndAlso Endorsements IsNot Nothing Then
            For i As Integer = 0 To Endorsements.Count - 1
                Dim endorsement As cEndorsement = Endorsements(i)
                ' Skips first-page-only endorsements on documents that are not the first page.
                ' Traced cases: PDFPage 0 with PageSequence 3 skips; PDFPage 0 with PageSequence 1
                ' continues; PDFPage 2 skips through the second test; PDFPage 1 continues.
                If endorsement.StampFirstPageOnly AndAlso (Not (Document.PageSequence = 1 OrElse Document.PDFPage > 0) OrElse (Document.PDFPage > 0 AndAlso Not Document.PDFPage = 1)) Then
                    Continue For
                End If
                ' Pages run from 1 to PDFPageCount; a count of zero or less runs no iteration, so
                ' nothing is stamped for that endorsement.
                For page As Integer = 1 To Document.PDFPageCount
                    If endorsement.StampFirstPageOnly AndAlso page > 1 Then
                        Exit For
                    End If
                    ' With PDFPage set, every page number that differs from it is skipped.
                    ' For example, PDFPage = 2 stamps page 2 only.
                    If Document.PDFPage > 0 AndAlso Not Document.PDFPage = page Then
                        Continue For
                    End If
                    ' i is passed so StampDocument can take the matching preformatted text.
                    StampDocument(stamper, stampedImageBytes, imageBytesToStamp, i, endorsement, page)
                Next
            Next
        End If

        ' Non-PDF output is re-encoded by SaveSourceStreamAsStreamWithCompression_AsyncSafe before
        ' saving; PDF output is saved as it is.
        If stampedImageBytes IsNot Nothing Then
            Using imgStream As System.IO.MemoryStream = New System.IO.MemoryStream(stampedImageBytes)
                If Document.eDocumentExtension <> eImageType.PDF Then
                    success = SaveImage(Document, TiffUtilities.SaveSourceStreamAsStreamWithCompression_AsyncSafe(imgStream, RetainReceivedImageFormat))
                Else
                    success = SaveImage(Document, imgStream)
                End If
            End Using
        End If

        Return success

    End Function

    ''' <summary>
    ''' Stamps one endorsement on one page, unless the constructor's snapshot already holds a
    ''' document endorsement with the same EndorsementID and page, so stamps already recorded are
    ''' not drawn twice. It then records a database row for the new stamp. An exception from the
    ''' signature query, the stamper or the insert propagates up to ImprintImage, so the image is
    ''' not saved, although rows inserted for earlier pages remain.
    ''' </summary>
    Private Sub StampDocument(ByVal aStmp As FENRIZA.Shared.ImageManipulation.AnnotateStamp, ByRef stampedBytes() As Byte, ByRef bytesToStamp() As Byte, ByVal i As Integer, ByVal endorsement As cEndorsement, ByVal page As Integer)
        Dim documentEndorsement As cDocumentEndorsement = currentDocumentEndorsements.Where(Function(x) x.EndorsementID = endorsement.EndorsementID AndAlso page = x.Page).FirstOrDefault
        If documentEndorsement Is Nothing Then
            ' Drops the previous input; Array.Resize gives the variable a new empty array, and the
            ' next line sets it to Nothing.
            If bytesToStamp IsNot Nothing Then
                Array.Resize(bytesToStamp, 0)
                bytesToStamp = Nothing
            End If
            If stampedBytes IsNot Nothing Then
                ' stampedBytes already holds the earlier stamps, so the new stamp is layered on
                ' top of them; only the first stamp starts from the source image.
                bytesToStamp = stampedBytes
            Else
                If TypeOf Document.ImageToImprint Is System.IO.MemoryStream Then
                    bytesToStamp = CType(Document.ImageToImprint, System.IO.MemoryStream).ToArray
                Else
                    Using imgStream As System.IO.MemoryStream = cDocument.CreateMemoryStream(Document.ImageToImprint)
                        bytesToStamp = imgStream.ToArray
                    End Using
                End If
            End If
            ' formattedEndorsementTexts(i) matches this endorsement because the constructor built
            ' both lists in the same order.
            Dim settings As SortedList(Of String, String) = endorsement.GetEndorsementSettings(formattedEndorsementTexts(i), RetainReceivedImageFormat)

            ' IsPDF and PDFPage are set or overwritten, so the stamper always gets this document's
            ' type and the current page, whatever the stored settings hold.
            If settings.ContainsKey("IsPDF") Then
                settings("IsPDF") = (Document.eDocumentExtension = eImageType.PDF).ToString
            Else
                settings.Add("IsPDF", (Document.eDocumentExtension = eImageType.PDF).ToString)
            End If
            If settings.ContainsKey("PDFPage") Then
                settings("PDFPage") = page.ToString
            Else
                settings.Add("PDFPage", page.ToString)
            End If

            ' Unlike the keys above, this one is added with Add, which on a SortedList throws
            ' ArgumentException when the key already exists, so GetEndorsementSettings must not
            ' return it.
            If endorsement.FieldExists("StampFirstPageOnly") Then
                settings.Add("ImprintStampFirstPageOnly", endorsement.StampFirstPageOnly.ToString)
            Else
                settings.Add("ImprintStampFirstPageOnly", Me.ImprintStampFirstPageOnly.ToString)
            End If

            ' A positive party ID fetches that party's SignatureFile blob for the stamper; TryCast
            ' gives Nothing when the column is NULL or no row matches.
            If endorsement.AnnotationImagePartyID > 0 Then
                Dim partImageBytes() As Byte = Nothing
                Dim sig As String = "SELECT SignatureFile FROM tblParty WITH(NOLOCK) WHERE PartyID = @PartyID"
                Using connection As New SqlClient.SqlConnection(Me.ConnectionString)
                    connection.Open()

                    Using cmd As New SqlClient.SqlCommand(sig, connection)
                        cmd.CommandType = CommandType.Text
                        cmd.Parameters.AddWithValue("@PartyID", endorsement.AnnotationImagePartyID)
                        partImageBytes = TryCast(cmd.ExecuteScalar, Byte())
                    End Using

                    connection.Close()
                End Using
                stampedBytes = aStmp.Stamp(bytesToStamp, settings, partImageBytes)
            Else
                stampedBytes = aStmp.Stamp(bytesToStamp, settings)
            End If

            ' For PDFs the saved text goes through ReplaceAnnotationPageNumbers with this page and
            ' the page count read from Document.DocumentBytes, and the page is stored with it.
            ' Other formats store the preformatted text with page 0.
            If Document.eDocumentExtension = eImageType.PDF Then
                Dim pageCount As Integer = FENRIZA.Shared.ImageManipulation.PDFHelper.GetPageCount(Me.Document.DocumentBytes)
                SaveDocumentEndorsement(Document, endorsement, FENRIZA.Shared.ImageManipulation.Annotation.ReplaceAnnotationPageNumbers(formattedEndorsementTexts(i), page, pageCount), page)
            Else
                SaveDocumentEndorsement(Document, endorsement, formattedEndorsementTexts(i))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes stamps recorded as document endorsements, but only when the source image is a
    ''' MemoryStream; otherwise nothing happens and False is returned. Pages are visited in
    ''' ascending order, and within a page the newest DocumentEndorsementID comes first. Each
    ''' removal works on the previous removal's output. Only entries with AddWhiteSpace are handled;
    ''' the others stay stamped and recorded.
    ''' </summary>
    Private Function RemoveEndorsements() As Boolean
        Dim success As Boolean = False
        If Document.DocumentEndorsements IsNot Nothing AndAlso Document.DocumentEndorsements.Count > 0 Then
            Dim stamper As New FENRIZA.Shared.ImageManipulation.AnnotateStamp
            Dim stampedImageBytes() As Byte = Nothing
            Dim imageBytesToStamp() As Byte = Nothing
            If Document.ImageToImprint IsNot Nothing AndAlso TypeOf Document.ImageToImprint Is System.IO.MemoryStream Then

                imageBytesToStamp = CType(Document.ImageToImprint, System.IO.MemoryStream).ToArray

                ' Sorted separate copy: the loop deletes entries from
                ' Document.DocumentEndorsements, so it must iterate over this list instead of that
                ' collection.
                Dim endorsementsToRemove As List(Of cDocumentEndorsement) = Document.DocumentEndorsements.OrderByDescending(Function(x) x.DocumentEndorsementID).ToList
                For page As Integer = 1 To Document.PDFPageCount
                    For Each item As cDocumentEndorsement In endorsementsToRemove.Where(Function(x) x.Page = page)
                        If item.AddWhiteSpace Then
                            Dim bytesToRemoveStamp() As Byte = Nothing
                            ' The first removal starts from the original bytes, and later removals
                            ' start from the previous result.
                            If stampedImageBytes IsNot Nothing Then
                                bytesToRemoveStamp = stampedImageBytes
                            Else
                                bytesToRemoveStamp = imageBytesToStamp
                            End If
                            ' IsPDF, PDFPage and YLoc are forced from the document and the stored
                            ' row, so the stamper gets the page and vertical position recorded
                            ' when the stamp was applied.
                            Dim s As SortedList(Of String, String) = item.EndorsementSettings
                            If s.ContainsKey("IsPDF") Then
                                s("IsPDF") = (Document.eDocumentExtension = eImageType.PDF).ToString
                            Else
                                s.Add("IsPDF", (Document.eDocumentExtension = eImageType.PDF).ToString)
                            End If
                            If s.ContainsKey("PDFPage") Then
                                s("PDFPage") = item.Page.ToString
                            Else
                                s.Add("PDFPage", item.Page.ToString)
                            End If
                            If s.ContainsKey("YLoc") Then
                                s("YLoc") = item.YLoc.ToString
                            Else
                                s.Add("YLoc", item.YLoc.ToString)
                            End If

                            ' Reads the endorsement's AnnotationImagePartyID, with ISNULL turning
                            ' NULL into 0. When no row exists, ExecuteScalar returns Nothing,
                            ' Convert.ToString gives an empty string and TryParse leaves the ID at
                            ' 0, so no signature image is used.
                            Dim endorsementPartyID As Integer = 0
                            If item.EndorsementID > 0 Then
                                Using connection As New SqlClient.SqlConnection(Me.ConnectionString)
                                    connection.Open()
                                    Dim getPartyID As String = "SELECT ISNULL(AnnotationImagePartyID,0) as AnnotationPartyID from tblEndorsement WHERE EndorsementId = @EndorsementId"
                                    Using cmd As New SqlClient.SqlCommand(getPartyID, connection)
                                        cmd.Parameters.AddWithValue("@EndorsementId", item.EndorsementID)
                                        Integer.TryParse(Convert.ToString(cmd.ExecuteScalar), endorsementPartyID)
                                    End Using
                                End Using
                            End If

                            ' Kept so that a failed database delete can restore the bytes from
                            ' before this removal. Example: if the first item's delete fails, this
                            ' is Nothing, stampedImageBytes goes back to Nothing, and the next
                            ' item starts from the original bytes again.
                            Dim bytesBeforeRemoval() As Byte = stampedImageBytes
                            If endorsementPartyID > 0 Then
                                Dim partImageBytes() As Byte = Nothing
                                Dim sig As String = "SELECT SignatureFile FROM tblParty WITH(NOLOCK) WHERE PartyID = @PartyID"
                                Using connection As New SqlClient.SqlConnection(Me.ConnectionString)
                                    connection.Open()

                                    Using cmd As New SqlClient.SqlCommand(sig, connection)
                                        cmd.CommandType = CommandType.Text
                                        cmd.Parameters.AddWithValue("@PartyID", endorsementPartyID)
                                        partImageBytes = TryCast(cmd.ExecuteScalar, Byte())
                                    End Using

                                    connection.Close()
                                End Using
                                ' RemoveStamp receives the settings with the stored position and,
                                ' when the endorsement has a party, that party's signature image.
                                stampedImageBytes = stamper.RemoveStamp(bytesToRemoveStamp, s, partImageBytes)
                            Else
                                stampedImageBytes = stamper.RemoveStamp(bytesToRemoveStamp, s, Nothing)
                            End If
                            ' The in-memory entry and the database row are deleted before the
                            ' image is saved. A failed save afterwards leaves them deleted.
                            ' If the database row cannot be deleted, the stamp and the
                            ' in-memory entry are kept.
                            Try
                                DeleteDocumentEndorsement(item.DocumentEndorsementID)
                                Document.DocumentEndorsements.Remove(item.DocumentEndorsementID)
                            Catch ex As Exception
                                loglist.Add("Error deleting DocumentEndorsement record " & ex.Message)
                                stampedImageBytes = bytesBeforeRemoval
                            End Try
                        End If
                    Next
                Next
            End If

            ' The image is saved only if at least one removal kept its result; otherwise the
            ' method returns False. Non-PDF bytes are re-encoded first, as in ApplyEndorsements.
            If stampedImageBytes IsNot Nothing Then
                Using imgStream As System.IO.MemoryStream = New System.IO.MemoryStream(stampedImageBytes)
                    If Document.eDocumentExtension <> eImageType.PDF Then
                        success = SaveImage(Document, TiffUtilities.SaveSourceStreamAsStreamWithCompression_AsyncSafe(imgStream, RetainReceivedImageFormat))
                    Else
                        success = SaveImage(Document, imgStream)
                    End If
                End Using
            End If

        End If

        Return success
    End Function

    ''' <summary>
    ''' Errors from the procedure are rethrown to RemoveEndorsements, which keeps that stamp and
    ''' carries on with the next item.
    ''' </summary>
    Private Sub DeleteDocumentEndorsement(ByVal id As Integer)
        ' Each call opens its own connection, so every row deletion is committed on its own, apart
        ' from the later image save.
        Using cn As New SqlClient.SqlConnection(Me.ConnectionString)
            cn.Open()
            Using cmd As New SqlClient.SqlCommand("spDeleteDocumentEndorsement", cn)
                Try
                    cmd.CommandType = CommandType.StoredProcedure

                    Dim p As DbParameter
                    p = cmd.CreateParameter
                    With p
                        .Value = id
                        .ParameterName = "DocumentEndorsementID"
                        .DbType = DbType.Int32
                    End With
                    cmd.Parameters.Add(p)

                    If Not cmd.Connection.State = ConnectionState.Open Then
                        cmd.Connection.Open()
                    End If

                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw
                End Try
            End Using
        End Using
    End Sub


    ''' <summary>
    ''' Inserts one document endorsement row through spInsertDocumentEndorsement. It copies the
    ''' endorsement's position, font, colour, direction, whitespace, dimension, side and sequence
    ''' fields, with the current user as both creator and modifier. The Page parameter is sent only
    ''' when StoredPdfA is set, so page is otherwise ignored. Errors are logged and rethrown to the
    ''' caller.
    ''' </summary>
    Private Function SaveDocumentEndorsement(ByVal d As cDocument, ByVal e As cEndorsement, s As String, Optional ByVal page As Integer = 0) As Boolean
        Using cn As New SqlClient.SqlConnection(Me.ConnectionString)
            cn.Open()
            Using cmd As New SqlClient.SqlCommand("spInsertDocumentEndorsement", cn)
                Try
                    cmd.CommandType = CommandType.StoredProcedure

                    Dim p As DbParameter

                    p = cmd.CreateParameter
                    With p
                        .Value = d.DocumentID
                        .ParameterName = "DocumentID"
                        .DbType = DbType.Int32
                    End With
                    cmd.Parameters.Add(p)

                    p = cmd.CreateParameter
                    With p
                        .Value = e.EndorsementID
                        .ParameterName = "EndorsementID"
                        .DbType = DbType.Int32
                    End With
                    cmd.Parameters.Add(p)

                    p = cmd.CreateParameter
                    With p
                        .Value = s
                        .ParameterName = "EndorsementText"
                        .DbType = DbType.String
                    End With
                    cmd.Parameters.Add(p)

                    p = cmd.CreateParameter
                    With p
                        .Value = Me.CurrentUserID
                        .ParameterName = "CreateByUserID"
                        .DbType = DbType.Int32
                    End With
                    cmd.Parameters.Add(p)

                    p = cmd.CreateParameter
                    With p
                        .Value = Me.CurrentUserID
                        .ParameterName = "ModifyByUserID"
                        .DbType = DbType.Int32
                    End With
                    cmd.Parameters.Add(p)


                    p = cmd.CreateParameter
                    With p
                        .Value = e.XLoc
                        .ParameterName = "XLoc"
                        .DbType = DbType.Int32
                    End With
                    cmd.Parameters.Add(p)

                    p = cmd.CreateParameter
                    With p
                        .Value = e.YLoc
                        .ParameterName = "YLoc"
                        .DbType = DbType.Int32
                    End With
                    cmd.Parameters.Add(p)

                    p = cmd.CreateParameter
                    With p
                        .Value = e.FontSize
                        .ParameterName = "FontSize"
                        .DbType = DbType.Int32
                    End With
                    cmd.Parameters.Add(p)

                    p = cmd.CreateParameter
                    With p
                        .Value = e.FontName
                        .ParameterName = "FontName"
                        .DbType = DbType.String
                    End With
                    cmd.Parameters.Add(p)

                    p = cmd.CreateParameter
                    With p
                        .Value = e.TextColor
                        .ParameterName = "TextColor"
                        .DbType = DbType.String
                    End With
                    cmd.Parameters.Add(p)

                    p = cmd.CreateParameter
                    With p
                        .Value = e.AnnotationTextDirection
                        .ParameterName = "AnnotationTextDirection"
                        .DbType = DbType.String
                    End With
                    cmd.Parameters.Add(p)

                    p = cmd.CreateParameter
                    With p
                        .Value = e.AddWhiteSpace
                        .ParameterName = "AddWhiteSpace"
                        .DbType = DbType.Boolean
                    End With
                    cmd.Parameters.Add(p)

                    p = cmd.CreateParameter
                    With p
                        .Value = e.PreserveOriginalImageDimensions
                        .ParameterName = "PreserveOriginalImageDimensions"
                        .DbType = DbType.Boolean
                    End With
                    cmd.Parameters.Add(p)

                    p = cmd.CreateParameter
                    With p
                        .Value = e.PageSideToApplyAnnotation
                        .ParameterName = "PageSideToApplyAnnotation"
                        .DbType = DbType.String
                    End With
                    cmd.Parameters.Add(p)

                    p = cmd.CreateParameter
                    With p
                        .Value = e.SequenceNumber
                        .ParameterName = "SequenceNumber"
                        .DbType = DbType.Int32
                    End With
                    cmd.Parameters.Add(p)


                    If StoredPdfA Then
                        p = cmd.CreateParameter
                        With p
                            .Value = page
                            .ParameterName = "Page"
                            .DbType = DbType.Int32
                        End With
                        cmd.Parameters.Add(p)
                    End If

                    If Not cmd.Connection.State = ConnectionState.Open Then
                        cmd.Connection.Open()
                    End If

                    cmd.ExecuteNonQuery()

                Catch ex As Exception
                    loglist.Add("Error saving DocumentEndorsement record " & ex.Message)
                    Throw
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Writes the bytes to their storage target and, on success, updates the document's in-memory
    ''' fields. Every caller here passes Document, which is also the object checked for read-only.
    ''' Order: SetImagePath sets the paths, the bytes go to the web service, the disk or the
    ''' database, then the document fields are updated. Returns False for a read-only document, a
    ''' Nothing stream or any failure.
    ''' </summary>
    Private Function SaveImage(ByVal doc As cDocument, ByVal mem As MemoryStream) As Boolean

        If Document.BaseObjectReadOnly Then
            loglist.Add("Document is readonly")
            Return False
        End If

        Dim documentExt As String = String.Empty
        Dim success As Boolean = True
        Dim fileName As String = String.Empty

        Try

            If mem Is Nothing Then
                loglist.Add("Memory Stream To Save is nothing")
                Return False
            End If

            ' Must run before the save, because the web service and file branches read the path
            ' fields it sets. Its errors are only logged, so the save goes ahead with whatever
            ' paths the document held before.
            SetImagePath(doc)

            Dim destination As eStorageType = eStorageType.NotSet

            If StoreImagesInDB Then
                destination = eStorageType.InDB
            Else
                destination = eStorageType.File
            End If

            Select Case destination
                Case eStorageType.File

                    If DesktopUseImageWebService Then
                        loglist.Add("Begin save using web service")
                        Try
                            ' DocumentBytes is set before the service call and is kept even if the
                            ' call fails.
                            doc.DocumentBytes = mem.ToArray()
                            Using ws As New wsImage(ImageWebServiceEndPoint)

                                ws.Proxy = GetWebProxy()

                                ' Original images use the original extension, share and path; any
                                ' other access type uses the current ones.
                                If doc.ImageAccessType = eImageAccessType.Original Then
                                    success = ws.SaveImage_v2_2(doc.ID, doc.DocumentBytes, doc.OriginalDocumentExtension, doc.OriginalDocumentShare, doc.OriginalDocumentPath, OverwriteImage)
                                Else
                                    success = ws.SaveImage_v2_2(doc.ID, doc.DocumentBytes, doc.DocumentExtension, doc.DocumentShare, doc.DocumentPath, OverwriteImage)
                                End If

                                loglist.Add("Finish save using web service")
                            End Using
                        Catch ex As Exception
                            success = False
                            loglist.Add("ERROR in SaveImage: " & ex.Message)

                        End Try
                    Else
                        loglist.Add("Begin save direct file system")
                        Try
                            Dim fileDeleted As Boolean = True
                            Dim fileDeleteCount As Integer = 0
                            ' Delete retries: one first attempt, then up to six more while
                            ' fileDeleted stays True, 100 ms apart (fileDeleteCount 1 through 6).
                            ' Errors are swallowed, and the File.Exists check below decides the
                            ' outcome.
                            If File.Exists(doc.DocumentFullPath) Then
                                If OverwriteImage Then
                                    loglist.Add("Delete existing File")
                                    Try
                                        File.Delete(doc.DocumentFullPath)
                                    Catch
                                        fileDeleted = True
                                        While fileDeleted AndAlso Not fileDeleteCount > 5
                                            System.Threading.Thread.Sleep(100)
                                            fileDeleteCount += 1
                                            loglist.Add("Delete existing File retry " & fileDeleteCount)
                                            Try
                                                File.Delete(doc.DocumentFullPath)
                                                fileDeleted = False
                                            Catch

                                            End Try
                                        End While
                                    End Try
                                End If
                            End If


                            ' Example: an existing file with OverwriteImage False is never
                            ' deleted, so this test fails and the save returns False with "Could
                            ' not delete existing file".
                            If Not File.Exists(doc.DocumentFullPath) Then

                                Try
                                    loglist.Add("Begin write new file")

                                    ' Creates any missing folders of the target path before
                                    ' writing.
                                    cGlobal.MakeDirectories(doc.DocumentFullPath)

                                    doc.DocumentBytes = mem.ToArray()
                                    Dim failed As Boolean = True
                                    Dim count As Integer = 0

                                    ' Empty output is never written and counts as a failure. Each
                                    ' write attempt waits 100 ms first, and count values 0 through
                                    ' 5 pass the test, so there are at most six tries before
                                    ' success becomes False.
                                    If doc.DocumentBytes.Length > 0 Then
                                        While failed AndAlso count <= 5
                                            System.Threading.Thread.Sleep(100)
                                            count += 1
                                            loglist.Add("Save try " & count)
                                            Try
                                                File.WriteAllBytes(doc.DocumentFullPath, doc.DocumentBytes)
                                                failed = False
                                            Catch ex As Exception

                                            End Try
                                        End While

                                        success = Not failed
                                    Else
                                        success = False
                                    End If
                                Catch ex As Exception
                                    loglist.Add("ERROR in SaveImage: " & ex.Message)
                                    success = False
                                End Try
                            Else
                                loglist.Add("Could not delete existing file")
                                success = False
                            End If
                        Catch ex As Exception
                            success = False
                            loglist.Add("ERROR in SaveImage: " & ex.Message)
                        End Try

                    End If
                Case eStorageType.InDB

                    Try

                        loglist.Add("Begin save in DB")

                        doc.DocumentBytes = mem.ToArray()

                        Using cn As New SqlClient.SqlConnection(Me.ConnectionString)
                            cn.Open()



                            Dim builder As New System.Text.StringBuilder
                            builder.AppendLine("UPDATE tblDocument SET")
                            ' The blob column comes from cDocument.BlobField for the access type,
                            ' while the image and the ID are parameters. Success needs at least
                            ' one updated row, so an unknown DocumentID gives False.
                            builder.AppendLine(String.Format("{0} = @image WHERE DocumentID = @DocumentID", cDocument.BlobField(doc.ImageAccessType)))
                            With builder
                                Using cmd As New SqlClient.SqlCommand(.ToString, cn)
                                    Dim p As New SqlClient.SqlParameter("@image", DbType.Binary)
                                    p.Value = doc.DocumentBytes
                                    p.Size = doc.DocumentBytes.Length
                                    cmd.Parameters.Add(p)
                                    cmd.Parameters.AddWithValue("@DocumentID", doc.DocumentID)
                                    Dim i As Integer = cmd.ExecuteNonQuery
                                    success = (i > 0)
                                End Using
                            End With

                        End Using

                    Catch ex As Exception
                        success = False
                        loglist.Add("ERROR in SaveImage: " & ex.Message)
                    End Try
            End Select

            If success Then
                ' After a PDF/A save, the page count is read back from the bytes just written.
                If doc.eDocumentExtension = eImageType.PDF AndAlso StoredPdfA Then
                    doc.Conformance = "PDFA"
                    doc.PageCount = FENRIZA.Shared.ImageManipulation.PDFHelper.GetPageCount(doc.DocumentBytes)
                End If
                loglist.Add("Save success")
                Try
                    ' The suppression flag is switched off again in the Finally even if one of the
                    ' setters throws.
                    doc.SuppressDirtyButAllowFieldChangedCollectionToBeModified = True
                    doc.SetCurrentStorageType(destination)
                    ' Non-PDF output is always recorded with the tif extension.
                    If Not Document.eDocumentExtension = eImageType.PDF Then
                        doc.DocumentExtension = "tif"
                    End If
                    doc.ImageStamped = True
                Finally
                    doc.SuppressDirtyButAllowFieldChangedCollectionToBeModified = False
                End Try
            Else
                loglist.Add("Save Failed")
            End If

            Return success


        Catch ex As Exception
            success = False
            loglist.Add("ERROR in SaveImage: " & ex.Message)
        Finally
            If fileName.Length > 0 Then
                Try
                    File.Delete(fileName)
                Catch

                End Try
            End If
        End Try

    End Function

    ''' <summary>
    ''' Updates the document row's modifier, modify date, extension, paths and ImageStamped flag in
    ''' one UPDATE. Nothing values are sent as empty strings and the flag as 1 or 0; any error is
    ''' swallowed.
    ''' </summary>
    Private Sub SaveDocRecord(ByVal doc As cDocument)
        Try
            Dim Sql As New System.Text.StringBuilder
            Sql.AppendLine("UPDATE tblDocument")
            Sql.AppendLine("SET")
            Sql.AppendLine(Chr(9) & "ModifyByUserID = @ModifyByUserID")
            Sql.AppendLine(Chr(9) & ",ModifyDate = GETDATE()")
            Sql.AppendLine(Chr(9) & ",DocumentExtension = @DocumentExtension")
            Sql.AppendLine(Chr(9) & ",OriginalDocumentPath = @OriginalDocumentPath")
            Sql.AppendLine(Chr(9) & ",OriginalDocumentShare = @OriginalDocumentShare")
            Sql.AppendLine(Chr(9) & ",DocumentPath = @DocumentPath")
            Sql.AppendLine(Chr(9) & ",DocumentShare = @DocumentShare")
            Sql.AppendLine(Chr(9) & ",ImageStamped = @ImageStamped")
            Sql.AppendLine("WHERE")
            Sql.AppendLine(Chr(9) & "DocumentID = @DocumentID")
            Sql.AppendLine("")

            Dim s As String = String.Empty
            s = Sql.ToString

            Using cn As New SqlClient.SqlConnection(Me.ConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(s, cn)
                    cmd.Parameters.AddWithValue("@ModifyByUserID", CurrentUserID)
                    cmd.Parameters.AddWithValue("@DocumentExtension", If(doc.DocumentExtension, String.Empty))
                    cmd.Parameters.AddWithValue("@OriginalDocumentPath", If(doc.OriginalDocumentPath, String.Empty))
                    cmd.Parameters.AddWithValue("@OriginalDocumentShare", If(doc.OriginalDocumentShare, String.Empty))
                    cmd.Parameters.AddWithValue("@DocumentPath", If(doc.DocumentPath, String.Empty))
                    cmd.Parameters.AddWithValue("@DocumentShare", If(doc.DocumentShare, String.Empty))
                    cmd.Parameters.AddWithValue("@ImageStamped", If(doc.ImageStamped, 1, 0))
                    cmd.Parameters.AddWithValue("@DocumentID", doc.DocumentID)
                    cmd.ExecuteNonQuery()
                End Using

            End Using

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' For file storage, calls the SetImagePath procedure to get the share (ImageUNC) and the file
    ''' name, and stores them in the original or current path fields depending on ImageAccessType.
    ''' The access type is sent as an empty string for Current and as "ORIGINAL" otherwise. Errors
    ''' are logged by the inner and the outer handler, then swallowed.
    ''' </summary>
    Private Sub SetImagePath(ByVal doc As cDocument)
        Try

            Dim destination As eStorageType = eStorageType.NotSet
            If StoreImagesInDB Then
                destination = eStorageType.InDB
            Else
                destination = eStorageType.File
            End If

            If destination = eStorageType.File Then
                loglist.Add("StorageType: File System")

                Using cn As New SqlClient.SqlConnection(Me.ConnectionString)
                    cn.Open()

                    Using cmd As New SqlClient.SqlCommand("SetImagePath", cn)
                        Try
                            cmd.CommandType = CommandType.StoredProcedure

                            Dim p As DbParameter
                            p = cmd.CreateParameter
                            With p
                                .Value = doc.SourceTableName
                                .ParameterName = "SourceTableName"
                                .DbType = DbType.String
                            End With
                            cmd.Parameters.Add(p)

                            p = cmd.CreateParameter
                            With p
                                .Value = doc.SourceTableID
                                .ParameterName = "SourceTableID"
                                .DbType = DbType.Int32
                            End With
                            cmd.Parameters.Add(p)

                            p = cmd.CreateParameter
                            With p
                                If doc.ImageAccessType = eImageAccessType.Current Then
                                    .Value = ""
                                Else
                                    .Value = "ORIGINAL"
                                End If
                                .ParameterName = "ImageAccessType"
                                .DbType = DbType.String
                            End With
                            cmd.Parameters.Add(p)

                            p = cmd.CreateParameter
                            With p
                                .Value = doc.DocumentID
                                .ParameterName = "DocumentID"
                                .DbType = DbType.Int32
                            End With
                            cmd.Parameters.Add(p)

                            p = cmd.CreateParameter
                            With p
                                .Value = doc.DocumentExtension
                                .ParameterName = "DocumentExtension"
                                .DbType = DbType.String
                            End With
                            cmd.Parameters.Add(p)

                            p = cmd.CreateParameter
                            With p
                                .Value = doc.PageSequence
                                .ParameterName = "PageNumber"
                                .DbType = DbType.Int32
                            End With
                            cmd.Parameters.Add(p)

                            ' Output string parameters need a Size; 2500 characters is the room
                            ' reserved for the returned share and file name.
                            p = cmd.CreateParameter
                            With p
                                .ParameterName = "ImageUNC"
                                .DbType = DbType.String
                                .Direction = ParameterDirection.Output
                                .Size = 2500
                            End With
                            cmd.Parameters.Add(p)

                            p = cmd.CreateParameter
                            With p
                                .ParameterName = "FileName"
                                .DbType = DbType.String
                                .Direction = ParameterDirection.Output
                                .Size = 2500
                            End With
                            cmd.Parameters.Add(p)

                            If Not cmd.Connection.State = ConnectionState.Open Then
                                cmd.Connection.Open()
                            End If

                            cmd.ExecuteNonQuery()

                            If doc.ImageAccessType = eImageAccessType.Original Then
                                doc.OriginalDocumentPath = cmd.Parameters("FileName").Value.ToString
                                doc.OriginalDocumentShare = cmd.Parameters("ImageUNC").Value.ToString
                            Else
                                doc.DocumentPath = cmd.Parameters("FileName").Value.ToString
                                doc.DocumentShare = cmd.Parameters("ImageUNC").Value.ToString
                            End If

                        Catch ex As Exception
                            loglist.Add("ERROR in GetImagePath_1: " & ex.ToString)
                            Throw
                        End Try

                    End Using
                End Using
            Else
                ' Database storage has no file path, so the marker "blob" is stored in
                ' DocumentPath.
                doc.DocumentPath = "blob"
            End If

        Catch ex As Exception
            loglist.Add("ERROR in SetImagePath_2: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Proxy for the image web service that sends the process's default credentials.
    ''' </summary>
    Private Function GetWebProxy() As System.Net.WebProxy
        Dim proxy As New System.Net.WebProxy()
        proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
        proxy.UseDefaultCredentials = True

        Return proxy
    End Function

    ''' <summary>
    ''' Order matters here. CheckForLogging reads Document.DocumentID, so it runs before Document is
    ''' cleared. The log list is then written out, cleared and set to Nothing, so Dispose must come
    ''' only after the work has finished, since any later loglist.Add would throw
    ''' NullReferenceException.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IPTGBackGroundWorker.Dispose
        CheckForLogging()
        If writer IsNot Nothing Then
            For y As Integer = 0 To loglist.Count - 1
                writer.WriteLine(loglist(y))
            Next
            writer.Dispose()
            writer = Nothing
        End If
        loglist.Clear()
        loglist = Nothing

        Document = Nothing
        Globals = Nothing
        GUID = Nothing

        RemoveHandler DoWork, AddressOf ImprintImage
        RemoveHandler RunWorkerCompleted, AddressOf HandleWorkCompleted

        MyBase.Dispose()
    End Sub

    Private Sub CheckForLogging()
        ' Logging is switched on only by a StampLogging folder under the application base
        ' directory; nothing in the class creates that folder.
        Dim p As String = AppDomain.CurrentDomain.BaseDirectory & "StampLogging"
        If Directory.Exists(p) Then
            Dim d As Date = Date.Now
            ' Names follow the zero-padded pattern YYYYMMDD_HH.MM.SS.mmm_DocumentID.txt, so the
            ' logs sort by time; the leading backslash joins the name onto the folder path.
            Dim logFilePath As String = String.Format("\{0}{1}{2}_{3}.{4}.{5}.{6}_{7}.txt", d.Year.ToString("0000"), d.Month.ToString("00"), d.Day.ToString("00"), d.Hour.ToString("00"), d.Minute.ToString("00"), d.Second.ToString("00"), d.Millisecond.ToString("000"), Document.DocumentID)
            ' Opens in append mode, so a repeated name adds to the existing file instead of
            ' replacing it.
            writer = New IO.StreamWriter(p + logFilePath, True)
        End If
    End Sub

End Class
