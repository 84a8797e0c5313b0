' Drives a Crystal Reports document from a court query: construction loads the ".rpt" file named
' after the query key and binds it to the query's result, including subreports and formula fields
' filled from query field values. RunReport then fills query fields from the case's parties and
' judge, picks or creates the destination object (usually a case docket), finds or creates a
' query-save header with one query-save per field, and writes the values into formula fields.
' FinalizeReport refills the data, exports a PDF into the header's document, can convert and stamp
' TIFF pages, marks the header finalized and applies follow-up changes to process actions, fees or
' payment plans. Shared state is the query, the header, the destination object and the
' report-object list with its index-paired disposal flags. The expected order is constructor,
' RunReport, FinalizeReport, then Dispose.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.Data.SqlClient
Imports System.Text
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports CourtDataLayer
Imports ElvaRo.Conversion

Public Class cWinReport
    Inherits ReportDocument

    ''' <summary>
    ''' ExportToStream casts these values by number to the engine's own export format enum, so each
    ''' number here must match the engine member of the same meaning; PortableDocFormat is 5, and 5
    ''' is what reaches the engine.
    ''' </summary>
    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport = 1
        RichText = 2
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
        HTML32 = 6
        HTML40 = 7
        ExcelRecord = 8
    End Enum

    ''' <summary>
    ''' Created lazily by MultiReportObject rather than in the constructor, because the query is not
    ''' assigned until partway through construction.
    ''' </summary>
    Private _multiReport As FENRIZA.Court.Business.cMultiReport = Nothing
    Public ReadOnly Property MultiReportObject() As FENRIZA.Court.Business.cMultiReport
        Get
            ' The first access builds the object from the current Query and header. If it was
            ' built while Query was still Nothing, a later access fills in the query once one
            ' exists.
            If _multiReport Is Nothing Then
                _multiReport = New FENRIZA.Court.Business.cMultiReport(Query, QuerySaveHeader)
            ElseIf _multiReport.Query Is Nothing Then
                _multiReport.Query = Query
            End If
            Return _multiReport
        End Get
    End Property

    Private _forceIOStream As Boolean = False
    ''' <summary>
    ''' When True, ExportToStream hands back the engine's own stream. When False, callers get an
    ''' in-memory copy from GetCrystalExportMemoryStream instead.
    ''' </summary>
    Public Property ForceIOStream() As Boolean
        Get
            Return _forceIOStream
        End Get
        Set(value As Boolean)
            _forceIOStream = value
        End Set
    End Property

    ''' <summary>
    ''' The header is assigned before _Query, so the header setter's step of loading query fields
    ''' from its saves does not run during this constructor. The header still sets
    ''' MultiReportObject's header and the mismatch check in FillReport.
    ''' </summary>
    Public Sub New(ByVal pcQuery As cQuery, ByVal pDestinationObject As FENRIZABaseClassItem, Optional ByVal pquerysaveheader As cQuerySaveHeader = Nothing)
        QuerySaveHeader = pquerysaveheader

        ' Tries debug-level event logging first and falls back to the parameterless call if the
        ' debug level is refused with an exception.
        Try
            EnableEventLog(EventLogLevel.Debug)
        Catch
            EnableEventLog()
        End Try

        ' A Nothing query is rejected before anything is loaded, because the report path,
        ' QueryInfo and every later step read the query.
        If pcQuery Is Nothing Then
            Throw New ArgumentNullException("NULL Query Object Passed to cReport")
        Else
            _Query = pcQuery
            DestinationObject = pDestinationObject
            ' The path is plain concatenation with no separator added, so DefaultReportPath must
            ' end with a path separator. For example, a base of "C:\Reports\" and key "ORDER1"
            ' give "C:\Reports\ORDER1.rpt".
            _ReportPath = GlobalsShared.Settings.DefaultReportPath & pcQuery.QueryKey & ".rpt"

            ' Up to 10 load attempts run back to back with no pause between them. Only the last
            ' exception is kept, and it becomes the inner exception of the failure message.
            Dim iCountAttempts As Integer = 0
            Dim bSuccess As Boolean = False
            Dim ex As Exception = Nothing
            While iCountAttempts < 10 AndAlso bSuccess = False
                Try
                    iCountAttempts += 1
                    ' OpenReportByTempCopy tells the engine to work from a temporary copy of the
                    ' file rather than from the file at the report path itself.
                    Load(_ReportPath, OpenReportMethod.OpenReportByTempCopy)
                    bSuccess = True
                Catch exp As Exception
                    ex = exp
                End Try
            End While
            ' After 10 failed attempts the error carries the path and QueryInfo, so the log shows
            ' which query's report could not be opened.
            If Not bSuccess Then
                Throw New System.ApplicationException("Failure Loading Report: """ & _ReportPath & """ for " & QueryInfo & " - " & ex.Message, ex)
            End If
            ' Turns off saving of data, preview picture and summaries with the report, and turns
            ' off dummy data, so the output only reflects data bound by FillReport.
            Me.ReportOptions.EnableSaveDataWithReport = False
            Me.ReportOptions.EnableSavePreviewPicture = False
            Me.ReportOptions.EnableSaveSummariesWithReport = False
            Me.ReportOptions.EnableUseDummyData = False

            ' The Boolean result is ignored, so a report whose required fields are not yet set is
            ' still constructed, just without a data source. RunReport and FinalizeReport fill it
            ' again later.
            FillReport()
        End If
    End Sub
    ''' <summary>
    ''' Same loading sequence as the other constructor but with no destination object and no header.
    ''' Those are set later by SetDestinationObject and ManageQuerySaves during RunReport.
    ''' </summary>
    Public Sub New(ByVal pcQuery As cQuery)
        Try
            EnableEventLog(EventLogLevel.Debug)
        Catch
            EnableEventLog()
        End Try

        If pcQuery Is Nothing Then
            Throw New ArgumentNullException("NULL Query Object Passed to cReport")
        Else
            _Query = pcQuery
            _ReportPath = GlobalsShared.Settings.DefaultReportPath & pcQuery.QueryKey & ".rpt"

            Dim iCountAttempts As Integer = 0
            Dim bSuccess As Boolean = False
            Dim ex As Exception = Nothing
            While iCountAttempts < 10 AndAlso (Not bSuccess)
                Try
                    iCountAttempts += 1
                    Load(_ReportPath, OpenReportMethod.OpenReportByTempCopy)
                    bSuccess = True
                Catch exp As Exception
                    ex = exp
                End Try
            End While
            If Not bSuccess Then
                Throw New System.ApplicationException("Failure Loading Report: """ & _ReportPath & """ for " & QueryInfo & " - " & ex.Message, ex)
            End If
            Me.ReportOptions.EnableSaveDataWithReport = False
            Me.ReportOptions.EnableSavePreviewPicture = False
            Me.ReportOptions.EnableSaveSummariesWithReport = False
            Me.ReportOptions.EnableUseDummyData = False

            FillReport()
        End If
    End Sub

    ''' <summary>
    ''' Reads the AppDomain's non-public _domainUnload and _processExit delegate fields through
    ''' reflection and removes every handler whose Target is this instance. Handlers belonging to
    ''' other objects stay registered. If a field holds Nothing, GetInvocationList throws
    ''' NullReferenceException; Dispose swallows that type, while SetDataSources wraps it in its own
    ''' ApplicationException.
    ''' </summary>
    Private Sub CleanGlobalEvents()
        'We don't care that the reports haven't finalized before the appdomain is pulled out from underneath us.
        Dim d As System.Delegate = GetType(System.AppDomain).GetField("_domainUnload", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(System.AppDomain.CurrentDomain)
        ' GetInvocationList returns a separate array, so removing handlers from the event inside
        ' the loop does not change the array being walked.
        Dim handlers As System.Delegate() = d.GetInvocationList
        Dim handler As System.Delegate
        For i As Integer = 0 To handlers.Length - 1
            handler = handlers(i)
            If Not (handler.Target Is Nothing) Then
                If handler.Target.Equals(Me) Then
                    RemoveHandler System.AppDomain.CurrentDomain.DomainUnload, CType(handler, EventHandler)
                End If
            End If
        Next i

        Dim e As System.Delegate = GetType(System.AppDomain).GetField("_processExit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(System.AppDomain.CurrentDomain)
        handlers = e.GetInvocationList
        For i As Integer = 0 To handlers.Length - 1
            handler = handlers(i)
            If Not (handler.Target Is Nothing) Then
                If handler.Target.Equals(Me) Then
                    RemoveHandler System.AppDomain.CurrentDomain.ProcessExit, CType(handler, EventHandler)
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Public entry point that always disposes managed resources as well.
    ''' </summary>
    Public Overloads Sub Dispose()
        Dispose(True)
    End Sub

    ''' <summary>
    ''' Teardown order: unhook AppDomain events, clear query field values when ClearQueryFields is
    ''' set, dispose flagged report objects, dispose the destination only if this instance created
    ''' it, then drop references. Only NullReferenceException is swallowed. Any other exception
    ''' leaves the method before _Query is cleared and before the base class is disposed.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal bDisposeManaged As Boolean)
        Try
            CleanGlobalEvents()
            ' PreserveUserEnteredValues is passed through so the query's own rules decide which
            ' user-typed values survive the clear.
            If Not Query Is Nothing AndAlso ClearQueryFields Then
                'clear out the entered values/results in the queryfields if the queries aren't processed gets refiled again.
                Query.ClearQueryFieldValues(GlobalsShared.PreserveUserEnteredValues)
            End If
            If Not ReportObjects Is Nothing Then
                ' The flags are paired with ReportObjects by index. Items added through
                ' AddBaseItem get a flag, but items adopted through the ReportObjects setter do
                ' not. That is why the index is checked against the object count before disposing.
                For i As Integer = 0 To ReportObjectsDispose.Count - 1
                    If ReportObjectsDispose(i) Then
                        If Not (ReportObjects.Count - 1 < i) Then
                            ReportObjects(i).Dispose()
                        End If
                    End If
                Next
                ReportObjects.Clear()
                ReportObjectsDispose.Clear()
            End If

            ' bDisposeDestinationObject is set only where SetDestinationObject created the
            ' instance itself. Objects obtained from the case through GetChild belong to the case
            ' and are not disposed here.
            If bDisposeDestinationObject AndAlso Not DestinationObject Is Nothing Then
                DestinationObject.Dispose()
            End If
            DestinationObject = Nothing
            QuerySaveHeader = Nothing
        Catch ex As NullReferenceException
            'Ignore any value that was thrown on disposal attempt
            Dim x As Integer = 0
        End Try

        _Query = Nothing
        MyBase.Dispose(bDisposeManaged)
    End Sub

    ''' <summary>
    ''' Reads Query directly, so it cannot be used after Dispose has cleared _Query.
    ''' </summary>
    Private ReadOnly Property IsReadyToExecute() As Boolean
        Get
            'includes required field are populated
            Return Query.QueryFields.FieldsAreSet
        End Get
    End Property

    ''' <summary>
    ''' Returns False and leaves the current data source alone when required fields are unset or the
    ''' header reports a mismatch. Otherwise it binds data and returns True. If pDT is given, that
    ''' table is bound instead of running the query.
    ''' </summary>
    Public Function FillReport(Optional ByVal pDT As DataTable = Nothing) As Boolean
        If Not IsReadyToExecute Then
            Return False
        Else
            If Not QuerySaveHeader Is Nothing AndAlso QuerySaveHeader.QuerySaves_QueryFields_Mismatch Then
                'The query's querysave rows don't match the current queryfields, the contents must have changed meaning the queryfields
                ' can't be loaded from them anymore. Don't want to fill the report that might cause further damage filing it again.
                Return False
            Else
                SetDataSources(pDT)
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Every formula field whose name begins with "_" is treated as a report variable. Its full
    ''' name, underscore included, is the lookup code in group "ReportVariables", and the
    ''' description becomes a quoted string literal. For example, a field "_CourtTitle" with
    ''' description Circuit Court gets the formula text "Circuit Court" in quotes. Fields with no
    ''' matching lookup keep their designed text.
    ''' </summary>
    Private Sub AddReportVariables(ByVal poReport As ReportDocument)
        Dim oLookup As cLookup = Nothing
        Try
            For Each oFormulaField As FormulaFieldDefinition In poReport.DataDefinition.FormulaFields
                If String.Compare(oFormulaField.Name.Substring(0, 1), "_") = 0 Then
                    oLookup = GlobalsShared.Lookups.GetByCodeLookupGroup(oFormulaField.Name, "ReportVariables")
                    If Not oLookup Is Nothing Then
                        oFormulaField.Text = """" & oLookup.Description & """"
                    End If
                End If
            Next
        Catch ex As Exception
            ' oLookup holds the most recent lookup fetched, which can belong to an earlier field
            ' than the one that failed, so the message names the last lookup seen.
            If Not oLookup Is Nothing Then
                Throw New System.ApplicationException("Could Not Add Report Variable For Lookup Item " & oLookup.ToString & " for report """ & _ReportPath & """ using " & QueryInfo & " - " & ex.Message, ex)
            Else
                Throw New System.ApplicationException("Could Not Add Report Variable for report """ & _ReportPath & """ using " & QueryInfo & " - " & ex.Message, ex)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Used only as the index into MultiReportObject.SelectedItems. Nothing in this class changes
    ''' it from its initial 1.
    ''' </summary>
    Private Property CurrentRun() As Integer = 1

    ''' <summary>
    ''' Every caller passes MultiReportObject.MultiPrintAllList, which is also the list handed to
    ''' the header here. Nothing happens when there is no header.
    ''' </summary>
    Private Sub SetValuesFromMultiPrintAllList(ByVal MultiPrintAllList As SortedList(Of Integer, List(Of FENRIZABaseClassItem)))
        If Not QuerySaveHeader Is Nothing Then
            QuerySaveHeader.SetValuesFromMultiPrintAllList(MultiReportObject.MultiPrintAllList)
        End If
    End Sub

    ''' <summary>
    ''' First attempt: run the query (with the multi-report selection when enabled), push
    ''' multi-print values into the header, set report variables and formula fields, prepare image
    ''' blobs, then bind. On any failure it unhooks events again, waits 100 ms and retries once with
    ''' a plain RunQuery. Subreports are bound afterwards. Every failure surfaces as one
    ''' ApplicationException naming the path and query.
    ''' </summary>
    Private Sub SetDataSources(Optional ByVal pDT As DataTable = Nothing)
        Try
            CleanGlobalEvents()
            Dim oDS As DataSet = Nothing
            Try
                If pDT Is Nothing Then
                    If MultiReportObject.Enabled Then
                        ' With multi-report enabled, the query is narrowed to the items selected
                        ' for run CurrentRun, which is always run 1 here.
                        oDS = Query.RunQuery(MultiReportObject.MultiPrintAllList, MultiReportObject.SelectedItems(CurrentRun))

                    Else
                        oDS = Query.RunQuery(MultiReportObject.MultiPrintAllList)

                    End If
                    ' Header values, report variables and formula texts are set before
                    ' SetDataSource in both branches, so the bound report already sees the current
                    ' parameter text.
                    SetValuesFromMultiPrintAllList(MultiReportObject.MultiPrintAllList)
                    AddReportVariables(Me)
                    SetNonRequiredItemsFromQueryFields()
                    cGlobal.SetImageBlobsInDataSet(oDS)
                    ' Only the first table of the returned data set is bound to the main report.
                    ' Any further tables are ignored.
                    SetDataSource(oDS.Tables.Item(0))
                Else
                    SetValuesFromMultiPrintAllList(MultiReportObject.MultiPrintAllList)
                    AddReportVariables(Me)
                    SetNonRequiredItemsFromQueryFields()
                    cGlobal.SetImageBlobsInDataSet(pDT)
                    SetDataSource(pDT)
                End If
            Catch ex As Exception
                ' The retry runs only after the first attempt threw. The 100 ms pause comes after
                ' the second unhook, before the query runs again.
                CleanGlobalEvents()
                Threading.Thread.Sleep(100)
                If pDT Is Nothing Then
                    SetValuesFromMultiPrintAllList(MultiReportObject.MultiPrintAllList)
                    ' Unlike the first attempt, this call passes neither the multi-print list nor
                    ' the selected items, so the retried data is the query's unfiltered result.
                    oDS = Query.RunQuery()
                    AddReportVariables(Me)
                    SetNonRequiredItemsFromQueryFields()
                    Try
                        cGlobal.SetImageBlobsInDataSet(oDS)
                        SetDataSource(oDS.Tables.Item(0))
                    Catch ex1 As Exception
                        ' If binding the retried result still fails the error is passed on,
                        ' so the report is not used without data.
                        Throw
                    End Try

                Else
                    SetValuesFromMultiPrintAllList(MultiReportObject.MultiPrintAllList)
                    AddReportVariables(Me)
                    SetNonRequiredItemsFromQueryFields()
                    cGlobal.SetImageBlobsInDataSet(pDT)
                    SetDataSource(pDT)

                End If

            End Try

            ' Runs again on the main report after either path. It rewrites the same lookup texts
            ' already set before binding.
            AddReportVariables(Me)

            Dim oQuery As cQuery = Nothing
            Dim oSubReportDoc As System.Data.DataSet = Nothing
            Dim oReportDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing

            'Load the subreport queryfields with values from the main reports queryfield if subreportqueryfield is null and corresponding main report queryfield is not null.
            For Each oQF As cQueryField In Query.QueryFields
                If String.Compare(oQF.FieldType, "Subreport", True) = 0 Then 'filter this so that we only deal with subreports
                    oQuery = GlobalsShared.Queries.GetQueryByKey(oQF.FieldName)
                    oSubReportDoc = oQuery.RunQuery()

                    ' The subreport inside the .rpt must be named exactly the query key plus
                    ' ".rpt". Otherwise the lookup fails and the outer catch reports the whole
                    ' data-source step as failed.
                    oReportDoc = Me.Subreports.Item(oQuery.QueryKey & ".rpt")
                    AddReportVariables(oReportDoc)

                    'Load the DataSource with the appropriate Result set
                    cGlobal.SetImageBlobsInDataSet(oSubReportDoc.Tables.Item(0))
                    oReportDoc.SetDataSource(oSubReportDoc.Tables.Item(0))

                    ' The subreport document returned by OpenSubreport is not kept. Formula fields
                    ' below are set on oReportDoc, the object fetched from Subreports.
                    Me.OpenSubreport(oQuery.QueryKey & ".rpt")

                    For Each oSubQF As cQueryField In oQuery.QueryFields
                        ' Item returns the main query's field of the same name, or Nothing when
                        ' the main query has no such field.
                        Dim oMainQF As cQueryField = Query.QueryFields.Item(oSubQF.FieldName)
                        'If the value in the sub Query Field is blank
                        ' and the value in the field with the same name in the main
                        ' query field is populated...
                        If Not oMainQF Is Nothing And oSubQF.FieldValue Is Nothing Then
                            ' ...then transfer the value, not requiring the same update
                            ' in every report that runs this subquery.

                            oSubQF.FieldValue = oMainQF.FieldValue
                            ' Both the value and the type are copied. For example, an empty sub
                            ' field "CaseNumber" next to a main "CaseNumber" of "24-100" becomes
                            ' "24-100" with the main field's type. Sub fields that already hold a
                            ' value are left as they are.
                            oSubQF.FieldType = oMainQF.FieldType
                        End If

                        Dim ff As FormulaFieldDefinition = Nothing
                        ' Subreport-typed fields have no formula of their own and are skipped.
                        If Not oSubQF.FieldType.ToLower = "subreport" Then
                            Try
                                Dim bFound As Boolean = False
                                ' Formula names are matched case-insensitively here, while
                                ' SetNonRequiredItemsFromQueryFields matches main-report formulas
                                ' with an exact comparison.
                                For Each of1 As FormulaFieldDefinition In oReportDoc.DataDefinition.FormulaFields
                                    If (of1.Name.ToLower = oSubQF.FieldName.ToLower) Then
                                        ff = of1
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                                ' Resets ff so a field with no matching formula cannot reuse the
                                ' formula found for an earlier field.
                                If bFound = False Then
                                    ff = Nothing
                                End If
                            Catch exFindField As Exception
                                ff = Nothing
                            End Try
                            If Not ff Is Nothing Then
                                ' A Nothing value leaves the formula's designed text in place. Any
                                ' other value is written as a quoted string literal.
                                If Not oSubQF.FieldValue Is Nothing Then
                                    ff.Text = """" & oSubQF.FieldValue.ToString() & """"
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            Throw New System.ApplicationException("Failure Setting Data Source for Report """ & _ReportPath & """ " & QueryInfo & " - " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Used in every error message this class raises. It returns "(No Query!)" once Dispose has
    ''' cleared the query.
    ''' </summary>
    Public ReadOnly Property QueryInfo() As String
        Get
            If _Query Is Nothing Then
                Return "(No Query!)"
            Else
                Return "QueryID# " & _Query.ID & " (" & _Query.ToString & ")"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Backing field for QuerySaveHeader. Assign through the property so the query fields are
    ''' reloaded from the header's saves.
    ''' </summary>
    Private WithEvents _QuerySaveHeader As cQuerySaveHeader = Nothing
    Private _overrideJudgeParty As cParty = Nothing

    ''' <summary>
    ''' When set, this party replaces the judge lookup for JDGPartyID fields in
    ''' LoadQueryFieldsAsNecessary and supplies the signature and source ID in the AddJudgeSignature
    ''' path of RunReport.
    ''' </summary>
    Public Property OverrideJudgeParty() As cParty
        Get
            Return _overrideJudgeParty
        End Get
        Set(ByVal value As cParty)
            _overrideJudgeParty = value
        End Set
    End Property

    ''' <summary>
    ''' When True, SetDestinationObject treats a read-only case as writable, both for marking an
    ''' existing auto docket and for creating a new one.
    ''' </summary>
    Dim bBypassCaseReadOnly As Boolean = False
    'ugly but needed in order to print writs for old cases
    Public Property BypassCaseReadOnly() As Boolean
        Get
            Return bBypassCaseReadOnly
        End Get
        Set(ByVal value As Boolean)
            bBypassCaseReadOnly = value
        End Set
    End Property


    Public ReadOnly Property Query() As cQuery
        Get
            Return _Query
        End Get

    End Property

    ''' <summary>
    ''' Set from the constructor or by SetDestinationObject. ManageQuerySaves does nothing while
    ''' this is Nothing.
    ''' </summary>
    Dim _DestinationObject As FENRIZABaseClassItem = Nothing
    ''' <summary>
    ''' True only when SetDestinationObject built the destination with CreateInstance rather than
    ''' taking it from the case, which tells Dispose that this class owns it.
    ''' </summary>
    Dim bDisposeDestinationObject As Boolean
    Public Property DestinationObject() As FENRIZABaseClassItem
        Get
            Return _DestinationObject
        End Get
        Set(value As FENRIZABaseClassItem)
            _DestinationObject = value
        End Set
    End Property

    'Protected query for which this cReportDoc is doing work.
    Private _Query As cQuery = Nothing

    ''' <summary>
    ''' Full path of the .rpt file, kept for error messages after loading.
    ''' </summary>
    Private _ReportPath As String

    ''' <summary>
    ''' Assigning a header while a query exists immediately overwrites the query field values with
    ''' the header's saved values. So SetDestinationObject and ManageQuerySaves reload field values
    ''' whenever they pick an existing header.
    ''' </summary>
    Public Property QuerySaveHeader() As cQuerySaveHeader
        Get
            Return _QuerySaveHeader
        End Get
        Set(ByVal value As cQuerySaveHeader)
            _QuerySaveHeader = value
            If Not QuerySaveHeader Is Nothing AndAlso Not Query Is Nothing Then
                Query.QueryFields.LoadQueryFieldsFromQuerySaves(QuerySaveHeader.QuerySaves)
            End If
        End Set
    End Property

    '10/10/2016 originally, reports containted objects/applications passed in from the event popup... now, from a queryloader or from a report queue.
    ' still used to load the queryfields with current data from objects being passed in 'contained' within the report.
    Private _ReportObjects As List(Of FENRIZABaseClassItem) = Nothing
    ''' <summary>
    ''' One disposal flag per object added through AddBaseItem, at the same index as the object in
    ''' ReportObjects.
    ''' </summary>
    Private ReportObjectsDispose As List(Of Boolean) = New List(Of Boolean)

    ''' <summary>
    ''' The getter creates an empty list on first use, so callers never see Nothing. The setter
    ''' clears the previous list in place, which also empties it for anyone still holding it, then
    ''' adopts the new list.
    ''' </summary>
    Public Property ReportObjects() As List(Of FENRIZABaseClassItem)
        Get
            If _ReportObjects Is Nothing Then
                _ReportObjects = New List(Of FENRIZABaseClassItem)
            End If
            Return _ReportObjects
        End Get
        Set(value As List(Of FENRIZABaseClassItem))
            If Not _ReportObjects Is Nothing Then
                _ReportObjects.Clear()
                _ReportObjects = Nothing
            End If
            _ReportObjects = value
            ' Each adopted item is already in the list, so AddBaseItem only loads query fields
            ' from it and adds no disposal flag.
            For Each oBaseItem As FENRIZABaseClassItem In ReportObjects
                AddBaseItem(oBaseItem) 'Add the item in (no disposal)
            Next
        End Set
    End Property
    ''' <summary>
    ''' Nothing is rejected with False. An item already present keeps the disposal flag from when it
    ''' was first added. The result is False whenever there is no query, even though the item has
    ''' still been added to ReportObjects.
    ''' </summary>
    Public Overloads Function AddBaseItem(ByVal pBaseItem As FENRIZABaseClassItem, Optional ByVal bDisposeWhenDone As Boolean = False) As Boolean
        If pBaseItem Is Nothing Then
            Return False
        End If
        If Not ReportObjects.Contains(pBaseItem) Then
            ReportObjects.Add(pBaseItem)
            ReportObjectsDispose.Add(bDisposeWhenDone)
        End If

        If Not Query Is Nothing Then
            'This does nothing to the querysave row from the querysaveheader but it just fills in values relevant from the base item
            '  into the query fields.
            Query.LoadQueryFieldsFromItem(pBaseItem)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same bookkeeping as the other overload, but the query fills only the named field from the
    ''' item. pbSignatureRequired is passed through for that field.
    ''' </summary>
    Public Overloads Function AddBaseItem(ByVal pBaseItem As FENRIZABaseClassItem,
                                          ByVal pFieldName As String,
                                          Optional ByVal bDisposeWhenDone As Boolean = False,
                                          Optional ByVal pbSignatureRequired As Boolean = True) As Boolean
        If pBaseItem Is Nothing Then
            Return False
        End If
        If Not ReportObjects.Contains(pBaseItem) Then
            ReportObjects.Add(pBaseItem)
            ReportObjectsDispose.Add(bDisposeWhenDone)
        End If

        If Not Query Is Nothing Then
            'This does nothing to the querysave row from the querysaveheader but it just fills in values relevant from the base item
            '  into the query fields.
            Query.LoadQueryFieldsFromItem(pBaseItem, pFieldName, pbSignatureRequired)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 01/07/2015 changed sql query to restrict the selection of casedocketid and add filter
    ''' </summary>
    ''' <param name="caseID"></param>
    ''' <param name="docketCodeID"></param>
    ''' <param name="queryID"></param>
    ''' <param name="queryFieldID"></param>
    ''' <returns>most recent querysave with sourcetableid field</returns>
    Public Function GetLastSourceTableID(ByVal caseID As Integer, ByVal docketCodeID As Integer, ByVal queryID As Integer, ByVal queryFieldID As Integer) As Integer
        ' Finds the newest header for this query attached to a case docket of this case that has
        ' this docket code and whose own source is the case, where newest means the highest docket
        ' ID. It then returns that header's saved sourcetableid for the given query field, which
        ' for JDGPartyID is the judge's party. The IDs are formatted straight into the SQL text.
        ' Each appended fragment ends with a space so the parts stay separated.
        Dim iResultID As Integer = 0
        Dim sbGetLastJudgeIDUsedForOrder As New StringBuilder
        sbGetLastJudgeIDUsedForOrder.AppendLine("SELECT sourcetableid ")
        sbGetLastJudgeIDUsedForOrder.AppendLine("FROM   tblquerysave ")
        sbGetLastJudgeIDUsedForOrder.AppendFormat("WHERE queryfieldid = {0} ", queryFieldID)
        sbGetLastJudgeIDUsedForOrder.AppendLine("AND querysaveheaderid = (SELECT TOP 1 Isnull(querysaveheaderid, 0) ")
        sbGetLastJudgeIDUsedForOrder.AppendLine("FROM   tblquerysaveheader ")
        sbGetLastJudgeIDUsedForOrder.AppendFormat("WHERE queryid = {0} ", queryID)
        sbGetLastJudgeIDUsedForOrder.AppendLine("AND sourcetablename = 'tblCaseDocket' ")
        sbGetLastJudgeIDUsedForOrder.AppendLine("AND sourcetableid IN ")
        sbGetLastJudgeIDUsedForOrder.AppendFormat("(SELECT casedocketid FROM tblCaseDocket WHERE caseid = {0} AND docketcodeid = {1} and sourcetablename = 'tblCase' and sourcetableid = {0}) ", caseID, docketCodeID)
        sbGetLastJudgeIDUsedForOrder.AppendLine("ORDER  BY sourcetableid DESC)")
        Try
            ' Any database or conversion error is swallowed and 0 is returned, and callers treat 0
            ' as "no previous value".
            iResultID = CIntFromObj(GlobalsShared.Database.ExecuteScalar(sbGetLastJudgeIDUsedForOrder.ToString))
        Catch ex As Exception
            'no need to throw this
        End Try
        Return iResultID
    End Function

    ''' <summary>
    ''' For each query field that names a business object type but has no source yet, builds or
    ''' finds a matching object and registers it with AddBaseItem under the field name, so the query
    ''' fills that field from it. It recurses into subreport queries. AddBaseItem always loads into
    ''' Query, the main report's query, even while pcQuery points at a subreport's query.
    ''' </summary>
    Private Sub LoadQueryFieldsAsNecessary(ByVal pCase As cCase, Optional ByRef pcQuery As cQuery = Nothing)
        If Query Is Nothing Then
            Exit Sub
        End If
        Dim oQuery As cQuery = Query
        If Not pcQuery Is Nothing Then
            oQuery = pcQuery
        End If
        Dim oBaseItem As FENRIZABaseClassItem = Nothing
        Dim sProcessActionType As String = String.Empty
        Dim oParty As cParty = Nothing
        Dim oCaseParty As cCaseParty = Nothing
        ' Placeholder objects get negative IDs -1, -2, -3 in creation order, which keeps them
        ' distinct from one another. The counters are local, so each recursive call starts again
        ' at -1.
        Dim iCasePartiesTemporaryID As Integer = 1
        Dim iPartyNamesTemporaryID As Integer = 1
        'LoadQueryFields vs. Load in the case there are Party/docket/whatever related queries.
        For Each oQueryField As cQueryField In oQuery.QueryFields
            ' Fields with no object type, or whose source object is already set, are skipped
            ' unless they are subreport fields.
            If oQueryField.FieldObject.Length > 0 AndAlso oQueryField.SourceObject Is Nothing Then
                If String.Compare(oQueryField.FieldObject, "FENRIZA.Court.Business.cParty", True) = 0 Then
                    ' The field default "loggedinuserpartyid" (any case) loads the current user's
                    ' party. It is flagged for disposal because this class created it.
                    If String.Compare(oQueryField.FieldDefault, "loggedinuserpartyid", True) = 0 Then
                        oParty = New cParty(GlobalsShared.Database, GlobalsShared)
                        oParty.Load(GlobalsShared.Database.CurrentUser.PartyID)
                        AddBaseItem(oParty.ToBaseItem, oQueryField.FieldName, True)
                    ElseIf String.Compare(oQueryField.FieldName, "JDGPartyID", True) = 0 AndAlso Not oQueryField.ParentQueryFields.HasMultiPrintQueryFieldID(oQueryField.ID) Then
                        'Use the judge's partyid who signed the most previous order that used this field (JDGPartyID), otherwise use the current judge on the case
                        ' but only if the queryfield hasn't been used in a Multi Print Report.
                        If Not OverrideJudgeParty Is Nothing Then
                            ' An override judge always wins, even over a judge signed on an
                            ' earlier order.
                            AddBaseItem(OverrideJudgeParty.ToBaseItem, oQueryField.FieldName, True)
                        Else
                            ' For example, a previous signer 55 with case judge 60 loads 55. A
                            ' previous signer of 60, or none (0), loads the case judge 60. With no
                            ' case and no previous signer, the party stays unloaded but is still
                            ' added. A case ID of 0 is passed when there is no case.
                            Dim iPrevJudgePartyID As Integer = GetLastSourceTableID(If(pCase IsNot Nothing, pCase.CaseID, 0), Query.DocketCodeID, Query.QueryID, oQueryField.QueryFieldID)
                            oParty = New cParty(GlobalsShared.Database, GlobalsShared)
                            If iPrevJudgePartyID > 0 AndAlso (pCase Is Nothing OrElse iPrevJudgePartyID <> pCase.JudgeID) Then
                                oParty.Load(iPrevJudgePartyID)
                            ElseIf pCase IsNot Nothing Then
                                oParty.Load(pCase.JudgeID)
                            End If
                            AddBaseItem(oParty.ToBaseItem, oQueryField.FieldName, True)
                        End If
                    Else
                        'no need to load an instance of an object in the event the query should use a select querysave in the report...
                        ' it isn't always necessary to fill a param that's a select from this particpant query set.
                        Dim oPartyNamesParty As New cParty(GlobalsShared.Database, GlobalsShared)
                        ' A placeholder party is built only to carry text: its single name is the
                        ' field's question, so the report can show that question where a party
                        ' name would appear.
                        oPartyNamesParty.SuppressDirty = True
                        oPartyNamesParty.PartyID = -1 * iPartyNamesTemporaryID
                        iPartyNamesTemporaryID += 1
                        Dim oPartyName As New cPartyName(GlobalsShared.Database, GlobalsShared)
                        oPartyName.SuppressDirty = True
                        oPartyName.LastOrBusinessName = oQueryField.FieldQuestion
                        oPartyNamesParty.PartyNames.Add(oPartyName)
                        ' The field's Required flag is passed in the signature-required position.
                        AddBaseItem(oPartyNamesParty, oQueryField.FieldName, True, oQueryField.Required)
                    End If
                ElseIf String.Compare(oQueryField.FieldObject, "FENRIZA.Court.Business.cCaseParty", True) = 0 Then
                    ' Every case-party branch needs a case, so these fields stay unfilled when
                    ' RunReport gets no case.
                    If Not pCase Is Nothing Then
                        ' The Contains checks are order-dependent. "DEFATT" and "PLTFATT" must
                        ' come before "DEF" and "PLTF", because a name like "DEFATTSign" also
                        ' contains "DEF" and would otherwise resolve to the defendant instead of
                        ' the defendant's attorney.
                        If oQueryField.FieldName.ToUpper.Contains("DEFATT") Then
                            ' Looks up the case party of type "ATT" whose party is the case's
                            ' defendant attorney.
                            oCaseParty = pCase.CaseParties.GetByPartyIDCasePartyType(pCase.DefendantAttorneyID, "ATT")

                            If oCaseParty Is Nothing Then
                                ' With no attorney on the case, a placeholder attorney with a
                                ' temporary negative ID is added so the field still resolves, and
                                ' no signature is required from it.
                                Dim oATTcp As New cCaseParty(GlobalsShared.Database, GlobalsShared)
                                oATTcp.SuppressDirty = True
                                oATTcp.ID = -1 * iCasePartiesTemporaryID
                                oATTcp.CasePartyType = "ATT"
                                iCasePartiesTemporaryID += 1
                                MyClass.AddBaseItem(oATTcp, oQueryField.FieldName, True, False)
                            Else
                                ' A sub type of "1" marks a self-representing attorney. Clearing
                                ' SignatureRequired on the field also affects
                                ' CreateQuerySaveRecord, which then records a signed date instead
                                ' of a placeholder image.
                                If String.Compare(oCaseParty.CasePartySubType, "1", True) = 0 Then
                                    'self representing defendant attorney always willing to sign for defendant
                                    oQueryField.SignatureRequired = False
                                    MyClass.AddBaseItem(oCaseParty, oQueryField.FieldName, , False)
                                Else
                                    MyClass.AddBaseItem(oCaseParty, oQueryField.FieldName)
                                End If
                            End If
                        ElseIf oQueryField.FieldName.ToUpper.Contains("PLTFATT") Then
                            ' Same attorney handling as the defendant branch, using the plaintiff
                            ' attorney's party and the "PLTFATT" fields.
                            oCaseParty = pCase.CaseParties.GetByPartyIDCasePartyType(pCase.PlaintiffAttorneyID, "ATT")

                            If oCaseParty Is Nothing Then
                                Dim oATTcp As New cCaseParty(GlobalsShared.Database, GlobalsShared)
                                oATTcp.SuppressDirty = True
                                oATTcp.ID = -1 * iCasePartiesTemporaryID
                                oATTcp.CasePartyType = "ATT"
                                iCasePartiesTemporaryID += 1
                                MyClass.AddBaseItem(oATTcp, oQueryField.FieldName, True, False)
                            Else
                                If String.Compare(oCaseParty.CasePartySubType, "1", True) = 0 Then
                                    'self representing plaintiff attorney always willing to sign for plaintiffs
                                    oQueryField.SignatureRequired = False
                                    MyClass.AddBaseItem(oCaseParty, oQueryField.FieldName, , False)
                                Else
                                    MyClass.AddBaseItem(oCaseParty, oQueryField.FieldName)
                                End If
                            End If
                        ElseIf oQueryField.FieldName.ToUpper.Contains("DEF") Then
                            ' Uses the case party of type "DEF" for the case's first defendant.
                            ' When none exists the field is left unfilled, without a placeholder.
                            oCaseParty = pCase.CaseParties.GetByPartyIDCasePartyType(pCase.FirstDefendantID, "DEF")
                            If Not oCaseParty Is Nothing Then
                                MyClass.AddBaseItem(oCaseParty.ToBaseItem, oQueryField.FieldName)
                            End If
                        ElseIf oQueryField.FieldName.ToUpper.Contains("PLTF") Then
                            oCaseParty = pCase.CaseParties.GetByPartyIDCasePartyType(pCase.FirstPlaintiffID, "PLTF")
                            If Not oCaseParty Is Nothing Then
                                MyClass.AddBaseItem(oCaseParty.ToBaseItem, oQueryField.FieldName)
                            End If
                        ElseIf oQueryField.FieldName.ToUpper.Contains("PG") Then
                            ' For "PG", "VICT" and "WIT", the first case party of that type is
                            ' used, without matching a specific party ID.
                            oCaseParty = pCase.CaseParties.GetByCasePartyType("PG")
                            If Not oCaseParty Is Nothing Then
                                MyClass.AddBaseItem(oCaseParty.ToBaseItem, oQueryField.FieldName)
                            End If
                        ElseIf oQueryField.FieldName.ToUpper.Contains("VICT") Then
                            oCaseParty = pCase.CaseParties.GetByCasePartyType("VICT")
                            If Not oCaseParty Is Nothing Then
                                MyClass.AddBaseItem(oCaseParty.ToBaseItem, oQueryField.FieldName)
                            End If
                        ElseIf oQueryField.FieldName.ToUpper.Contains("WIT") Then
                            oCaseParty = pCase.CaseParties.GetByCasePartyType("WIT")
                            If Not oCaseParty Is Nothing Then
                                MyClass.AddBaseItem(oCaseParty.ToBaseItem, oQueryField.FieldName)
                            End If
                        End If
                    End If
                End If
            ElseIf oQueryField.FieldType.ToLower = "subreport" Then
                ' Only reached for fields skipped by the object branch above. The subreport's
                ' query is filled recursively, then every same-named subreport field is
                ' overwritten with the main field's value and type. SetDataSources, by contrast,
                ' copies only into empty subreport fields.
                Dim oSubReportQuery As cQuery = GlobalsShared.Queries.GetByQueryKeyQueryType(oQueryField.FieldName, "Subreport")
                If Not oSubReportQuery Is Nothing Then
                    LoadQueryFieldsAsNecessary(pCase, oSubReportQuery)

                    'Load the subreport queryfields with values from the main report's queryfields.
                    For Each oSubQF As cQueryField In oQuery.QueryFields
                        Dim oQF As cQueryField = oSubReportQuery.QueryFields.Item(oSubQF.FieldName)
                        If Not oQF Is Nothing Then
                            oQF.FieldValue = oSubQF.FieldValue
                            oQF.FieldType = oSubQF.FieldType
                        End If
                    Next
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' sets up the destination object to which a querysave (signature eventually)
    ''' should be added. Will be Nothing when the querysave is attached to a case or event and sourcetableX will be set accordingly.
    ''' </summary>
    ''' <param name="pCase"></param>
    ''' <remarks></remarks>
    Public Sub SetDestinationObject(ByVal pCase As cCase)

        ' Does nothing without a case. With no header, it finds the newest unfinalized header on
        ' the query's auto docket and adopts it and its docket, or creates a new docket. A header
        ' supplied earlier instead decides the destination from its own source table.
        If Not pCase Is Nothing Then
            Dim oType As System.Type = Nothing
            If QuerySaveHeader Is Nothing Then
                'this is a new save
                If DestinationObject Is Nothing Then
                    ' Only queries tied to a docket code attach to a case docket. With a code of
                    ' 0, no destination is chosen here and ManageQuerySaves later returns at once
                    ' unless the constructor supplied one.
                    If Query.DocketCodeID > 0 Then
                        'attach to the first case docket
                        Dim oSourceObject As FENRIZABaseClassItem = Nothing
                        ' The first field flagged as the auto-docket source supplies the object
                        ' the docket is about. If none is flagged the source stays Nothing, and no
                        ' new docket is created further down.
                        For Each oParamQueryField As cQueryField In Query.QueryFields
                            If oParamQueryField.AutoDocketSource Then
                                oSourceObject = oParamQueryField.SourceObject
                                Exit For
                            End If
                        Next


                        If Not pCase Is Nothing Then
                            ' A read-only case blocks both marking an existing auto docket and
                            ' creating a new one, unless BypassCaseReadOnly is set.
                            Dim bEventIsNotReadOnly As Boolean = Not pCase.IsReadOnly
                            If BypassCaseReadOnly Then bEventIsNotReadOnly = True
                            Dim bIsUnFinalizedDocketFound As Boolean = False
                            Dim oTmpQuerySaveHeaders As New cQuerySaveHeaders(GlobalsShared.Database, GlobalsShared)
                            Dim oFirstCaseDocket As cCaseDocket = pCase.CaseDockets.FindAutoDocket(oSourceObject, Query.DocketCodeID)
                            If Not oFirstCaseDocket Is Nothing Then
                                oTmpQuerySaveHeaders.LoadBySourceTableNameSourceTableIDQueryID(oFirstCaseDocket.GetTableName, oFirstCaseDocket.ID, Query.QueryID)
                                'determine if we are re-running an unfinalized query or if a new querysaveheader is required
                                oTmpQuerySaveHeaders.Sort("ID DESC") 'sort descending ID 
                                ' The headers are sorted newest first, so only the most recent
                                ' unfinalized header is reused. Older unfinalized ones for the
                                ' same docket are ignored.
                                For Each oTmpQuerySaveHeader As cQuerySaveHeader In oTmpQuerySaveHeaders
                                    If oTmpQuerySaveHeader.eFinalizeStatus <> enumFinalizeStatus.Finalized Then
                                        ' The case's own header instance is preferred, so changes
                                        ' made through this report show up in the case's
                                        ' collection too.
                                        If Not pCase Is Nothing AndAlso pCase.QuerySaveHeaders.Contains(oTmpQuerySaveHeader.QuerySaveHeaderID) Then
                                            QuerySaveHeader = pCase.QuerySaveHeaders.Item(oTmpQuerySaveHeader.QuerySaveHeaderID)
                                        Else
                                            QuerySaveHeader = oTmpQuerySaveHeader
                                        End If
                                        bIsUnFinalizedDocketFound = True
                                        Exit For
                                    End If
                                Next
                            End If
                            If bIsUnFinalizedDocketFound Then
                                'remove from the collection to avoid being disposed with object
                                oTmpQuerySaveHeaders.Remove(QuerySaveHeader)
                                ' The business type is derived from the table name, e.g.
                                ' "tblCaseDocket" becomes
                                ' "FENRIZA.Court.Business.cCaseDocket"; every "tbl" in the
                                ' name is replaced.
                                Dim sDestinationTypeName As String = String.Format("FENRIZA.Court.Business.{0}", QuerySaveHeader.SourceTableName.Replace("tbl", "c"))
                                ' The type is found by its full name. Table names must therefore
                                ' map to a loaded business class, as described in the comment
                                ' above.
                                oType = cGlobal.GetTypeByFullName(sDestinationTypeName)
                                ' GetChild returns the case's own instance when the case already
                                ' holds it. Otherwise a new instance is built and loaded from the
                                ' database by the header's source ID, and this class becomes its
                                ' owner.
                                DestinationObject = pCase.GetChild(oType, QuerySaveHeader.SourceTableID)
                                If DestinationObject Is Nothing Then
                                    bDisposeDestinationObject = True
                                    Dim objcol As New List(Of Object)
                                    objcol.Add(Query._DB)
                                    objcol.Add(Query.GlobalClass)
                                    ' The constructor arguments are the database and the global
                                    ' class, in the same order every business constructor in this
                                    ' class receives them.
                                    DestinationObject = cGlobal.CreateInstance(oType, objcol.ToArray)
                                    DestinationObject.Load(QuerySaveHeader.SourceTableID)
                                    objcol.Clear()
                                End If
                                If Query.AutoDocketImage AndAlso bEventIsNotReadOnly Then
                                    ' A DocumentCount of -1 plus a save plays the same role as in
                                    ' ManageQuerySaves, where it makes the docket rebuild its
                                    ' document sequences on the next save.
                                    Query.QueryAutoDocket = TryCast(DestinationObject, cCaseDocket)
                                    Query.QueryAutoDocket.DocumentCount = -1
                                    Query.QueryAutoDocket.Save()
                                End If
                            End If
                            ' The reused header was removed from the temporary collection just
                            ' before this, so it survives the collection's disposal.
                            oTmpQuerySaveHeaders.Dispose()
                            If QuerySaveHeader Is Nothing Then
                                'there is no QuerySaveHeader, lets add one
                                'Force an auto or auto image docket means the destination object isn't set to the object in the querystring
                                'because we are creating a new docket
                                If bEventIsNotReadOnly AndAlso Not oSourceObject Is Nothing Then
                                    ' A new auto docket is created only when the case is writable
                                    ' and a source object exists. Its source is that object, not
                                    ' the case.
                                    Query.QueryAutoDocket = pCase.CaseDockets.CreateNew
                                    Dim oDC As cDocketCode = pCase.GlobalClass.DocketCodes(Query.DocketCodeID)
                                    With Query.QueryAutoDocket
                                        .SourceTableID = oSourceObject.ID
                                        .SourceTableName = oSourceObject.GetTableName
                                        .DocketCodeID = Query.DocketCodeID
                                        ' Parsing problems in the docket text are logged as
                                        ' warnings with the resulting text and the code's original
                                        ' text. They never stop the docket from being created.
                                        .DocketText = oDC.Parse(oSourceObject)
                                        If oDC.Parser.ErrorCount > 0 Then
                                            pCase.GlobalClass.LogMessage("AutoDocket from " & oSourceObject.GetType.Name & " (" & oSourceObject.ToString & ") had " & oDC.Parser.ErrorCount & " error(s) - " & .DocketText & " from Docket Code: " & oDC.DocketCode & "(ID: " & oDC.ID & ") Original Docket Text: """ & oDC.DocketText & """", , TraceEventType.Warning)
                                        End If
                                        ' The docket date starts at MinValue. When the docket code
                                        ' has a date default, ParseDate may set it, and the
                                        ' returned text is logged unless it is blank or equals the
                                        ' default-date text.
                                        Dim dDocketDate As Date = Date.MinValue
                                        If Not oDC.DocketDateDefault = "" Then
                                            Dim parsedDate As String = oDC.ParseDate(oSourceObject, dDocketDate)
                                            If parsedDate.Length > 0 AndAlso Not parsedDate.Trim = "1/1/0001 12:00:00 AM" Then
                                                pCase.GlobalClass.LogMessage("AutoDocket DateParsing from " & oSourceObject.GetType.Name & " (" & oSourceObject.ToString & ") had " & oDC.Parser.ErrorCount & " error(s) - " & parsedDate & " from Docket Code: " & oDC.DocketCode & "(ID: " & oDC.ID & ")", , TraceEventType.Warning)
                                            End If
                                        End If
                                        ' Any date that is still unset falls back to today's date
                                        ' from the database server.
                                        If dDocketDate = Date.MinValue Then
                                            'default
                                            dDocketDate = pCase._DB.GetCurrentDateTime.Date
                                        End If
                                        .DocketDate = dDocketDate
                                        ' The new docket goes after the others on the same date.
                                        ' For example, if the highest sequence number already on
                                        ' that date is 2, this docket gets 3.
                                        .DocketSequenceNumber = .ParentCaseDockets.GetMaxSequenceNumber(.DocketDate) + 1
                                        .Save()

                                        ' Reference numbers are assigned only when both the case's
                                        ' court type and the docket code have reference numbering
                                        ' switched on.
                                        If pCase.CourtType.AssignReferenceNumbers AndAlso Not oDC Is Nothing AndAlso oDC.AssignReferenceNumbers Then 'Special Setting to automatically assign new reference numbers to a docket
                                            .AssignReferenceNumber = True
                                            .ReferenceNumber = cDocketRefNumber.UpdateCaseDocketRefNum(pCase.CaseID, .CaseDocketID, .DocketDate, .DocketSequenceNumber)
                                        End If
                                    End With
                                    'this casedocket is the destination object to which the querysaveheader will be added
                                    If Query.AutoDocketImage Then 'this Query will have a querysave documentas well as the querysaveheader
                                        ' Without AutoDocketImage, the new docket is saved but the
                                        ' destination stays Nothing. ManageQuerySaves then creates
                                        ' no header or document.
                                        DestinationObject = Query.QueryAutoDocket
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            Else
                'the querysaveheader was passed in the params... might not be attached to a case.
                Dim oSourceObject As FENRIZABaseClassItem = Nothing
                ' A header supplied to the constructor names its own source table and ID. That
                ' object replaces any destination passed to the constructor, because GetChild's
                ' result is assigned unconditionally.
                If Not pCase Is Nothing Then
                    Dim sDestinationTypeName As String = String.Format("FENRIZA.Court.Business.{0}", QuerySaveHeader.SourceTableName.Replace("tbl", "c"))
                    oType = cGlobal.GetTypeByFullName(sDestinationTypeName)
                    Dim slastCheck As String = oType.Name
                    DestinationObject = pCase.GetChild(oType, QuerySaveHeader.SourceTableID)
                End If
                ' A source object the case does not hold is loaded fresh and owned by this class,
                ' which Dispose then disposes.
                If DestinationObject Is Nothing Then
                    bDisposeDestinationObject = True
                    Dim objcol As New List(Of Object)
                    objcol.Add(Query._DB)
                    objcol.Add(Query.GlobalClass)
                    DestinationObject = cGlobal.CreateInstance(oType, objcol.ToArray)
                    DestinationObject.Load(QuerySaveHeader.SourceTableID)
                    objcol.Clear()
                End If
                oType = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs a destination. It reuses the newest unfinalized header for the destination and query,
    ''' or creates a new one in Started status. A new header also gets a new PDF document record
    ''' placed first among the destination's documents. New headers get one save per field
    ''' (subreport fields included); reused headers push their saves back into the fields.
    ''' </summary>
    Public Sub ManageQuerySaves(ByVal pCase As cCase, ByVal pEvent As cEvent)
        If DestinationObject Is Nothing Then
            Exit Sub
        End If
        Dim bQuerySaveHeaderAlreadyExists As Boolean = False
        If QuerySaveHeader Is Nothing Then
            Dim oTmpQuerySaveHeaders As New cQuerySaveHeaders(GlobalsShared.Database, GlobalsShared)
            oTmpQuerySaveHeaders.LoadBySourceTableNameSourceTableIDQueryID(DestinationObject.GetTableName, DestinationObject.ID, Query.QueryID)
            If oTmpQuerySaveHeaders.Count > 0 Then
                ' Sorting by descending header ID makes the most recent unfinalized header the one
                ' reused.
                oTmpQuerySaveHeaders.Sort("QuerySaveHeaderID DESC")
                For Each oTmpQuerySaveHeader As cQuerySaveHeader In oTmpQuerySaveHeaders
                    If oTmpQuerySaveHeader.eFinalizeStatus <> enumFinalizeStatus.Finalized Then
                        If Not pCase Is Nothing AndAlso pCase.QuerySaveHeaders.Contains(oTmpQuerySaveHeader.QuerySaveHeaderID) Then
                            QuerySaveHeader = pCase.QuerySaveHeaders.Item(oTmpQuerySaveHeader.QuerySaveHeaderID)
                        Else
                            QuerySaveHeader = oTmpQuerySaveHeader
                        End If
                        bQuerySaveHeaderAlreadyExists = True
                        Exit For
                    End If
                Next
            End If
        Else
            ' A header already set, from the constructor or SetDestinationObject, counts as
            ' existing, so no new document is created for it.
            bQuerySaveHeaderAlreadyExists = True
        End If
        Dim bDoNotFillQuerySaveHeader As Boolean = False
        If QuerySaveHeader Is Nothing Then
            ' Only a header created here gets its saves built from the current query field values.
            bDoNotFillQuerySaveHeader = True
            If pCase Is Nothing Then
                QuerySaveHeader = New cQuerySaveHeader(GlobalsShared.Database, GlobalsShared)
            Else
                ' With a case, the header is created in the case's own collection and stamped with
                ' the case ID. Without one, it is created alone.
                QuerySaveHeader = pCase.QuerySaveHeaders.CreateNew
                QuerySaveHeader.CaseID = pCase.CaseID
            End If

            With QuerySaveHeader
                .SourceTableName = DestinationObject.GetTableName
                .SourceTableID = DestinationObject.ID
                .QueryID = Query.QueryID
                .eFinalizeStatus = enumFinalizeStatus.Started
                .Save()
            End With
        End If

        ' A PDF document record is created only for a new header.
        If Not bQuerySaveHeaderAlreadyExists Then
            Dim oDocuments As cDocuments = New cDocuments(GlobalsShared.Database, GlobalsShared)
            oDocuments.LoadBySourceTableIDSourceTableName(DestinationObject.ID, DestinationObject.GetTableName)
            If TypeOf DestinationObject Is cCaseDocket Then
                ' force automatic createion of the correct number of document sequences once a save occurs.
                DirectCast(DestinationObject, cCaseDocket).DocumentCount = -1
                DestinationObject.Save()
            End If
            Dim oNewDocument As cDocument = New cDocument(GlobalsShared.Database, GlobalsShared)
            QuerySaveHeader.Document = oNewDocument
            oDocuments.Add(QuerySaveHeader.Document)
            With QuerySaveHeader.Document
                .SourceTableName = DestinationObject.GetTableName
                .SourceTableID = DestinationObject.ID
                .DocumentExtension = "pdf"
                ' Every existing document's sequence is shifted up before the new one takes
                ' sequence 1. For example, documents at 1 and 2 become 2 and 3, and the new
                ' document becomes 1.
                oDocuments.IncrementDocumentSequences()
                .DocumentSequence = 1 ' just bumped the sequence by 1 everywhere else... just a save for now.
                .PageSequence = 1
                .Save()
            End With
            ' The document must be saved first so that its generated ID is available to link from
            ' the header.
            QuerySaveHeader.DocumentID = QuerySaveHeader.Document.DocumentID
            QuerySaveHeader.Save()
            ' The new document is removed from the temporary collection so that disposing the
            ' collection leaves the document, which the header still references, intact.
            oDocuments.Remove(QuerySaveHeader.Document.ID) 'avoid disposing of created document
            oDocuments.Dispose()
            If TypeOf DestinationObject Is cCaseDocket Then
                ' The docket's in-memory document list gets the new document too, so it matches
                ' what was saved.
                DirectCast(DestinationObject, cCaseDocket).Documents(0).Add(oNewDocument)
            End If
        End If

        'Add all the query fields to the collection of report objects to be printed
        ' to enable filling the reports using only populated report objects
        'the querysaveheader will trump any base item passed in
        AddBaseItem(QuerySaveHeader.ToBaseItem())

        ' Field values are written into new saves only for a header created in this call.
        If bDoNotFillQuerySaveHeader Then  'Fill the values in from the queryfields and not querysaves from the header
            Dim oQuerySave As cQuerySave = Nothing
            Dim iBaseItemIndex As Integer = -1 ' Initialize the index = -1 as a flag value
            For Each oQueryField As cQueryField In Query.QueryFields
                CreateQuerySaveRecord(oQueryField)
            Next
            'Add Querysaves of the subreports' query fields into the querysaveheader.
            For Each oQF As cQueryField In Query.QueryFields
                ' Subreport fields are saved under the same header. The subreport query is fetched
                ' by key without a Nothing check, so every subreport field must name an existing
                ' query.
                If String.Compare(oQF.FieldType, "subreport", True) = 0 Then 'filter this so that we only deal with subreports
                    Dim oSubQuery As cQuery = GlobalsShared.Queries.GetQueryByKey(oQF.FieldName)
                    For Each oSubQueryField As cQueryField In oSubQuery.QueryFields
                        CreateQuerySaveRecord(oSubQueryField)
                    Next
                End If
            Next
            ' Saved once after all save records exist.
            QuerySaveHeader.Save()
        Else 'Fill the values in from the querysaves in the header
            ' This reload happens even though assigning an existing header through the property
            ' has already loaded the same values.
            Query.QueryFields.LoadQueryFieldsFromQuerySaves(QuerySaveHeader.QuerySaves)
        End If
    End Sub

    ''' <summary>
    ''' Adds one save to the header for a field. The save is tied to the field's source object, to a
    ''' table with ID 0 for multi-print fields, or to the destination. For non-multi-print fields
    ''' with a source it also records the value and any signature image. Subreport fields are
    ''' skipped.
    ''' </summary>
    Public Sub CreateQuerySaveRecord(ByVal pQF As cQueryField)
        If String.Compare(pQF.FieldType, "subreport", True) = 0 Then
            'Skip these, don't try to process them
            Return
        End If
        Dim iQuerySaveHeaderIdentity As Integer = -1
        Dim oQuerySave As cQuerySave = Nothing
        oQuerySave = QuerySaveHeader.QuerySaves.CreateNew
        With oQuerySave
            .QueryFieldID = pQF.QueryFieldID
            If pQF.SourceObject Is Nothing Then
                ' This comparison is exact, unlike the case-insensitive check in
                ' LoadQueryFieldsAsNecessary, and the party object itself is registered rather
                ' than its base item.
                If pQF.FieldDefault = "LoggedInUserPartyID" Then
                    Dim oParty As New cParty(GlobalsShared.Database, GlobalsShared)
                    oParty.Load(GlobalsShared.Database.CurrentUser.PartyID)
                    AddBaseItem(oParty, pQF.FieldName, True)
                End If
            End If
            ' A multi-print field draws its value from many objects, so the save cannot point at
            ' any single one of them.
            Dim bHasMultiPrintKey As Boolean = pQF.ParentQueryFields.HasMultiPrintQueryFieldID(pQF.ID)
            If Not pQF.SourceObject Is Nothing OrElse bHasMultiPrintKey Then
                'we know where the value came from and can set it up in the screen
                Dim iSourceObjectIndex As Integer = ReportObjects.IndexOf(pQF.SourceObject)
                If Not bHasMultiPrintKey Then
                    .SourceTableName = pQF.SourceObject.GetTableName
                    .SourceTableID = pQF.SourceObject.ID
                Else
                    If pQF.FieldObject.Length > 0 Then
                        ' The table name is built from the class name without its leading
                        ' letter: "FENRIZA.Court.Business.cParty" gives "tblParty".
                        .SourceTableName = "tbl" & pQF.FieldObject.Substring(pQF.FieldObject.LastIndexOf(".") + 2)
                    End If
                    ' An ID of 0 marks "all objects" for a multi-print field. Only the table name
                    ' is kept.
                    .SourceTableID = 0 'don't know which object to tie the querysave to as all were used
                End If
                If Not bHasMultiPrintKey Then
                    Select Case pQF.FieldType.ToLower
                        Case "signature"
                            'look at the data in the signature field in the signer record
                            .Save()
                            If TypeOf pQF.SourceObject Is cParty Then
                                Select Case DirectCast(pQF.SourceObject, cParty).PrimaryPartyType
                                    ' Clerk and system parties sign with their own stored image,
                                    ' stamped with today's date. If no image is stored, a required
                                    ' signature stays unsigned and an optional one gets the full
                                    ' current date-time.
                                    Case "CLK", "SYS"
                                        Dim i As System.Drawing.Image = DirectCast(pQF.SourceObject, cParty).GetSignature
                                        If Not i Is Nothing Then
                                            .ImportSignature(i)
                                            .SignedDate = GlobalsShared.Database.GetCurrentDateTime.Date
                                            i.Dispose()
                                        Else
                                            If pQF.SignatureRequired = True Then
                                                .SignedDate = Nothing
                                            Else
                                                .SignedDate = GlobalsShared.Database.GetCurrentDateTime
                                            End If
                                        End If

                                    ' Judges get a placeholder image chosen from the field
                                    ' default. For example, a default of "JDG" gives
                                    ' "Judge_Signature", while any other default gives the generic
                                    ' image. A required judge signature stays unsigned until
                                    ' RunReport or FinalizeReport fills it.
                                    Case "JDG"
                                        'If we are processing a Judge Signature, then default the image to "Default Judge Signature" for reports in the queue now
                                        If pQF.SignatureRequired Then
                                            .ImportSignature(GetDefaultSignature(pQF.FieldDefault))
                                            .SignedDate = Nothing
                                        Else
                                            .SignedDate = GlobalsShared.Database.GetCurrentDateTime
                                        End If

                                    ' Other party types get no image and no signed date.
                                    Case ""
                                        'do nothing
                                    Case Else
                                        'do nothing
                                End Select
                            Else
                                ' Non-party signers, such as case parties, get a placeholder image
                                ' keyed by attorney role, or by the field default when the name
                                ' has no attorney marker.
                                If pQF.SignatureRequired = True Then
                                    If pQF.FieldName.ToUpper.Contains("DEFATT") Then
                                        .ImportSignature(GetDefaultSignature("DEFATT"))
                                    Else
                                        If pQF.FieldName.ToUpper.Contains("PLTFATT") Then
                                            .ImportSignature(GetDefaultSignature("PLTFATT"))
                                        Else
                                            .ImportSignature(GetDefaultSignature(pQF.FieldDefault))
                                        End If
                                    End If
                                    .SignedDate = Nothing
                                Else
                                    .SignedDate = GlobalsShared.Database.GetCurrentDateTime
                                End If
                            End If

                            ' A signature save's value is always the signer's ID, whether or not
                            ' an image was imported.
                            .EnteredValue = pQF.SourceObject.ID.ToString

                        Case "datetime"
                            ' Date fields store the culture-dependent short date, without a time
                            ' part.
                            .EnteredValue = CDateFromObj(pQF.FieldValue).ToShortDateString
                        Case Else
                            .EnteredValue = Convert.ToString(pQF.FieldValue)
                    End Select
                End If
            Else
                ' Fields with no known source are tied to the destination object itself.
                .SourceTableName = DestinationObject.GetTableName
                .SourceTableID = DestinationObject.ID
            End If
            .Save()
        End With
    End Sub

    ''' <summary>
    ''' Fills in the case and event IDs only where the header has none yet (zero or less), so
    ''' existing links are never replaced. The header is saved whenever it exists, even if nothing
    ''' changed.
    ''' </summary>
    Public Sub SetQuerySaveHeaderCaseIDEventID(ByVal pCase As cCase, ByVal pEvent As cEvent)
        If Not QuerySaveHeader Is Nothing Then
            'The querysaveheader isn't attached to the destination object thereby isn't assigned caseid/eventid
            If Not pCase Is Nothing AndAlso QuerySaveHeader.CaseID <= 0 Then
                QuerySaveHeader.CaseID = pCase.CaseID
            End If
            If Not pEvent Is Nothing AndAlso QuerySaveHeader.EventID <= 0 Then
                QuerySaveHeader.EventID = pEvent.EventID
            End If
            QuerySaveHeader.Save()
        End If
    End Sub

    ''' <summary>
    ''' Shadows hides the base method without overriding it, so calls made through a ReportDocument
    ''' reference still reach the engine's method directly. The format is converted by its numeric
    ''' value.
    ''' </summary>
    Public Shadows Function ExportToStream(ByVal format As ExportFormatType) As Stream

        Dim formatType As CrystalDecisions.Shared.ExportFormatType = CType(format, CrystalDecisions.Shared.ExportFormatType)

        If ForceIOStream Then
            Return MyBase.ExportToStream(formatType)
        End If

        Return GetCrystalExportMemoryStream(formatType)
    End Function

    Private Function GetCrystalExportMemoryStream(ByVal ft As CrystalDecisions.Shared.ExportFormatType) As MemoryStream

        ' The engine's stream is closed when this Using block ends, so callers only ever hold
        ' the memory copy; that copy is rewound to the start of the data.
        Using s As System.IO.Stream = MyBase.ExportToStream(ft)
            Dim ms As New MemoryStream
            s.CopyTo(ms)
            ms.Position = 0
            Return ms
        End Using
    End Function

    ''' <summary>
    ''' Defaults to True, which makes Dispose clear the query's field values unless a caller
    ''' switches ClearQueryFields off.
    ''' </summary>
    Dim _ClearQueryFields As Boolean = True
    'to be run immediately after the constructor is used to load a report.
    Public Sub RunReport(ByVal pCase As cCase, ByVal pEvent As cEvent)

        ' The order matters. Fields must be filled first so SetDestinationObject can find the
        ' auto-docket source; the destination must exist before ManageQuerySaves; and the header
        ' must exist before it gets its case and event IDs.
        LoadQueryFieldsAsNecessary(pCase)

        SetDestinationObject(pCase)
        ManageQuerySaves(pCase, pEvent)
        SetQuerySaveHeaderCaseIDEventID(pCase, pEvent)

        'set the text of all the formula fields which are not entered in the query... all others
        ' get set with the values that are entered into each querysave.
        SetNonRequiredItemsFromQueryFields()

    End Sub

    'Pass to this to force it to save, by completing the querysave records in the header with
    ' the list of query values in the dictionary.
    Public Sub RunReport(ByVal pCase As cCase, ByVal pEvent As cEvent, ByVal overrideJudgeParty As cParty, ByVal queryFieldValues As Dictionary(Of Integer, String), ByVal judgeSignatureCondition As cRunReport.JudgeSignatureConditions)

        ' Set before the fields are loaded, so JDGPartyID fields resolve to the override instead
        ' of the previous or assigned judge.
        Me.OverrideJudgeParty = overrideJudgeParty

        LoadQueryFieldsAsNecessary(pCase)

        SetDestinationObject(pCase)
        ManageQuerySaves(pCase, pEvent)
        SetQuerySaveHeaderCaseIDEventID(pCase, pEvent)


        ' Walks the header's saves by index. Judge signature saves, meaning signature fields whose
        ' source is a party of primary type "JDG", follow judgeSignatureCondition. Any other save
        ' whose field ID is a key in queryFieldValues gets that value, both in the save and in the
        ' query field.
        If Not QuerySaveHeader Is Nothing AndAlso Not QuerySaveHeader.QuerySaves Is Nothing Then
            Dim iCount As Integer = QuerySaveHeader.QuerySaves.Items.Count
            For i As Integer = 0 To iCount - 1
                Dim oQuerySave As cQuerySave = QuerySaveHeader.QuerySaves.ElementAt(i)
                ' Every link in the chain is checked for Nothing before the field type and party
                ' type are compared.
                If Not oQuerySave Is Nothing AndAlso Not oQuerySave.QueryField Is Nothing AndAlso Not oQuerySave.QueryField.SourceObject Is Nothing AndAlso String.Compare(oQuerySave.QueryField.FieldType, "signature", True) = 0 AndAlso TypeOf oQuerySave.QueryField.SourceObject Is cParty AndAlso DirectCast(oQuerySave.QueryField.SourceObject, cParty).PrimaryPartyType = "JDG" Then
                    'this is a judge signature
                    If judgeSignatureCondition = cRunReport.JudgeSignatureConditions.Skip Then
                        'just continue on and save the querysave as judge signature blank
                        Continue For
                    ElseIf judgeSignatureCondition = cRunReport.JudgeSignatureConditions.RemoveJudgeSignature Then
                        'remove the judge signature
                        oQuerySave.ImportSignature(GetDefaultSignature(oQuerySave.QueryField.FieldDefault))
                        ' Removing the signature puts back the placeholder image and clears the
                        ' signed date, so the save reads as unsigned again.
                        oQuerySave.SignedDate = Nothing
                    ElseIf judgeSignatureCondition = cRunReport.JudgeSignatureConditions.AddJudgeSignature Then
                        'overwrite with the new judge signature
                        Dim bbJudgeSignature As Byte() = GetJudgeSignature(pCase, judgeSignatureCondition, oQuerySave)
                        oQuerySave.ImportSignature(bbJudgeSignature)
                        oQuerySave.SignedDate = GlobalsShared.Database.GetCurrentDateTime.Date
                        If Not Me.OverrideJudgeParty Is Nothing Then
                            ' With an override, the save and the query field are both pointed at
                            ' the override judge's party, so the stored value matches the
                            ' signature shown.
                            oQuerySave.SourceTableID = Me.OverrideJudgeParty.ID
                            oQuerySave.EnteredValue = Me.OverrideJudgeParty.ID.ToString
                            Query.QueryFields.GetByQueryFieldID(oQuerySave.QueryFieldID).FieldValue = oQuerySave.EnteredValue
                        End If
                    ElseIf judgeSignatureCondition = cRunReport.JudgeSignatureConditions.AddJudgeDefaultSignature Then
                        ' The placeholder image is kept, but a signed date is recorded, so the
                        ' save counts as signed.
                        oQuerySave.ImportSignature(GetDefaultSignature(oQuerySave.QueryField.FieldDefault))
                        oQuerySave.SignedDate = GlobalsShared.Database.GetCurrentDateTime.Date
                    End If
                    oQuerySave.Save()
                ElseIf queryFieldValues.ContainsKey(oQuerySave.QueryFieldID) Then
                    'set the values on the querysave that are overridden
                    oQuerySave.EnteredValue = queryFieldValues(oQuerySave.QueryFieldID)
                    ' The save is stored before the query field is updated.
                    oQuerySave.Save()
                    'WARNING this causes a cascade of events in querysaveeasy to try to reload base items from values
                    ' SPECIFIC to the base item rather than from multi print and leaves the contained values
                    ' on the object improperly filled.
                    Query.QueryFields.GetByQueryFieldID(oQuerySave.QueryFieldID).FieldValue = oQuerySave.EnteredValue

                End If
            Next
        ElseIf Not queryFieldValues Is Nothing AndAlso queryFieldValues.Count > 0 Then
            ' Without a header the supplied values go straight into the query fields and are never
            ' saved.
            For Each kvp As KeyValuePair(Of Integer, String) In queryFieldValues
                Query.QueryFields.GetByQueryFieldID(kvp.Key).FieldValue = kvp.Value
            Next
        End If
        'set the text of all the formula fields which are not entered in the query... all others
        ' get set with the values that are entered into each querysave.
        SetNonRequiredItemsFromQueryFields()

    End Sub

    ''' <summary>
    ''' Read by Dispose to decide whether query field values are cleared.
    ''' </summary>
    Public Property ClearQueryFields() As Boolean
        Get
            Return _ClearQueryFields
        End Get
        Set(ByVal value As Boolean)
            _ClearQueryFields = value
        End Set
    End Property

    ''' <summary>
    ''' Picks the judge with the same rule as LoadQueryFieldsAsNecessary, but an override judge's
    ''' signature takes precedence. When neither yields an image, the blank signature resource is
    ''' returned as BMP bytes, so the result is never Nothing.
    ''' </summary>
    Public Function GetJudgeSignature(ByVal pCase As cCase, ByVal judgeSignatureCondition As cRunReport.JudgeSignatureConditions, qs As cQuerySave) As Byte()
        Dim iJudgePartyID As Integer = GetLastSourceTableID(If(pCase IsNot Nothing, pCase.CaseID, 0), Query.DocketCodeID, Query.QueryID, qs.QueryFieldID)
        Dim oParty As cParty = Nothing
        Dim bbJudgeSignature As Byte() = Nothing
        oParty = New cParty(GlobalsShared.Database, GlobalsShared)
        ' The party is looked up and loaded even when an override exists, although only the
        ' override's signature is then used.
        If iJudgePartyID > 0 AndAlso (pCase Is Nothing OrElse iJudgePartyID <> pCase.JudgeID) Then
            oParty.Load(iJudgePartyID)
        ElseIf pCase IsNot Nothing Then
            oParty.Load(pCase.JudgeID)
        End If
        If Not OverrideJudgeParty Is Nothing Then
            bbJudgeSignature = OverrideJudgeParty.GetSignatureAsByteArray
        Else
            'get the current judge assigned to the case.
            bbJudgeSignature = oParty.GetSignatureAsByteArray
        End If
        If bbJudgeSignature Is Nothing Then
            Dim ms As New MemoryStream
            My.Resources.party_signature_blank.Save(ms, Imaging.ImageFormat.Bmp)
            bbJudgeSignature = ms.ToArray
            ms.Close()
        End If

        Return bbJudgeSignature
    End Function

    ''' <summary>
    ''' Returns False when there is no header, when saves are incomplete and the caller did not ask
    ''' to fill them, or when an auto-docket-image query has no document. Otherwise it exports,
    ''' stores and stamps the PDF, finalizes the header and runs follow-up updates, then returns
    ''' True. A header that is already finalized only raises FinalizeStatus changed and returns
    ''' True.
    ''' </summary>
    Function FinalizeReport(ByRef pbFinalizeIncompleteSignatures As Boolean, Optional autofinalize As Boolean = False, Optional bSuppressFinalizeStatusCPA As Boolean = False) As Boolean
        Try

            If QuerySaveHeader Is Nothing Then
                Return False
            ElseIf QuerySaveHeader.eFinalizeStatus = enumFinalizeStatus.Finalized Then
                'update all listening child objects in the application which might be bound to the finalize status
                QuerySaveHeader.RaiseThePropertyChangedEvent(QuerySaveHeader, New PropertyChangedEventArgs("FinalizeStatus"))
                Return True 'has already been finalized... okay, dont do anything
            Else
                If Not autofinalize Then
                    If Not pbFinalizeIncompleteSignatures Then
                        ' Without the fill flag, any incomplete save blocks finalizing, so the
                        ' caller can ask the user first.
                        If Not QuerySaveHeader.QuerySaves.IsComplete Then
                            Return False 'not ready to be finalized, need to ask if they want to finalize now
                        End If
                    Else
                        Dim _oQuerySave As cQuerySave = Nothing
                        ' Every signature save with no signed date gets the blank image and the
                        ' current time, so the header can be finalized with unsigned slots.
                        QuerySaveHeader.QuerySaves.Sort("ID")
                        For i As Integer = QuerySaveHeader.QuerySaves.Count - 1 To 0 Step -1
                            _oQuerySave = QuerySaveHeader.QuerySaves.Items(i)
                            If String.Compare(_oQuerySave.QueryField.FieldType, "signature", True) = 0 AndAlso _oQuerySave.SignedDate = Date.MinValue Then
                                _oQuerySave.ImportSignature(My.Resources.party_signature_blank)
                                _oQuerySave.SignedDate = GlobalsShared.Database.GetCurrentDateTime
                                _oQuerySave.Save()
                            End If
                        Next

                    End If
                Else 'autofinalize do whatever necessary to run the reports properly from the sysjob engine
                    ' In automatic runs the completeness check is skipped entirely. The status is
                    ' marked Finalized early only when blanks were filled.
                    If pbFinalizeIncompleteSignatures Then
                        Dim _oQuerySave As cQuerySave = Nothing
                        QuerySaveHeader.QuerySaves.Sort("ID")
                        For i As Integer = QuerySaveHeader.QuerySaves.Count - 1 To 0 Step -1
                            _oQuerySave = QuerySaveHeader.QuerySaves.Items(i)
                            If String.Compare(_oQuerySave.QueryField.FieldType, "signature", True) = 0 AndAlso _oQuerySave.SignedDate = Date.MinValue Then
                                _oQuerySave.ImportSignature(My.Resources.party_signature_blank)
                                _oQuerySave.SignedDate = GlobalsShared.Database.GetCurrentDateTime
                                _oQuerySave.Save()
                            End If
                        Next
                        QuerySaveHeader.eFinalizeStatus = enumFinalizeStatus.Finalized
                    End If
                End If

                ' An auto-docket-image query must have a document to hold the PDF before it can be
                ' finalized.
                If QuerySaveHeader.document Is Nothing AndAlso Query.AutoDocketImage Then
                    Return False
                End If

                'I need to always save the query data at this time, not necessary for
                'scheduled events but perhaps necessary for scheduling!
                RefillReport()

                ' RefillReport's result is not checked, so the export below uses whatever data is
                ' bound. The three TIFF flags apply only to case-docket destinations: e-recording
                ' (alternate procedure configured and docket code e-recorded), warrant stamping
                ' (setting on and docket sourced from a process action), or converting every
                ' generated document.
                Dim bIsERecord As Boolean = False
                Dim bDoesRequireWarrantStampImaging As Boolean = False
                Dim bConvertAllGeneratedDocuments As Boolean = False
                If Not DestinationObject Is Nothing AndAlso TypeOf DestinationObject Is cCaseDocket Then
                    With DirectCast(DestinationObject, cCaseDocket)
                        bIsERecord = GlobalsShared.AlternateErecordStoredProcedure_1.Length > 0 AndAlso Not .DocketCodeObject Is Nothing AndAlso (.DocketCodeObject.ERecord OrElse .DocketCodeObject.ERecordWithCertification)
                        bDoesRequireWarrantStampImaging = GlobalsShared.Settings.EnableWarrantStatusImageStamping AndAlso .SourceTableName.Trim.ToLower = "tblcaseprocessaction"
                        bConvertAllGeneratedDocuments = GlobalsShared.Settings.ConvertAllGeneratedDocuments
                    End With
                End If
                ' Only a document with the "pdf" extension (any case) receives the exported
                ' report.
                With QuerySaveHeader.document
                    If Not QuerySaveHeader.document Is Nothing AndAlso String.Compare(.DocumentExtension, "pdf", True) = 0 Then
                        'Only do the save when all the data is finalized and the order is not being edited
                        Using s As System.IO.Stream = ExportToStream(ExportFormatType.PortableDocFormat)
                            ' The extra "*pdf" argument is passed only when TIFF conversion
                            ' follows.
                            If bIsERecord OrElse bDoesRequireWarrantStampImaging OrElse bConvertAllGeneratedDocuments Then
                                'create a tiff version for warrant status audit printing
                                .SaveImage(s, True, 0, True, "*pdf")
                            Else
                                .SaveImage(s, True, 0, True)
                            End If
                        End Using
                    End If
                    ' After the PDF is stored, the docket's document list is refreshed, the
                    ' header's document is added if missing, the count is rebuilt with Count(1),
                    ' and the docket is saved.
                    If Not DestinationObject Is Nothing AndAlso TypeOf DestinationObject Is cCaseDocket Then
                        'after documents are saved, update the casedockets information
                        Dim _DestinationDocket As cCaseDocket = CType(DestinationObject, cCaseDocket)
                        ' Stays 0 when the docket has no parent case or court type, and then the
                        ' endorsement lookup uses court type 0.
                        Dim courttypeid As Integer = 0
                        If Not _DestinationDocket.ParentCase Is Nothing AndAlso Not _DestinationDocket.ParentCase.CourtType Is Nothing Then
                            courttypeid = _DestinationDocket.ParentCase.CourtType.CourtID
                        End If
                        _DestinationDocket.Documents.Refresh()
                        If Not QuerySaveHeader.document Is Nothing AndAlso Not _DestinationDocket.Documents.Contains(QuerySaveHeader.document) Then
                            _DestinationDocket.Documents.Add(QuerySaveHeader.document)
                            QuerySaveHeader.document.ParentCollection = _DestinationDocket.Documents
                        End If
                        _DestinationDocket.DocumentCount = _DestinationDocket.Documents.Count(1) 'recount the documents and save the caseobject
                        DestinationObject.Save()

                        _DestinationDocket.Documents.Refresh()
                        ' One timestamp is used for the warrant stamp text and for the optional
                        ' docket date update, so the two match.
                        Dim writtenon As Date = GlobalsShared.Database.GetCurrentDateTime
                        If bIsERecord OrElse bDoesRequireWarrantStampImaging OrElse bConvertAllGeneratedDocuments Then 'create a tiff version for warrant status audit printing
                            Dim stErrorMessage As String = ""
                            ' Stamping and e-recording run only if the synchronous PDF-to-TIFF
                            ' conversion succeeds. Its error message is not used further.
                            If _DestinationDocket.Documents.ConvertPDFToTiffSynchronous(stErrorMessage) Then
                                Dim oStamps As List(Of ElvaRo.TiffUtilities.StampSettings) = Nothing
                                ' Court endorsements take priority: if any exist they are applied
                                ' instead of stamps. Stamps are applied only when exactly two
                                ' settings (top and bottom) come back.
                                Dim oEndorsements As List(Of cEndorsement) = GlobalsShared.NormalEndorsements(courttypeid)
                                For Each oImage As cDocument In _DestinationDocket.Documents.ToList
                                    If bDoesRequireWarrantStampImaging Then
                                        ' Warrant stamping adds the written-on time to the stamp
                                        ' settings. Otherwise only the page count is passed.
                                        oStamps = oImage.GetStampSettings(oImage.PDFPageCount.ToString, False, writtenon.ToString, False)
                                    Else
                                        oStamps = oImage.GetStampSettings(oImage.PDFPageCount.ToString, False)
                                    End If

                                    If Not oEndorsements Is Nothing AndAlso oEndorsements.Count > 0 Then
                                        oImage.ApplyNormalEndorsements(oEndorsements, False)
                                    ElseIf Not oStamps Is Nothing AndAlso oStamps.Count = 2 Then
                                        Dim oSettingsTop As ElvaRo.TiffUtilities.StampSettings = oStamps(0)
                                        Dim oSettingsBottom As ElvaRo.TiffUtilities.StampSettings = oStamps(1)
                                        Dim sLineLocation As String = GlobalsShared.Settings.CustomTopStampLocation
                                        If Not String.IsNullOrEmpty(sLineLocation) Then
                                            Dim ePlacement As ElvaRo.TiffUtilities.StampLocation = Nothing
                                            ' The CustomTopStampLocation setting must name a
                                            ' member of StampLocation exactly; any other text
                                            ' leaves the top stamp where it is.
                                            If [Enum].TryParse(Of ElvaRo.TiffUtilities.StampLocation)(sLineLocation, ePlacement) Then oSettingsTop.Location = ePlacement
                                        End If

                                        ' With first-page-only stamping, only the image with page
                                        ' sequence 1 is stamped. For example, page 2 is skipped
                                        ' but still saved below. Without that setting, every page
                                        ' is stamped.
                                        If (GlobalsShared.Settings.ImprintStampFirstPageOnly AndAlso oImage.PageSequence = 1) OrElse Not GlobalsShared.Settings.ImprintStampFirstPageOnly Then
                                            ' The image is formatted, then stamped on top and
                                            ' bottom, then stored CCITT4-compressed and flagged as
                                            ' stamped. Each intermediate bitmap and the stream are
                                            ' disposed when their Using block ends.
                                            Using formattedBitmap As Bitmap = ElvaRo.TiffUtilities.FormatOriginalImage(oSettingsTop, oSettingsBottom, oImage.ImageStream, Nothing, True)
                                                Using topStampedBitmap As Bitmap = ElvaRo.TiffUtilities.ApplyStamp(formattedBitmap, oSettingsTop, True, Nothing)
                                                    Using finalStampedBitmap As Bitmap = ElvaRo.TiffUtilities.ApplyStamp(topStampedBitmap, oSettingsBottom, False, Nothing)
                                                        Using ms As MemoryStream = ElvaRo.TiffUtilities.SaveBitmapAsStreamwithCCITT4Compression_AsyncSafe(finalStampedBitmap)
                                                            oImage.ImageStamped = True
                                                            oImage.SaveImage(ms, False)
                                                        End Using
                                                    End Using
                                                End Using
                                            End Using

                                        End If
                                        oSettingsTop = Nothing
                                        oSettingsBottom = Nothing
                                        oStamps.Clear()
                                        oStamps = Nothing
                                    End If
                                    ' Every image is saved, stamped or not.
                                    oImage.Save()
                                Next

                                ' E-recording runs after all images are saved, through the
                                ' configured alternate stored procedure. The returned message is
                                ' not acted on.
                                If GlobalsShared.AlternateErecordStoredProcedure_1.Trim.Length > 0 AndAlso Not _DestinationDocket.DocketCodeObject Is Nothing AndAlso (_DestinationDocket.DocketCodeObject.ERecord OrElse _DestinationDocket.DocketCodeObject.ERecordWithCertification) Then
                                    Dim sErrorMsg As String = _DestinationDocket.RecordDocumentUsingAlternateStoredProcedure(GlobalsShared.AlternateErecordStoredProcedure_1)
                                End If
                            End If
                        End If

                        ' When enabled, the docket date becomes the finalize time rather than the
                        ' date it was created with.
                        If GlobalsShared.Settings.UpdateDocketDateForFinalizedDocs Then
                            'some courts want the docket date updated to todays date when the order is signed and finalized.
                            _DestinationDocket.DocketDate = writtenon
                            _DestinationDocket.Save()
                        End If
                    ElseIf Not QuerySaveHeader.document Is Nothing AndAlso Not QuerySaveHeader.document.ParentCollection Is Nothing AndAlso Not QuerySaveHeader.document.ParentCollection.ParentItem Is Nothing Then
                        ' For a destination that is not a docket, a docket that owns the
                        ' document's collection is still recounted and saved.
                        Dim cProcessActionDocket As cCaseDocket = TryCast(QuerySaveHeader.document.ParentCollection.ParentItem, cCaseDocket)
                        If Not cProcessActionDocket Is Nothing Then
                            cProcessActionDocket.DocumentCount = cProcessActionDocket.Documents.Count(1)
                            cProcessActionDocket.Save()
                            cProcessActionDocket.Documents.Refresh()
                        End If
                    End If
                End With

                ' Both branches set Finalized. The finalizing user, time and per-save finalize
                ' steps are recorded, and a parent case's dockets are saved as well.
                With QuerySaveHeader
                    If autofinalize Then
                        .eFinalizeStatus = enumFinalizeStatus.Finalized
                    Else
                        .eFinalizeStatus = enumFinalizeStatus.Finalized
                    End If
                    .FinalizeByUserID = GlobalsShared.Database.CurrentUser.PartyID
                    .FinalizeDate = GlobalsShared.Database.GetCurrentDateTime
                    .QuerySaves.FinalizeQuerySaves()
                    .Save()
                    If Not .ParentCollection Is Nothing AndAlso Not .ParentCollection.ParentItem Is Nothing AndAlso TypeOf .ParentCollection.ParentItem Is cCase Then
                        DirectCast(.ParentCollection.ParentItem, cCase).CaseDockets.Save()
                    End If
                End With
                ' A process action type whose code equals the query key marks this report as
                ' finalizing a process action.
                Dim oPAT As cProcessActionType = GlobalsShared.ProcessActionTypes.GetByProcessActionTypeCode(Query.QueryKey)
                If Not oPAT Is Nothing Then
                    Dim oCaseProcessAction As cCaseProcessAction = Nothing
                    Dim oQueryField As cQueryField = Nothing
                    Dim tempCase As cCase = Nothing
                    Dim bMustCloseCase As Boolean = False
                    ' Runs only when the type defines a finalize status, the caller did not
                    ' suppress it, and the query has a process action field, whose value is that
                    ' action's ID. An already open case is reused; otherwise the case is opened
                    ' here and closed at the end.
                    If oPAT.FinalizeStatus.Length > 0 AndAlso Not bSuppressFinalizeStatusCPA Then
                        If Query.QueryFields.ContainsQueryFieldOfFieldObjectType(GetType(cCaseProcessAction)) Then
                            oQueryField = Query.QueryFields.GetQueryFieldByFieldObjectType(GetType(cCaseProcessAction))
                            Dim iCaseID As Integer = cCaseProcessAction.CaseIDByCaseProcessActionID(CIntFromObj(oQueryField.FieldValue))
                            If GlobalsShared.OpenCases.Contains(iCaseID) Then
                                tempCase = DirectCast(GlobalsShared.OpenCases(iCaseID), cGlobal.OpenCaseInfo).CaseObject 'reference to the loaded cCase
                            Else
                                tempCase = GlobalsShared.OpenGlobalCase(iCaseID)
                                bMustCloseCase = True
                            End If
                            oCaseProcessAction = tempCase.CaseProcessActions(CIntFromObj(oQueryField.FieldValue))
                            Dim sExecuteStatusCode As String = oPAT.FinalizeStatus
                            If Not oCaseProcessAction Is Nothing AndAlso Not oCaseProcessAction.ParentCase Is Nothing Then
                                ' A court-type and case-type specific finalize status, when
                                ' non-empty, replaces the type's default. For example, a default
                                ' "A" with a court-specific "B" sets "B".
                                If Not GlobalsShared.CourtTypeProcessActionTypes.GetBy_CrtTypID_ProcActnTypID_CaseTypID(oCaseProcessAction.ParentCase.CourtTypeID, oCaseProcessAction.ProcessActionTypeID, oCaseProcessAction.ParentCase.CaseTypeID) Is Nothing AndAlso GlobalsShared.CourtTypeProcessActionTypes.GetBy_CrtTypID_ProcActnTypID_CaseTypID(oCaseProcessAction.ParentCase.CourtTypeID, oCaseProcessAction.ProcessActionTypeID, oCaseProcessAction.ParentCase.CaseTypeID).FinalizeStatusCode <> String.Empty Then
                                    sExecuteStatusCode = GlobalsShared.CourtTypeProcessActionTypes.GetBy_CrtTypID_ProcActnTypID_CaseTypID(oCaseProcessAction.ParentCase.CourtTypeID, oCaseProcessAction.ProcessActionTypeID, oCaseProcessAction.ParentCase.CaseTypeID).FinalizeStatusCode
                                End If

                            End If
                            ' The execute date is stamped only when the status actually changes,
                            ' but the action is saved either way.
                            If oCaseProcessAction.ExecuteStatusCode <> sExecuteStatusCode Then
                                oCaseProcessAction.ExecuteStatusCode = sExecuteStatusCode
                                oCaseProcessAction.ExecuteDate = GlobalsShared.Database.GetCurrentDateTime
                            End If

                            oCaseProcessAction.Save()
                        End If

                    End If
                    oCaseProcessAction = Nothing
                    oPAT = Nothing
                    ' Only a case opened by this method is closed. A case that was already open
                    ' stays open for its other users.
                    If Not tempCase Is Nothing AndAlso bMustCloseCase Then
                        GlobalsShared.CloseGlobalCase(tempCase)
                    Else
                        tempCase = Nothing
                    End If
                End If
                ' For special use 4, the partial payment fee's due date is taken from the date
                ' saved for the "BalanceDueDate" field, without its time part.
                If Query.SpecialUseCode = 4 Then
                    'partial payment changes to the casefee record.. updates the duedate for partial payment entries on the form.
                    Dim oQueryCase As cQueryField = Query.QueryFields.GetQueryFieldByFieldObjectType(GetType(cCase))
                    Dim oQfDueDate As cQueryField = Query.QueryFields.GetQueryFieldByFieldName("BalanceDueDate")
                    If Not oQueryCase Is Nothing AndAlso Not oQfDueDate Is Nothing Then

                        Dim bHasExplicitlyLoadedTempCase As Boolean = False
                        Dim d_case As cCase = TryCast(oQueryCase.SourceObject, cCase)
                        ' The case comes from the field's source object when present. Otherwise it
                        ' is opened by the header's case ID and closed afterwards.
                        If d_case Is Nothing Then
                            bHasExplicitlyLoadedTempCase = True
                            d_case = GlobalsShared.OpenGlobalCase(QuerySaveHeader.CaseID)
                        End If
                        If Not d_case Is Nothing Then
                            ' The fee is found through the partial payment fee ID of the case's
                            ' court type.
                            Dim oCaseFee As cCaseFee = d_case.CaseFees(GlobalsShared.CourtTypes(d_case.CourtTypeID).PartialPaymentFeeID)
                            If Not oCaseFee Is Nothing Then
                                oCaseFee.DueDate = CDateFromObj(QuerySaveHeader.QuerySaves.GetByQueryFieldID(oQfDueDate.QueryFieldID).EnteredValue).Date()
                            End If

                            If bHasExplicitlyLoadedTempCase Then
                                GlobalsShared.CloseGlobalCase(d_case)
                            End If
                            d_case = Nothing
                        End If
                    End If
                    oQueryCase = Nothing
                    oQfDueDate = Nothing
                End If

                ' For special use 8, the PDF is exported again and stored on the header's
                ' document. It is then copied to the "PaymentPlanAgreement" auto docket of every
                ' case listed by each payment plan report object.
                If Query.SpecialUseCode = 8 Then
                    'Payment Plan book add to casedocket of several cases
                    'this should occur when finalizing the query and judge signature.
                    Using s As System.IO.Stream = ExportToStream(ExportFormatType.PortableDocFormat)
                        QuerySaveHeader.Document.SaveImage(s, True, 0, True)
                        Dim oCase As cCase = Nothing
                        Dim oDocket As cCaseDocket = Nothing
                        Dim oDocument As cDocument = Nothing
                        For Each oBaseItem As FENRIZABaseClassItem In ReportObjects
                            If TypeOf oBaseItem Is cPaymentPlan Then
                                'looping, new case
                                For Each i As Integer In oBaseItem.AutoDocketCaseIDs
                                    oCase = GlobalsShared.OpenGlobalCase(i)
                                    oDocket = oCase.CaseDockets.FindAutoDocket(oBaseItem, "PaymentPlanAgreement")
                                    If Not oDocket Is Nothing Then
                                        ' A copy is stored only when the docket has no documents
                                        ' yet, so finalizing again does not add duplicates.
                                        If oDocket.Documents.Count = 0 Then
                                            oDocument = oDocket.Documents.CreateNew
                                            With oDocument
                                                .SourceTableName = oDocket.GetTableName
                                                .SourceTableID = oDocket.CaseDocketID
                                                .DocumentExtension = "pdf"
                                                .DocumentSequence = 1
                                                .PageSequence = oDocket.Documents.Count
                                            End With
                                            oDocument.Save()
                                            ' The stream is rewound before every copy, because
                                            ' each earlier save has already read it.
                                            s.Position = 0
                                            oDocument.SaveImage(s, False, , , , True)
                                        End If
                                    End If
                                    ' Each case opened for the copy is closed in the same
                                    ' iteration.
                                    If Not oCase Is Nothing Then
                                        GlobalsShared.CloseGlobalCase(oCase)
                                    End If
                                Next
                            End If
                        Next
                    End Using
                End If
            End If
            Return True
        Catch ex As Exception
            ' Rethrow keeps the original stack trace for the caller.
            Throw
        End Try
    End Function

    'Refill the report after it has been viewed... the data need to come from the QuerySaveObject
    ' which the queryfields have already been updated to represent.
    Public Function RefillReport(Optional ByVal pDT As DataTable = Nothing) As Boolean
        ' Same as FillReport. By this point the query fields already hold the header's saved
        ' values, so those are what get bound.
        Return FillReport(pDT)
    End Function

    ''' <summary>
    ''' Writes every non-subreport field's value as a quoted literal into the main report formula
    ''' with exactly the same name. For example, a value of Smith becomes the text "Smith" in
    ''' quotes. A DateTime field whose value converts to Nothing gets an empty literal, and a
    ''' Nothing value leaves the formula as designed.
    ''' </summary>
    Public Sub SetNonRequiredItemsFromQueryFields()
        Dim fd As FormulaFieldDefinition = Nothing
        For Each oQueryField As cQueryField In Query.QueryFields
            If Not oQueryField.FieldType.ToLower = "subreport" Then
                Try
                    Dim bFound As Boolean = False
                    For Each of1 As FormulaFieldDefinition In DataDefinition.FormulaFields
                        If of1.Name = oQueryField.FieldName Then
                            fd = of1
                            bFound = True
                            Exit For
                        End If
                    Next
                    If bFound = False Then
                        ' Reset so that a field with no matching formula cannot write into the
                        ' formula found for the previous field.
                        fd = Nothing
                    End If
                Catch ex_findfield As Exception
                    fd = Nothing
                End Try
                If Not fd Is Nothing Then
                    If Not oQueryField.FieldValue Is Nothing Then
                        If String.Compare(oQueryField.FieldType, "DateTime", True) = 0 AndAlso CDateFromObj(oQueryField.FieldValue) = Nothing Then
                            fd.Text = """"""
                        Else
                            fd.Text = """" & oQueryField.FieldValue.ToString & """"
                        End If
                    End If
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Loads the named image from the project resources. ResourceManager returns Nothing for an
    ''' unknown name, and the cast then yields Nothing.
    ''' </summary>
    Public Function GetDefaultSignature(ByVal pPartyType As String) As Image
        Return DirectCast(My.Resources.ResourceManager().GetObject(GetSignatureTypeByPartyType(pPartyType)), Image)
    End Function
    ''' <summary>
    ''' Only "DEF", "JDG", "DEFATT" and "PLTFATT" have their own placeholder images. Every other
    ''' code, including unknown, empty or Nothing values, maps to "your_signature_here".
    ''' </summary>
    Public Function GetSignatureTypeByPartyType(ByVal pPartyType As String) As String
        Select Case pPartyType
            Case "DEF" 'Defendant
                Return "Defendant_Signature"
            Case "PLTF" 'Plaintiff
                Return "your_signature_here"
            Case "JDG" 'Judge
                Return "Judge_Signature"
            Case "CLK" 'Clerk
                Return "your_signature_here"
            Case "ATT" 'Attorney
                Return "your_signature_here"
            Case "BD" 'Bondsman
                Return "your_signature_here"
            Case "BI" 'Bail Information Agency
                Return "your_signature_here"
            Case "DEFATT" 'Defendant Attorney
                Return "Defendant_Attorney_Signature"
            Case "PLTFATT" 'Plaintiff Attorney
                Return "Plaintiff_Attorney_Signature"
            Case "PG" 'Plea Guaranter
                Return "your_signature_here"
            Case Else
                Return "your_signature_here"
        End Select
    End Function

End Class
