' Turns a check into stored TIFF page images on a background thread. The constructor copies plain
' values (check ID, connection string, user, settings group) out of the caller's objects. When
' run, the DoWork handler builds its own data layer and check, runs the report query tied to the
' check's account, and exports the Crystal report to PDF. ConvertPdfToTiff then renders each PDF
' page to a temporary TIFF file, and the handler adds each file to the check's documents and
' deletes it. On completion the WorkIsCompleted event is raised with this worker's GUID.
Imports System.ComponentModel
Imports System.IO


Imports System.Diagnostics
Imports WebSupergoo.ABCpdf11
Imports WebSupergoo.ABCpdf11.Objects
Imports System.Drawing.Imaging
Imports ElvaRo.TiffUtilities
Imports CrystalDecisions.CrystalReports.Engine
Imports FENRIZA.SharedRemoting

Public Class CreateCheckImageBackgroundWorker
    Inherits BackgroundWorker
    Implements IPTGBackGroundWorker

    Public Event WorkIsCompleted(wguid As Guid, e As EventArgs) Implements IPTGBackGroundWorker.WorkIsCompleted

    Public Sub New(pcheck As cCheck, pglobals As cGlobal)
        CheckID = pcheck.ID
        Connectionstring = pglobals.Database.GetConnectionStringFull()
        UserID = pglobals.Database.CurrentUser.PartyID
        SettingsGroup = pglobals.SettingsGroup

        ' The handlers are wired here, so RunWorkerAsync starts CreateCheckImage, and completion
        ' is reported through WorkIsCompleted.
        AddHandler DoWork, AddressOf CreateCheckImage
        AddHandler RunWorkerCompleted, AddressOf HandleWorkCompleted
    End Sub
    ''' <summary>
    ''' Passes the worker's GUID along so listeners can tell which worker finished. The constructor
    ''' never sets GUID, so it carries whatever the owner assigned before completion.
    ''' </summary>
    Private Sub HandleWorkCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        RaiseEvent WorkIsCompleted(GUID, e)
    End Sub
    Private Property Check As cCheck = Nothing
    Private Property CheckID As Integer = 0

    Public Property GUID() As Guid Implements IPTGBackGroundWorker.GUID

    Private Property ThisDatalayer As CourtDataLayer = Nothing
    Private Property Connectionstring() As String = String.Empty
    Private Property UserID() As Integer = 0
    Private Property SettingsGroup As String = String.Empty
    Public Property Globals As cGlobal = Nothing Implements IPTGBackGroundWorker.Globals
    Private Sub CreateCheckImage(sender As Object, e As System.ComponentModel.DoWorkEventArgs)

        ' The connection and check are rebuilt on the worker thread from the copied values; the
        ' check object passed to the constructor is never used past the constructor.
        ThisDatalayer = New CourtDataLayer(True, Connectionstring, False, UserID)
        ThisDatalayer.Globals.SettingsGroup = SettingsGroup

        Check = New cCheck(ThisDatalayer.DataBase, ThisDatalayer.Globals)


        Check.Load(CheckID)





        Dim fs As Stream = Nothing
        Dim reportid As Integer = 0
        Try
            ' The report comes from the check account: its ReportID selects the query, and the
            ' query's fields are filled from the check before it runs.
            reportid = ThisDatalayer.Globals.CheckAccounts.GetByID(Check.CheckAccountID).ReportID
            Dim query As cQuery = ThisDatalayer.Globals.Queries.GetByID(reportid)
            query.LoadQueryFieldsFromItem(Check.ToBaseItem())

            Using ds As DataSet = query.RunQuery()
                Dim listoffiles As New List(Of String)
                Dim haserrors As String = String.Empty

                If query IsNot Nothing Then
                    Using RPT As New ReportDocument

                        ' The path is DefaultReportPath and QueryKey joined with no separator, so
                        ' a key "CHK" gives DefaultReportPath & "CHK.rpt"; the setting must end
                        ' with a path separator.
                        RPT.Load(ThisDatalayer.Globals.Settings.DefaultReportPath & query.QueryKey & ".rpt")
                        RPT.SetDataSource(ds.Tables(0))

                        RPT.Refresh()
                        fs = RPT.ExportToStream(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat)



                        ' haserrors starts as String.Empty, so an empty value after the call means
                        ' conversion succeeded; any message means no pages are added.
                        listoffiles = ConvertPdfToTiff(fs, haserrors)
                        If haserrors.Length = 0 Then
                            For Each filename As String In listoffiles
                                Try
                                    Dim bytes() As Byte = IO.File.ReadAllBytes(filename)
                                    Using ms As New MemoryStream(bytes)
                                        ' Each page is recompressed according to
                                        ' RetainReceivedImageFormat before it is stored on the
                                        ' check.
                                        Check.Documents().AddTiffDocument(ElvaRo.TiffUtilities.SaveSourceStreamAsStreamWithCompression_AsyncSafe(ms, ThisDatalayer.Globals.Settings.RetainReceivedImageFormat), 1)
                                    End Using
                                    Array.Resize(bytes, 0)
                                    bytes = Nothing
                                    Try
                                        ' A temp file that can't be deleted is ignored, so one
                                        ' locked file doesn't stop the rest of the pages.
                                        IO.File.Delete(filename)
                                    Catch ex As Exception
                                    End Try

                                Finally


                                End Try
                            Next
                        Else
                            ThisDatalayer.Globals.LogMessage(String.Concat("ConvertPdfToTiff: ", haserrors), Nothing, TraceEventType.Error)
                        End If
                    End Using

                End If


            End Using
        Catch ex As Exception
            ' Exceptions are logged and swallowed, so RunWorkerCompleted reports no error even
            ' when the image wasn't created.
            ThisDatalayer.Globals.LogMessage(String.Concat("CreateCheckImage: ", ex.Message), ex)
        Finally
            If fs IsNot Nothing Then
                fs.Dispose()
                fs = Nothing
            End If

        End Try

        ' The result is False whether or not the pages were stored.
        e.Result = False

    End Sub

    Public Function ConvertPdfToTiff(pdfstream As Stream, ByRef haserrors As String) As List(Of String)
        Dim listofimages As New List(Of String)
        Try


            Using thisdoc As New Doc

                ' Defaults give 1-bit gray pages with G4 compression.
                Dim colorspace As XRendering.ColorSpaceType = XRendering.ColorSpaceType.Gray
                Dim tiffcompression As XRendering.Compression = XRendering.Compression.G4
                Dim bitsperchannel As Integer = 1

                ' The export leaves the stream's position wherever it ended, so reading restarts
                ' from byte 0.
                pdfstream.Position = 0
                thisdoc.Read(pdfstream)

                ' The source's color depth is kept only when the setting is on and the PDF isn't
                ' already 1-bit; then its color space and bit depth are used with LZW compression.
                If ThisDatalayer.Globals.Settings.RetainReceivedImageFormat Then
                    If thisdoc.Rendering.BitsPerChannel <> 1 Then
                        colorspace = thisdoc.Rendering.ColorSpace
                        tiffcompression = XRendering.Compression.Lzw
                        bitsperchannel = thisdoc.Rendering.BitsPerChannel

                    End If

                End If


                thisdoc.Rendering.SaveAppend = False
                thisdoc.Rendering.UseEmbeddedHalftone = False
                thisdoc.Rendering.DotsPerInchX = 300
                thisdoc.Rendering.DotsPerInchY = 300
                thisdoc.Rendering.SaveQuality = 100
                thisdoc.Rendering.ColorSpace = colorspace
                thisdoc.Rendering.DefaultHalftone = "threshold=60"
                thisdoc.Rendering.SaveCompression = tiffcompression
                thisdoc.Rendering.DrawAnnotations = True
                thisdoc.Rendering.BitsPerChannel = bitsperchannel
                Dim filename As String = "page"
                ' Pages are 1-based; a 3-page PDF yields three GUID-named .tif paths in page
                ' order.
                For page As Integer = 1 To thisdoc.PageCount
                    thisdoc.PageNumber = page
                    filename = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString & ".tif")
                    If IO.File.Exists(filename) Then
                        Try
                            IO.File.Delete(filename)

                        Catch

                        End Try

                    End If
                    thisdoc.Rendering.Save(filename)
                    listofimages.Add(filename)

                Next


            End Using


        Catch ex As Exception
            ' On failure the message is passed back, and the list holds only the pages saved
            ' before the error.
            haserrors = ex.Message

        End Try
        Return listofimages
    End Function



    ''' <summary>
    ''' Shadows means a call through a BackgroundWorker reference runs only the base Dispose,
    ''' skipping the check disposal here.
    ''' </summary>
    Public Shadows Sub Dispose() Implements IPTGBackGroundWorker.Dispose
        If Check IsNot Nothing Then
            Check.Dispose()
        End If
        Check = Nothing
        ThisDatalayer = Nothing
        GUID = Nothing

        MyBase.Dispose()
    End Sub


End Class
