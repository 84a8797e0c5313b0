' Runs on a BackgroundWorker thread to stamp a document image with a top imprint and an optional
' bottom imprint, then stores the result. The constructor hooks ImprintImage to DoWork and
' HandleWorkCompleted to RunWorkerCompleted, and the latter raises the interface's completion
' event with this worker's GUID. ImprintImage builds a working TIFF stream, either a formatted
' copy of the original or a copy of the document's current stream, applies the stamps and passes
' the encoded bitmap to SaveImage. SaveImage asks SetImagePath for a destination, then writes
' through the image web service, straight to disk or into a database column, and updates the
' document's fields on success. Progress and error lines collect in loglist and reach a
' timestamped file only in Dispose, and only when a StampLogging folder exists in the
' application's base directory.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports ElvaRo
Imports System.Text
Imports FENRIZA.Shared.ImageManipulation

Public Class ImprintImageBackgroundWorker
    Inherits BackgroundWorker
    Implements IPTGBackGroundWorker

    Dim counter As Integer = 0
    ''' <summary>
    ''' Stays Nothing until CheckForLogging opens it, and Dispose closes it again, so log output
    ''' depends on that call order.
    ''' </summary>
    Dim writer As StreamWriter = Nothing
    ''' <summary>
    ''' Collects every progress and error message in memory during the work. Nothing is written
    ''' until Log or Dispose runs with an open writer.
    ''' </summary>
    Dim loglist As New List(Of String)


    ''' <summary>
    ''' Private because it only serves the interface event WorkIsCompleted. Listeners get this
    ''' worker's GUID so they can tell which of several workers has finished.
    ''' </summary>
    Private Event WorkCompleted(ByVal ID As Guid, ByVal e As System.EventArgs) Implements FENRIZA.Court.Business.IPTGBackGroundWorker.WorkIsCompleted
    ''' <summary>
    ''' Only wires up the handlers and stores the arguments. ConnectionString,
    ''' ImageWebServiceEndPoint, StoreImagesInDB and DesktopUseImageWebService must be set by the
    ''' caller before RunWorkerAsync. SetImagePath and the database save both open connections with
    ''' ConnectionString.
    ''' </summary>
    Public Sub New(ByVal doc As Court.Business.cDocument, ByVal topSet As ElvaRo.TiffUtilities.StampSettings, ByVal bottomSet As ElvaRo.TiffUtilities.StampSettings, ByVal curUserID As Integer, ByVal overwrite As Boolean)
        MyBase.New()
        _Document = doc
        _CurrentUserID = curUserID
        _Top = topSet
        _Bottom = bottomSet
        ' ImprintImage runs on the worker thread and HandleWorkCompleted runs when it returns.
        ' Dispose removes both handlers again.
        AddHandler MyBase.DoWork, AddressOf Me.ImprintImage
        AddHandler MyBase.RunWorkerCompleted, AddressOf Me.HandleWorkCompleted
        _OverwriteImage = overwrite
    End Sub

    ''' <summary>
    ''' Raised whether the stamping succeeded or not. Callers read the result from the document's
    ''' AsyncImprintSuccessful flag, since the event carries only the GUID.
    ''' </summary>
    Private Sub HandleWorkCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        RaiseEvent WorkCompleted(Me.GUID, System.EventArgs.Empty)
    End Sub

    Private Property Document As cDocument
    Private Property Globals As cGlobal Implements FENRIZA.Court.Business.IPTGBackGroundWorker.Globals
    ''' <summary>
    ''' With these two defaults (web service on, database storage off), SaveImage sends the file
    ''' through the web service unless the caller changes them.
    ''' </summary>
    Public Property DesktopUseImageWebService As Boolean = True
    Public Property ImageWebServiceEndPoint As String = String.Empty
    Public Property StoreImagesInDB As Boolean = False
    Private Property Top As ElvaRo.TiffUtilities.StampSettings
    Private Property Bottom As ElvaRo.TiffUtilities.StampSettings
    Public Property GUID As System.Guid Implements FENRIZA.Court.Business.IPTGBackGroundWorker.GUID
    ''' <summary>
    ''' Passed to the web service call and, for direct disk writes, decides whether an existing file
    ''' may be deleted first. When it is False and the file exists, that save fails.
    ''' </summary>
    Private Property OverwriteImage As Boolean = False
    Public Property ConnectionString As String
    Private Property CurrentUserID As Integer

    ''' <summary>
    ''' Writes the whole collected log to the writer if one is open. It does not clear loglist, so
    ''' Dispose writes the same lines again.
    ''' </summary>
    Private Sub Log()
        If writer IsNot Nothing Then
            For i As Integer = 0 To loglist.Count - 1
                writer.WriteLine(loglist(i))
            Next
        End If

    End Sub
    ''' <summary>
    ''' Clears the three status flags first so a caller polling them never sees results from an
    ''' earlier run. The outer Finally always sets ImprintFinished to True, including on the early
    ''' returns. Nothing is stamped when Document.ID is zero or negative: ImprintFinished becomes
    ''' True while AsyncImprintSuccessful stays False.
    ''' </summary>
    Public Sub ImprintImage(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Try
            Document.AsyncImprintSuccessful = False
            Document.AsyncImprintProcessed = False
            Document.ImprintFinished = False

            ' Nothing to stamp. The Finally below still marks the document as finished.
            If Document.ImageToImprint Is Nothing Then
                Return
            End If

            Dim origIsTiff As Boolean = True
            ' Tells FormatOriginalImage whether the source came from the document's image stream,
            ' which the code treats as TIFF.
            If Document.ImageStreamIsNothing Then
                origIsTiff = False
            End If

            If Document.ID > 0 Then
                Dim memStream As MemoryStream = Nothing
                Dim saveSuccess As Boolean = False
                ' First-time stamping: the original is formatted once and saved as TIFF into
                ' memStream. If formatting throws, memStream stays Nothing and the fallback below
                ' builds the stream from ImageToImprint as it is.
                If Not Document.ImageStamped AndAlso Not Document.PreviouslyStamped Then
                    loglist.Add("Formatting Image")
                    Dim newImage As Drawing.Bitmap = Nothing
                    Try
                        newImage = TiffUtilities.FormatOriginalImage(Top, Bottom, Document.ImageToImprint, loglist, origIsTiff)
                        memStream = New System.IO.MemoryStream()
                        newImage.Save(memStream, System.Drawing.Imaging.ImageFormat.Tiff)
                        loglist.Add("Finished Formatting")
                    Catch ex As Exception
                        loglist.Add("ERROR in ImprintImage: " & ex.Message)
                    Finally
                        TiffUtilities.DisposeBitmap(newImage)
                        newImage = Nothing
                    End Try
                End If

                ' Whitening out an image that is already stamped takes a separate path. It
                ' reverses the formatting, saves once and always returns, so the stamping steps
                ' below never run for it.
                If Document.ImageStamped AndAlso Top.WhiteOut Then
                    Dim newImage As Drawing.Bitmap = Nothing
                    Dim newStream As System.IO.MemoryStream = Nothing
                    If TryCast(Document.ImageToImprint, System.IO.MemoryStream) Is Nothing Then
                        newStream = cDocument.CreateMemoryStream(Document.ImageToImprint)
                    Else
                        newStream = TryCast(Document.ImageToImprint, System.IO.MemoryStream)
                    End If
                    Try
                        newImage = TiffUtilities.UnFormatOriginalImage(Top, Bottom, newStream)
                        ' The reference is cleared once UnFormatOriginalImage has used the stream.
                        ' This path never disposes that stream itself, since it may be the
                        ' document's own ImageToImprint.
                        newStream = Nothing
                        saveSuccess = SaveImage(Document, TiffUtilities.SaveBitmapAsStreamwithCCITT4Compression_AsyncSafe(newImage))
                    Catch ex As Exception
                        loglist.Add("ERROR in ImprintImage: " & ex.Message)
                    Finally
                        TiffUtilities.DisposeBitmap(newImage)
                        newImage = Nothing
                    End Try

                    If saveSuccess Then
                        loglist.Add("Success = true")
                        Document.AsyncImprintSuccessful = True
                        ' SaveImage has just set ImageStamped to True, and this overrides it: with
                        ' WhiteOut set, the document ends up marked as not stamped.
                        Document.ImageStamped = Not Top.WhiteOut

                        If Document.ImageToImprint IsNot Nothing Then
                            Document.ImageToImprint.Dispose()
                            Document.ImageToImprint = Nothing
                        End If
                        loglist.Add("Disposing Image Stream")
                        Document.DisposeOfImageStream()
                        loglist.Add("Image Stream Disposed ")
                        Return
                    Else
                        loglist.Add("Failed To Stamp Image")
                        Return
                    End If
                End If

                ' Reached when the image was already stamped without WhiteOut, or when formatting
                ' failed. The stamps are then applied to a copy of the document's current stream.
                If memStream Is Nothing Then

                    Dim memImage As Object = Document.ImageToImprint
                    Dim secondStream As System.IO.MemoryStream = TryCast(memImage, System.IO.MemoryStream)

                    If secondStream Is Nothing Then
                        memStream = cDocument.CreateMemoryStream(Document.ImageToImprint)
                    Else
                        ' A MemoryStream source is copied through a temporary file into a new
                        ' MemoryStream with its own buffer. The Finally deletes the temp file even
                        ' when the read fails.
                        Dim fileName As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
                        Try
                            File.WriteAllBytes(fileName, CType(Document.ImageToImprint, System.IO.MemoryStream).ToArray())
                            memStream = New IO.MemoryStream(File.ReadAllBytes(fileName))
                        Finally
                            File.Delete(fileName)
                        End Try
                    End If
                End If


                ' Set only after the bottom-stamped image's save call returns without throwing. If
                ' anything in the bottom stage throws, TopDone stays False and the top-only image
                ' is saved instead. Example: Bottom.Enabled is True but ApplyStamp for the bottom
                ' throws, so the error is logged and flushed, and the bmpstamp with only the top
                ' imprint is saved.
                Dim TopDone As Boolean = False
                Dim bmp As Drawing.Bitmap = Nothing
                Try
                    ' The True argument is passed straight to TiffUtilities. Every intermediate
                    ' bitmap is freed in its own Finally, innermost first.
                    bmp = TiffUtilities.GetBitmapFromImageStream(memStream, True)
                    Dim bmpstamp As Drawing.Bitmap = Nothing
                    Try
                        loglist.Add("Adding Top Stamp")
                        bmpstamp = TiffUtilities.ApplyStamp(bmp, Top, False, loglist)
                        loglist.Add("Adding Top Stamp Complete")
                        ' The bottom stamp is drawn onto the already top-stamped bitmap, so the
                        ' saved image carries both imprints.
                        If Bottom.Enabled Then
                            Dim bmpstamp3 As Drawing.Bitmap = Nothing
                            Try
                                loglist.Add("Adding Bottom Stamp")
                                bmpstamp3 = TiffUtilities.ApplyStamp(bmpstamp, Bottom, False, loglist)
                                loglist.Add("Bottom Stamp Complete")

                                loglist.Add("Begin Save Image (Bottom Stamp)")
                                saveSuccess = SaveImage(Document, TiffUtilities.SaveBitmapAsStreamwithCCITT4Compression_AsyncSafe(bmpstamp3))
                                loglist.Add("Save Image Complete (Bottom Stamp)")
                                TopDone = True
                            Catch ex As Exception
                                loglist.Add("ERROR in ImprintImage: " & ex.Message)
                                Log()
                            Finally
                                TiffUtilities.DisposeBitmap(bmpstamp3)
                                bmpstamp3 = Nothing
                            End Try
                        End If
                        ' Also covers Bottom.Enabled being False, where the top-stamped bitmap is
                        ' the only one saved.
                        If Not TopDone Then
                            loglist.Add("Begin Save Image (Top Stamp)")
                            saveSuccess = SaveImage(Document, TiffUtilities.SaveBitmapAsStreamwithCCITT4Compression_AsyncSafe(bmpstamp))
                            loglist.Add("Save Image Complete (Top Stamp)")
                        End If


                    Catch ex As Exception
                        saveSuccess = False
                        loglist.Add("ERROR in ImprintImage: " & ex.Message)
                    Finally
                        TiffUtilities.DisposeBitmap(bmpstamp)
                        bmpstamp = Nothing
                    End Try
                Catch ex As Exception
                    saveSuccess = False
                    loglist.Add("ERROR in ImprintImage: " & ex.Message)
                Finally
                    TiffUtilities.DisposeBitmap(bmp)
                    bmp = Nothing
                End Try

                ' On success the document's source image and image stream are released, so a later
                ' ImprintImage on the same document finds ImageToImprint Nothing and returns at
                ' once.
                If saveSuccess Then
                    loglist.Add("Success = true")
                    Document.AsyncImprintSuccessful = True
                    Document.ImageStamped = Not Top.WhiteOut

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
            End If
        Catch ex As Exception
            loglist.Add("ERROR in ImprintImage: " & ex.Message)
        Finally
            loglist.Add("Finish Stamping Image")
            ' Set in Finally so callers polling ImprintFinished are released even after an
            ' exception.
            Document.ImprintFinished = True
        End Try
    End Sub


    ''' <summary>
    ''' Returns True only when the chosen store confirms the write. The read-only check uses the
    ''' Document property, and everything after it uses the doc argument; ImprintImage always passes
    ''' Document. SetImagePath runs first so the path and share fields are filled before the file or
    ''' web-service branch reads them.
    ''' </summary>
    Private Function SaveImage(ByVal doc As Court.Business.cDocument, mem As MemoryStream) As Boolean
        If Document.BaseObjectReadOnly Then
            loglist.Add("Document is readonly")
            Return False
        End If
        Dim imageType As String = String.Empty
        Dim newImageFilePath As String = String.Empty
        Dim success As Boolean = True
        Try
            If mem Is Nothing Then
                loglist.Add("Memory Stream To Save is nothing")
                Return False
            End If

            SetImagePath(doc)

            ' Worked out again here as in SetImagePath, from the same StoreImagesInDB flag, so
            ' both methods always pick the same branch.
            Dim storageType As eStorageType = eStorageType.NotSet
            If StoreImagesInDB = True Then
                storageType = eStorageType.InDB
            Else
                storageType = eStorageType.File
            End If

            Select Case storageType
                Case eStorageType.File
                    If DesktopUseImageWebService Then
                        loglist.Add("Begin save using web service")
                        Try
                            ' DocumentBytes is filled before the call, so the document holds the
                            ' new bytes even if the service call fails. The access type picks
                            ' which path, share and extension set the service receives.
                            doc.DocumentBytes = mem.ToArray
                            Using web As New wsImage(ImageWebServiceEndPoint)
                                ' A WebProxy with no address, carrying the current user's default
                                ' credentials.
                                web.Proxy = GetWebProxy()
                                If doc.ImageAccessType = eImageAccessType.Original Then
                                    success = web.SaveImage_v2_2(doc.ID, doc.DocumentBytes, doc.OriginalDocumentExtension, doc.OriginalDocumentShare, doc.OriginalDocumentPath, OverwriteImage)
                                Else
                                    success = web.SaveImage_v2_2(doc.ID, doc.DocumentBytes, doc.DocumentExtension, doc.DocumentShare, doc.DocumentPath, OverwriteImage)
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
                            'only overwrite existing if set in app.config
                            Dim saveFlag As Boolean = True
                            Dim saveRetries As Integer = 0
                            ' The delete is tried once. If it throws, up to six more attempts
                            ' follow, each after a 100 ms pause, and the loop stops at the first
                            ' one that succeeds. Whether the file is really gone is checked by
                            ' File.Exists below, not by saveFlag.
                            If File.Exists(doc.DocumentFullPath) AndAlso OverwriteImage Then
                                loglist.Add("Delete existing File")
                                Try
                                    File.Delete(doc.DocumentFullPath)
                                Catch ex As Exception
                                    saveFlag = True
                                    While saveFlag AndAlso saveRetries <= 5
                                        System.Threading.Thread.Sleep(100)
                                        saveRetries += 1
                                        loglist.Add("Delete existing File retry " & saveRetries)
                                        Try
                                            File.Delete(doc.DocumentFullPath)
                                            saveFlag = False
                                        Catch

                                        End Try
                                    End While
                                End Try
                            End If

                            ' Also False when OverwriteImage is off and the file already exists.
                            ' That case reaches the "Could not delete existing file" branch and
                            ' the save fails.
                            If Not File.Exists(doc.DocumentFullPath) Then
                                Try
                                    loglist.Add("Begin write new file")
                                    cGlobal.MakeDirectories(doc.DocumentFullPath)
                                    doc.DocumentBytes = mem.ToArray
                                    saveFlag = True
                                    saveRetries = 0
                                    ' An empty stream counts as a failed save and no file is
                                    ' written.
                                    If doc.DocumentBytes.Length > 0 Then
                                        ' Each attempt waits 100 ms first, even the first one.
                                        ' saveRetries runs from 1 to 6, so there are at most six
                                        ' writes. Example: if every write throws, the loop ends
                                        ' with saveFlag True after about 600 ms, and success = Not
                                        ' saveFlag is False.
                                        While saveFlag AndAlso saveRetries <= 5
                                            System.Threading.Thread.Sleep(100)
                                            saveRetries += 1
                                            loglist.Add("Save try " & saveRetries)
                                            Try
                                                File.WriteAllBytes(doc.DocumentFullPath, doc.DocumentBytes)
                                                saveFlag = False
                                            Catch ex As Exception

                                            End Try
                                        End While

                                        success = Not saveFlag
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
                    'update image to db. minimal document insert.
                    Try
                        loglist.Add("Begin save in DB")
                        doc.DocumentBytes = mem.ToArray()
                        Using conn As New System.Data.SqlClient.SqlConnection(Me.ConnectionString)
                            conn.Open()
                            ' The column name comes from cDocument.BlobField for the access type
                            ' and is formatted into the SQL text, because a column name cannot be
                            ' passed as a parameter. The image bytes and the ID are parameters.
                            ' Success means at least one row matched DocumentID.
                            Dim updateSQL As String = String.Format("UPDATE tblDocument SET {0} = @image WHERE DocumentID = @DocumentID", cDocument.BlobField(doc.ImageAccessType))

                            Using cmd As New SqlCommand(updateSQL, conn)
                                Dim imagepar As New SqlParameter("@image", System.Data.DbType.Binary)
                                imagepar.Value = doc.DocumentBytes
                                imagepar.Size = doc.DocumentBytes.Length
                                cmd.Parameters.Add(imagepar)
                                cmd.Parameters.AddWithValue("@DocumentID", doc.DocumentID)
                                Dim rowsaffected As Integer = cmd.ExecuteNonQuery
                                success = rowsaffected > 0
                            End Using
                        End Using
                    Catch ex As Exception
                        success = False
                        loglist.Add("ERROR in SaveImage: " & ex.Message)
                    End Try

            End Select
            If success Then
                ' The PDF check reads eDocumentExtension before the extension is set to "tif"
                ' below. It records the PDFA conformance and takes the page count from the saved
                ' bytes.
                If doc.eDocumentExtension = eImageType.PDF Then
                    'Update conformance level after stamping
                    doc.Conformance = "PDFA"
                    doc.PageCount = FENRIZA.Shared.ImageManipulation.PDFHelper.GetPageCount(doc.DocumentBytes)
                End If
                loglist.Add("Save success")
                ' On any successful save the document records where its bytes now live, takes the
                ' "tif" extension and is marked as stamped. ImprintImage may then change
                ' ImageStamped depending on WhiteOut.
                doc.SetCurrentStorageType(storageType)
                doc.DocumentExtension = "tif"
                doc.ImageStamped = True
                Return True
            Else
                loglist.Add("Save Failed")
            End If
        Catch ex As Exception
            success = False
            loglist.Add("ERROR in SaveImage: " & ex.Message)
        Finally
            ' newImageFilePath is set only to String.Empty in this method, so the cleanup runs
            ' only if it holds a path.
            If newImageFilePath.Length > 0 Then
                Try
                    File.Delete(newImageFilePath)
                Catch ex As Exception

                End Try

            End If
        End Try
        Return success
    End Function

    ''' <summary>
    ''' Writes the document's current path, share, extension and stamped state back to its
    ''' tblDocument row, stamping the modifying user and server time. Null strings are sent as empty
    ''' strings and ImageStamped as 1 or 0. Any exception is swallowed, so the caller gets no sign
    ''' of failure.
    ''' </summary>
    Private Sub SaveDocRecord(ByVal doc As Court.Business.cDocument)
        Try
            Dim strSQL As New StringBuilder
            strSQL.AppendLine("UPDATE tblDocument")
            strSQL.AppendLine("SET")
            strSQL.AppendLine(vbTab & "ModifyByUserID = @ModifyByUserID")
            strSQL.AppendLine(vbTab & ",ModifyDate = GETDATE()")
            strSQL.AppendLine(vbTab & ",DocumentExtension = @DocumentExtension")
            strSQL.AppendLine(vbTab & ",OriginalDocumentPath = @OriginalDocumentPath")
            strSQL.AppendLine(vbTab & ",OriginalDocumentShare = @OriginalDocumentShare")
            strSQL.AppendLine(vbTab & ",DocumentPath = @DocumentPath")
            strSQL.AppendLine(vbTab & ",DocumentShare = @DocumentShare")
            strSQL.AppendLine(vbTab & ",ImageStamped = @ImageStamped")
            strSQL.AppendLine("WHERE")
            strSQL.AppendLine(vbTab & "DocumentID = @DocumentID")
            strSQL.AppendLine("")

            Dim sql As String = strSQL.ToString()

            Using conn As New System.Data.SqlClient.SqlConnection(Me.ConnectionString)
                conn.Open()
                Using cmd As New SqlCommand(sql, conn)
                    cmd.Parameters.AddWithValue("@ModifyByUserID", Me.CurrentUserID)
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
    ''' For file storage it calls the SetImagePath stored procedure and copies the FileName and
    ''' ImageUNC output values into the original or current path and share fields. For database
    ''' storage it only sets DocumentPath to "blob". Errors are rethrown by the inner handler, then
    ''' logged and swallowed by the outer one, so SaveImage carries on with whatever path values the
    ''' document already held.
    ''' </summary>
    Private Sub SetImagePath(ByVal doc As Court.Business.cDocument)
        Try
            Dim storageType As eStorageType = eStorageType.NotSet
            If StoreImagesInDB = True Then
                storageType = eStorageType.InDB
            Else
                storageType = eStorageType.File
            End If

            If storageType = eStorageType.File Then
                loglist.Add("StorageType: File System")
                Using conn As New System.Data.SqlClient.SqlConnection(Me.ConnectionString)
                    conn.Open()
                    Using cmd As New System.Data.SqlClient.SqlCommand("SetImagePath", conn)
                        Try
                            With cmd
                                .CommandType = System.Data.CommandType.StoredProcedure
                                Dim SourceTableName As System.Data.Common.DbParameter = cmd.CreateParameter()
                                With SourceTableName
                                    .Value = doc.SourceTableName
                                    .ParameterName = "SourceTableName"
                                    .DbType = System.Data.DbType.String
                                End With
                                cmd.Parameters.Add(SourceTableName)
                                Dim SourceTableID As System.Data.Common.DbParameter = cmd.CreateParameter()
                                With SourceTableID
                                    .Value = doc.SourceTableID
                                    .ParameterName = "SourceTableID"
                                    .DbType = System.Data.DbType.Int32
                                End With
                                cmd.Parameters.Add(SourceTableID)

                                Dim ImageAccessType As System.Data.Common.DbParameter = cmd.CreateParameter()
                                With ImageAccessType
                                    ' The procedure receives an empty string for the current image
                                    ' and "ORIGINAL" for any other access type.
                                    If doc.ImageAccessType = eImageAccessType.Current Then
                                        .Value = ""
                                    Else
                                        .Value = "ORIGINAL"
                                    End If

                                    .ParameterName = "ImageAccessType"
                                    .DbType = System.Data.DbType.String
                                End With
                                cmd.Parameters.Add(ImageAccessType)

                                Dim DocumentID As System.Data.Common.DbParameter = cmd.CreateParameter()
                                With DocumentID
                                    .Value = doc.DocumentID
                                    .ParameterName = "DocumentID"
                                    .DbType = System.Data.DbType.Int32
                                End With
                                cmd.Parameters.Add(DocumentID)

                                Dim DocumentExtension As System.Data.Common.DbParameter = cmd.CreateParameter()
                                With DocumentExtension
                                    .Value = doc.DocumentExtension
                                    .ParameterName = "DocumentExtension"
                                    .DbType = System.Data.DbType.String
                                End With
                                cmd.Parameters.Add(DocumentExtension)

                                Dim PageNumber As System.Data.Common.DbParameter = cmd.CreateParameter()
                                With PageNumber
                                    .Value = doc.PageSequence
                                    .ParameterName = "PageNumber"
                                    .DbType = System.Data.DbType.Int32
                                End With
                                cmd.Parameters.Add(PageNumber)

                                Dim ImageUNC As System.Data.Common.DbParameter = cmd.CreateParameter()
                                ' Both output parameters need an explicit Size, or the provider
                                ' cannot return string output values. 2500 characters is the upper
                                ' limit for the returned share and file name.
                                With ImageUNC
                                    .ParameterName = "ImageUNC"
                                    .DbType = System.Data.DbType.String
                                    .Direction = System.Data.ParameterDirection.Output
                                    .Size = 2500
                                End With
                                cmd.Parameters.Add(ImageUNC)

                                Dim FileName As System.Data.Common.DbParameter = cmd.CreateParameter()
                                With FileName
                                    .ParameterName = "FileName"
                                    .DbType = System.Data.DbType.String
                                    .Direction = System.Data.ParameterDirection.Output
                                    .Size = 2500
                                End With
                                cmd.Parameters.Add(FileName)

                                ' The connection was opened just above, so this only matters if it
                                ' has since been closed.
                                If cmd.Connection.State <> System.Data.ConnectionState.Open Then
                                    cmd.Connection.Open()
                                End If
                                cmd.ExecuteNonQuery()

                                ' The outputs go to the same Original or current field set that
                                ' SaveImage later picks for the web-service call, so both branches
                                ' have to stay in step.
                                If doc.ImageAccessType = eImageAccessType.Original Then
                                    doc.OriginalDocumentPath = cmd.Parameters("FileName").Value.ToString
                                    doc.OriginalDocumentShare = cmd.Parameters("ImageUNC").Value.ToString
                                Else
                                    doc.DocumentPath = cmd.Parameters("FileName").Value.ToString
                                    doc.DocumentShare = cmd.Parameters("ImageUNC").Value.ToString
                                End If

                            End With

                        Catch ex As Exception
                            loglist.Add("ERROR in GetImagePath_1: " & ex.ToString())
                            Throw
                        End Try

                    End Using
                End Using
            Else
                doc.DocumentPath = "blob"
            End If

        Catch ex As Exception
            loglist.Add("ERROR in SetImagePath_2: " & ex.ToString())
            Return
        End Try
    End Sub

    Private Function GetWebProxy() As WebProxy
        Dim wp As New WebProxy()
        wp.Credentials = CredentialCache.DefaultCredentials
        wp.UseDefaultCredentials = True
        Return wp
    End Function


    ''' <summary>
    ''' CheckForLogging must run before Document is cleared, because it builds the log file name
    ''' from Document.DocumentID. The handlers are removed before the base Dispose, so a disposed
    ''' worker no longer responds to DoWork or RunWorkerCompleted.
    ''' </summary>
    Public Overloads Sub Dispose() Implements FENRIZA.Court.Business.IPTGBackGroundWorker.Dispose
        CheckForLogging()

        ' Writes the same lines as Log, then closes the file, so the full run's log is saved once
        ' per disposal.
        If writer IsNot Nothing Then
            For i As Integer = 0 To loglist.Count - 1
                writer.WriteLine(loglist(i))
            Next
            writer.Dispose()
            writer = Nothing
        End If

        loglist.Clear()
        ' loglist is set to Nothing, so any later call to Log, ImprintImage or SaveImage on this
        ' instance throws.
        loglist = Nothing
        Document = Nothing
        Globals = Nothing
        Top = Nothing
        Bottom = Nothing
        GUID = Nothing
        RemoveHandler MyBase.DoWork, AddressOf Me.ImprintImage
        RemoveHandler MyBase.RunWorkerCompleted, AddressOf Me.HandleWorkCompleted
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Logging is turned on just by creating a StampLogging folder in the application's base
    ''' directory. Each disposal opens a new file there in append mode. The name is year, month and
    ''' day, an underscore, hour.minute.second.millisecond, another underscore and the document ID,
    ''' so files sort by time and show which document they belong to.
    ''' </summary>
    Private Sub CheckForLogging()
        Dim baseLog As String = AppDomain.CurrentDomain.BaseDirectory & "StampLogging"
        If Directory.Exists(baseLog) Then
            Dim dt As System.DateTime = System.DateTime.Now
            ' The leading backslash is what separates the folder name from the file name when the
            ' two are joined below.
            Dim logpath As String = $"\{dt.Year.ToString("0000")}{dt.Month.ToString("00")}{dt.Day.ToString("00")}_{dt.Hour.ToString("00")}.{dt.Minute.ToString("00")}.{dt.Second.ToString("00")}.{dt.Millisecond.ToString("000")}_{Document.DocumentID}.txt"
            writer = New System.IO.StreamWriter(baseLog & logpath, True)
        End If
    End Sub

End Class
