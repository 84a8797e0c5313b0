' Converts PDF pages in a case's document collection into single-page TIFF images on a background
' thread. The constructor wires DoWork to ConvertDocuments and RunWorkerCompleted to
' HandleWorkCompleted, so RunWorkerAsync drives the whole run. ConvertDocuments groups pages by
' DocumentSequence and calls Convert for each PDF page. Convert renders the PDF through
' ConvertPdfToTiff and splices the resulting TIFFs into the collection, restoring from a temporary
' PDF copy if anything throws. The two EventArgs classes carry a case and document, or a retrieved
' and total count, for event handlers.
Imports WebSupergoo.ABCpdf11
Imports FENRIZA.Court
Imports FENRIZA.Court.Business.CaseLinkConstants

Public Class DeletingImageEventArgs
    Inherits EventArgs

    Private _ParentCase As cCase = Nothing
    Private _Document As cDocument = Nothing

    Public Sub New(ByRef pcParentCase As cCase, ByRef pcDocument As cDocument)
        MyBase.New()
        _ParentCase = pcParentCase
        _Document = pcDocument
    End Sub

    ReadOnly Property ParentCase() As cCase
        Get
            Return _ParentCase
        End Get
    End Property

    ReadOnly Property Document() As cDocument
        Get
            Return _Document
        End Get
    End Property

End Class

Public Class ProgressUpdateEventArgs
    Inherits EventArgs

    Private _amountRetr As Long = 0
    Private _total As Long = 0

    Public Sub New(ByVal amountretrieved As Long, ByVal totalamount As Long)
        MyBase.New()
        _amountRetr = amountretrieved
        _total = totalamount
    End Sub

    ReadOnly Property AmountRetrieved As Long
        Get
            Return _amountRetr
        End Get
    End Property

    ReadOnly Property TotalAmount As Long
        Get
            Return _total
        End Get
    End Property
End Class

Public Class ConvertPDFToTiffsBackgroundWorker
    Inherits ComponentModel.BackgroundWorker
    Implements IPTGBackGroundWorker

    Public Event WorkCompleted As IPTGBackGroundWorker.WorkIsCompletedEventHandler Implements IPTGBackGroundWorker.WorkIsCompleted

    ''' <summary>
    ''' Both handlers are attached here, so RunWorkerAsync runs ConvertDocuments on the worker
    ''' thread and HandleWorkCompleted afterwards.
    ''' </summary>
    Public Sub New(pdocs As cDocuments, pglobals As cGlobal)
        Me.DocumentsCollection = pdocs
        Me.Globals = pglobals
        AddHandler DoWork, AddressOf Me.ConvertDocuments
        AddHandler RunWorkerCompleted, AddressOf Me.HandleWorkCompleted
    End Sub

    ''' <summary>
    ''' WorkCompleted is raised whether or not the run failed; the error is logged first so
    ''' listeners get the GUID and the raw completion args either way.
    ''' </summary>
    Private Sub HandleWorkCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If e.Error IsNot Nothing Then
            Globals.LogMessage("CONVERT PDF TO TIFF: ", e.Error, TraceEventType.Error, False)
        End If
        RaiseEvent WorkCompleted(GUID, e)
    End Sub

    Private Property DocumentsCollection As cDocuments
    Public Property Globals As cGlobal Implements IPTGBackGroundWorker.Globals
    ''' <summary>
    ''' One temporary PDF path per run; each Convert overwrites it with the page being converted, so
    ''' it holds the backup for the current page only.
    ''' </summary>
    Private Property HoldImagePath As String
    Public Property GUID As Guid Implements IPTGBackGroundWorker.GUID

    Public Sub ConvertDocuments(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        ' An empty or missing collection ends the work without converting anything.
        If Me.DocumentsCollection Is Nothing OrElse Me.DocumentsCollection.Count() = 0 Then Return
        Me.DocumentsCollection.Sort("DocumentSequence,PageSequence")
        ' Distinct DocumentSequence values, in sorted order, so each sequence is processed as its
        ' own group.
        Dim SequenceList As New List(Of Integer)
        For Each dx As cDocument In Me.DocumentsCollection
            If Not SequenceList.Contains(dx.DocumentSequence) Then SequenceList.Add(dx.DocumentSequence)
        Next

        Dim StillGoing As Boolean = True
        Dim Success As Boolean = True
        Me.HoldImagePath = IO.Path.Combine(IO.Path.GetTempPath(),
                                           System.Guid.NewGuid.ToString & ".pdf")
        Dim CurrentDoc As cDocument = Nothing
        For Each Sequence As Integer In SequenceList
            StillGoing = True
            ' Success is not reset per sequence, so after one failed Convert the loop body does
            ' not run for this or any later sequence.
            Do Until Success = False OrElse StillGoing = False
                StillGoing = False
                ' Re-sorting on every pass is needed because Convert inserts new pages and
                ' renumbers others, changing positions in the collection.
                Me.DocumentsCollection.Sort("DocumentSequence,PageSequence")
                For Counter As Integer = 0 To Me.DocumentsCollection.Count() - 1
                    CurrentDoc = Me.DocumentsCollection.Items(Counter)
                    ' Only the first PDF page of the sequence is handled per pass; once converted
                    ' its extension becomes tif, so the next pass finds the next PDF, and a pass
                    ' with none leaves StillGoing False.
                    If CurrentDoc.DocumentSequence = Sequence AndAlso CurrentDoc.eDocumentExtension = eImageType.PDF Then
                        Success = Me.Convert(CurrentDoc, Sequence)
                        StillGoing = True
                        Exit For
                    End If
                Next

            Loop
        Next
    End Sub

    Public Function Convert(theDoc As cDocument, theSequence As Integer) As Boolean
        Dim ReturnValue As Boolean = True
        Dim FirstTiffPage As Integer = -1
        ' Saves the original PDF to the temp path before changes, so the Catch block can restore
        ' it.
        theDoc.WriteImageTo(Me.HoldImagePath)
        Dim newtiffs As List(Of String) = Nothing
        Dim errormessage As String = String.Empty
        FirstTiffPage = theDoc.PageSequence

        Try
            newtiffs = ConvertPdfToTiff(theDoc.ImageStream, errormessage)

            If errormessage.Length > 0 Then
                Globals.LogMessage("CONVERT PDF TO TIFF: " & errormessage, Nothing, TraceEventType.Error, False)
                Return False
            End If

            If newtiffs.Count = 0 Then
                Globals.LogMessage("CONVERT PDF TO TIFF: no pages found for DOCUMENTID= " & theDoc.DocumentID, Nothing, TraceEventType.Error, False)
                Return False
            End If

            For Each newtiff As String In newtiffs

                ' The first TIFF replaces this page's own image; later TIFFs are inserted at
                ' following page numbers. Example: a 3-page PDF at page 3 keeps page 3 and inserts
                ' pages 4 and 5.
                If FirstTiffPage = theDoc.PageSequence Then
                    theDoc.DocumentPath = String.Empty
                    theDoc.DocumentExtension = "tif"
                    theDoc.DeleteImage()
                    theDoc.SaveImage(newtiff, False, False)
                Else
                    Me.DocumentsCollection.InsertTiffDocument(newtiff, theSequence, FirstTiffPage)
                End If
                FirstTiffPage = FirstTiffPage + 1
            Next
        Catch ex As Exception
            ReturnValue = False
            Dim tempdoc As cDocument = Nothing
            ' FirstTiffPage has already been advanced past the last inserted page, so this walks
            ' back down: pages above theDoc's are deleted, and theDoc itself gets the saved PDF
            ' back. Example: failing while inserting page 5 deletes 5 (if present) and 4, then
            ' restores page 3.
            For counter As Integer = FirstTiffPage To theDoc.PageSequence Step -1
                If counter > theDoc.PageSequence Then
                    tempdoc = Me.DocumentsCollection.GetByDocumentSequencePageSequence(theSequence, counter)
                    If tempdoc IsNot Nothing Then
                        tempdoc.Delete(False)
                    End If
                Else
                    theDoc.DeleteImage()
                    theDoc.DocumentPath = String.Empty
                    theDoc.DocumentExtension = "pdf"
                    theDoc.SaveImage(Me.HoldImagePath, False, False)
                End If
            Next
            Dim newpagesequence As Integer = theDoc.PageSequence
            'Need to Re-Sequence the tiffs if any need to be after these pages

            Me.DocumentsCollection.Sort("DocumentSequence,PageSequence")
            ' Pages after the restored one are renumbered consecutively from it, closing gaps left
            ' by deleted inserts.
            For Each doc As cDocument In Me.DocumentsCollection
                If doc.DocumentSequence = theSequence AndAlso doc.PageSequence > theDoc.PageSequence Then
                    newpagesequence = newpagesequence + 1
                    doc.PageSequence = newpagesequence
                End If
            Next

            Me.DocumentsCollection.Save()

            Globals.LogMessage("REVERTING PDF CONVERT FOR DOCUMENTID= " & theDoc.DocumentID & " : ", ex,
                               TraceEventType.Error, False)
        End Try
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Any exception is reported through haserrors rather than thrown; pages rendered before the
    ''' failure are still returned in the list.
    ''' </summary>
    Public Function ConvertPdfToTiff(pdfstream As IO.Stream, ByRef haserrors As String) As List(Of String)
        Dim pagenumber As Integer = 0
        Dim ReturnList As New List(Of String)

        Try
            Using imagedoc As New Doc

                pdfstream.Position = 0
                Call imagedoc.Read(pdfstream)
                ' Default rendering settings; these are replaced below only when
                ' RetainReceivedImageFormat is on and the source does not already use 1 bit per
                ' channel.
                Dim ColorSpace As XRendering.ColorSpaceType = CType(1, XRendering.ColorSpaceType)
                Dim Compression As XRendering.Compression = CType(4, XRendering.Compression)
                Dim BitsPerChannel As Integer = 1

                If Me.Globals.Settings.RetainReceivedImageFormat Then
                    'If the entity decides that they want their pdfs to be left with the same color setting and compression and Bits Per Channel, 
                    'then adjust with those settings.
                    If imagedoc.Rendering.BitsPerChannel <> 1 Then
                        ColorSpace = imagedoc.Rendering.ColorSpace
                        Compression = CType(5, XRendering.Compression)
                        BitsPerChannel = imagedoc.Rendering.BitsPerChannel
                    End If
                End If

                ' SaveAppend off makes each Save write a fresh file, giving one page per TIFF.
                imagedoc.Rendering.SaveAppend = False
                imagedoc.Rendering.DotsPerInchX = 300
                imagedoc.Rendering.DotsPerInchY = 300
                imagedoc.Rendering.SaveQuality = 100
                imagedoc.Rendering.ColorSpace = ColorSpace
                imagedoc.Rendering.DefaultHalftone = "ErrorDiffusion"
                imagedoc.Rendering.SaveCompression = Compression
                imagedoc.Rendering.BitsPerChannel = BitsPerChannel


                Dim fileName As String = "page"

                ' Pages are 1-based in Doc, and each is rendered at 300 dpi to its own uniquely
                ' named temp file, listed in page order.
                For pagenumber = 1 To imagedoc.PageCount

                    imagedoc.PageNumber = pagenumber
                    fileName = IO.Path.Combine(IO.Path.GetTempPath(),
                                               System.Guid.NewGuid.ToString & ".tif")
                    If IO.File.Exists(fileName) Then
                        Try
                            IO.File.Delete(fileName)
                        Catch
                            'Don't worry about it
                        End Try
                    End If
                    imagedoc.Rendering.Save(fileName)
                    ReturnList.Add(fileName)
                Next
            End Using


        Catch ex As Exception
            haserrors = ex.Message
        End Try
        Return ReturnList
    End Function

    ''' <summary>
    ''' Shadows rather than overrides, so this body runs only when called through this type or the
    ''' interface; it drops references before the base disposal.
    ''' </summary>
    Public Shadows Sub Dispose() Implements IPTGBackGroundWorker.Dispose
        Me.DocumentsCollection = Nothing
        Me.Globals = Nothing
        Me.GUID = Nothing
        MyBase.Dispose()
    End Sub
End Class
