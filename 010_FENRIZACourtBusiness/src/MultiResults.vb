' Runs a batch of SQL statements, each against its own connection string and database platform,
' and gathers their rows into one DataTable. Callers add queries, call RunQueries, and then read
' CombinedResults and the timing members. Each MultiQuery keeps its own result table, last error
' and stopwatch, and MultiResults only reads them. Before running any statement whose text
' mentions tblcase or view_case, RunQuery rewrites it to add a CaseSecurity IN (0,3) condition.
' The combined table is built on first read and cached until the next RunQueries, and disposing
' the batch disposes that table and every query.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.FENRIZADataBase

Public Class MultiResults
    Implements IDisposable

#Region " Variables and Objects "
    ''' <summary>
    ''' List order is both the run order and the merge order: the first query that succeeds supplies
    ''' the table that the later ones merge into.
    ''' </summary>
    Protected _Queries As New List(Of MultiQuery)
    ''' <summary>
    ''' Times only the merge inside CombinedResults, not the queries themselves.
    ''' </summary>
    Protected _CombineTime As New Stopwatch
    ''' <summary>
    ''' Stays Nothing until CombinedResults is read after a run; RunQueries disposes it and sets it
    ''' back to Nothing.
    ''' </summary>
    Protected _CombinedResults As DataTable = Nothing
#End Region

    Public ReadOnly Property Queries As List(Of MultiQuery)
        Get
            Return _Queries
        End Get
    End Property
    ''' <summary>
    ''' Create and add a new query object to our list of queries.
    ''' </summary>
    Public Sub AddQuery(ByVal psQuery As String, ByVal pDBPlatform As FENRIZADataBase.PTGDBPlatform, ByVal psConnectionString As String)
        ' The query is only stored here; it is not executed until RunQueries.
        Dim MQuery As New MultiQuery(psQuery, pDBPlatform, psConnectionString)
        Queries.Add(MQuery)
    End Sub
    Public Sub ClearQueries()
        ' Each query's Dispose also disposes its result table, and the first successful query's
        ' table is the same object as the cached combined table.
        For Each Q As MultiQuery In Queries
            Q.Dispose()
        Next
        Queries.Clear()
    End Sub


    Public ReadOnly Property CombinedResults As DataTable
        Get
            ' The merge runs only while nothing is cached, so repeated reads after a successful
            ' build cost nothing.
            If _CombinedResults Is Nothing Then
                _CombineTime.Reset()
                _CombineTime.Start()
                Dim MainQuery As MultiQuery = Nothing
                For Each Q As MultiQuery In Queries
                    If Not Q.HasError AndAlso Q.HasResults Then
                        If MainQuery Is Nothing Then
                            MainQuery = Q
                            ' The combined table is the first successful query's own Results
                            ' object, not a copy, so rows merged from later queries are added to
                            ' that query's table.
                            _CombinedResults = MainQuery.Results
                        Else
                            Try
                                ' DataTable.Merge matches rows on a primary key when one is
                                ' defined and otherwise appends them.
                                _CombinedResults.Merge(Q.Results)
                            Catch ex As Exception
                                ' The exception names both SQL texts; rows merged before the
                                ' failure stay in the cached table and are returned by later
                                ' reads.
                                Throw New ApplicationException("Could not Merge data from """ & Q.ToString & """ to the table that matched query """ & MainQuery.ToString & """!", ex)
                            End Try
                        End If
                    End If
                Next
                _CombineTime.Stop()
            End If
            ' If no query succeeded, nothing is cached, so every read returns a new empty table
            ' and repeats the loop, which restarts CombineTime.
            If _CombinedResults Is Nothing Then
                Return New DataTable
            Else
                Return _CombinedResults
            End If
        End Get
    End Property
    Public ReadOnly Property CombineTime As Stopwatch
        Get
            Return _CombineTime
        End Get
    End Property

    Public ReadOnly Property TotalQueryTime As TimeSpan
        Get
            ' Sums every query's stopwatch, including failed runs and queries never run, which add
            ' zero.
            Dim Timespan As New TimeSpan
            For Each Q As MultiQuery In Queries
                Timespan += Q.QueryTime.Elapsed
            Next
            Return Timespan
        End Get
    End Property
    ''' <summary>
    ''' Writes one numbered line per query in list order, then the total. Only queries that
    ''' succeeded count toward that total: with one query at 200 ms and one that failed after 50 ms,
    ''' the summary shows 200 ms while TotalQueryTime gives 250 ms.
    ''' </summary>
    Public Function GetQueryTimeSummary() As String
        Dim Report As New Text.StringBuilder
        Dim TotalTime As TimeSpan
        Dim TotalRows As Integer = 0
        Dim iQueryNum As Integer = 1
        For Each Q As MultiQuery In Queries
            ' The error check comes first, so a query whose latest run failed is reported as
            ' FAILED even if it still holds a table from an earlier success.
            If Q.HasError Then
                Report.AppendLine("Query " & iQueryNum.ToString & " FAILED: " & Q.LastErrorString)
            ElseIf (Q.HasResults) Then
                Report.AppendLine("Query " & iQueryNum.ToString & " took " & Q.QueryTime.ElapsedMilliseconds & " ms with " & Q.Results.Rows.Count & " results")
                TotalTime += Q.QueryTime.Elapsed
                TotalRows += Q.Results.Rows.Count
            Else
                Report.AppendLine("Query " & iQueryNum.ToString & " has not been run.")
            End If
            iQueryNum += 1
        Next
        Report.Append("Total Query time: " & TotalTime.ToString)
        Return Report.ToString
    End Function
    Public ReadOnly Property TotalTimeTook As TimeSpan
        Get
            ' CombineTime stays at zero until CombinedResults has been read, so this total depends
            ' on when it is called.
            Return TotalQueryTime + CombineTime.Elapsed
        End Get
    End Property

    ''' <summary>
    ''' Runs every query, clearing any previously combined results,
    ''' and returns the number of queries that failed.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RunQueries() As Integer
        ' Dropping the cache makes the next read of CombinedResults rebuild it from the new
        ' results.
        If _CombinedResults IsNot Nothing Then _CombinedResults.Dispose()
        _CombinedResults = Nothing
        Dim ErrCount As Integer = 0
        For Each Q As MultiQuery In Queries
            ' Queries run one after another, and a failure does not stop the rest; the return
            ' value counts only the failures.
            If Not Q.RunQuery() Then ErrCount += 1
        Next
        Return ErrCount
    End Function

#Region " IDisposable Support "
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue makes repeat calls do nothing.
        If Not Me.disposedValue Then
            If disposing Then
            End If
            ' The combined table is disposed first, then every query and its result table.
            If _CombinedResults IsNot Nothing Then _CombinedResults.Dispose()
            ClearQueries()
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


#End Region

    ''' <summary>
    ''' Holds one SQL statement with its connection details, its last result table, its last error
    ''' and how long its last run took.
    ''' </summary>
    Public Class MultiQuery
        Implements IDisposable

#Region " Variables and Objects "
        Protected _Query As String = ""
        Protected _PlatForm As FENRIZADataBase.PTGDBPlatform = Nothing
        Protected _ConnString As String = ""
        ''' <summary>
        ''' Copied to the database object's CommandTimeout on every run.
        ''' </summary>
        Protected _TimeoutValue As Integer = 120
        Protected _DTResults As DataTable = Nothing
        Protected _ErrorMessage As String = Nothing
        ''' <summary>
        ''' HasError checks only this field; _ErrorMessage is the text used in reports.
        ''' </summary>
        Protected _LastException As Exception = Nothing
        Protected _QueryTime As New Stopwatch
#End Region
        ''' <summary>
        ''' A private parameterless constructor means a query can only be created with its text,
        ''' platform and connection string.
        ''' </summary>
        Private Sub New()

        End Sub
        Public Sub New(ByVal psQuery As String, ByVal pDBPlatform As FENRIZADataBase.PTGDBPlatform, ByVal psConnectionString As String)
            _Query = psQuery
            _PlatForm = pDBPlatform
            _ConnString = psConnectionString
        End Sub

        Public Property TimeoutValue As Integer
            Get
                Return _TimeoutValue
            End Get
            Set(ByVal value As Integer)
                _TimeoutValue = value
            End Set
        End Property
        Public ReadOnly Property LastErrorString As String
            Get
                Return _ErrorMessage
            End Get
        End Property
        Public ReadOnly Property LastException As Exception
            Get
                Return _LastException
            End Get
        End Property

        Public ReadOnly Property HasError As Boolean
            Get
                Return _LastException IsNot Nothing
            End Get
        End Property
        Public ReadOnly Property HasResults As Boolean
            Get
                ' RunQuery does not clear the table before running, so a failed rerun leaves the
                ' previous table in place; only a successful run replaces it.
                Return Results IsNot Nothing
            End Get
        End Property
        Public ReadOnly Property QueryTime As Stopwatch
            Get
                Return _QueryTime
            End Get
        End Property

        Public ReadOnly Property Results As DataTable
            Get
                Return _DTResults
            End Get
        End Property

        Public Overrides Function ToString() As String
            ' Returns the SQL as given, not the text rewritten with the CaseSecurity filter, so
            ' error messages show the caller's statement.
            Return _Query
        End Function

        ''' <summary>
        ''' Returns True only when the statement ran and a table was read. Any exception, including
        ''' one from opening the database or building the command, is caught and stored, and False
        ''' is returned. The stopwatch stops in Finally, so failed runs are timed too.
        ''' </summary>
        Public Function RunQuery() As Boolean
            Dim b As Boolean = False
            Try
                _QueryTime.Reset()
                _QueryTime.Start()
                _LastException = Nothing
                _ErrorMessage = String.Empty

                ' A new database object is created for every run.
                Dim DB As New SharedRemoting.FENRIZADataBase(_ConnString, _PlatForm)
                DB.CommandTimeout = _TimeoutValue
                Dim Command As Data.Common.DbCommand = DB.GetCommand(_Query)
                Try
                    ' Only statements whose text contains tblcase or view_case get the
                    ' CaseSecurity IN (0,3) filter, placed before any trailing ORDER BY.
                    If Command.CommandText.ToLower.IndexOf("tblcase") > 0 Or Command.CommandText.ToLower.IndexOf("view_case") > 0 Then
                        ' Matching is case-insensitive through ToLower, and because the test is >
                        ' 0, a match at position 0 is not counted.
                        Dim sText As String = Command.CommandText
                        ' The last "order by" is used, so when there are several, the filter goes
                        ' before the final one.
                        Dim iEnd As Integer = sText.ToLower.LastIndexOf("order by")
                        ' An ORDER BY inside brackets, e.g. OVER (ORDER BY ...), is not the
                        ' query's own.
                        If iEnd >= 0 AndAlso sText.Substring(iEnd).Split(")"c).Length > sText.Substring(iEnd).Split("("c).Length Then iEnd = -1
                        ' Example: for "SELECT ROW_NUMBER() OVER (ORDER BY a) AS r FROM tblCase",
                        ' the tail "ORDER BY a) AS r FROM tblCase" splits into 2 pieces on ")" but
                        ' 1 on "(", so iEnd was set to -1 and now points at the end of the text.
                        If iEnd < 0 Then iEnd = sText.Length
                        ' If "where" appears anywhere after the start of the text, the existing
                        ' conditions are bracketed and the filter is joined with AND; otherwise it
                        ' opens a new WHERE clause.
                        If sText.ToLower.IndexOf("where") > 0 Then
                            ' Adding 5, the length of "where", puts iWhere just past the first
                            ' "where" found anywhere in the text, wherever that is.
                            Dim iWhere As Integer = sText.ToLower.IndexOf("where") + 5
                            ' An ORDER BY that comes before that WHERE is ignored, and the filter
                            ' goes at the end of the text.
                            If iEnd < iWhere Then iEnd = sText.Length
                            If sText.ToLower.IndexOf("union") > 0 Then
                                ' The branches of a UNION cannot be bracketed as one condition, so
                                ' the filter joins the last branch.
                                Command.CommandText = sText.Substring(0, iEnd) & " AND CaseSecurity IN (0,3) " & sText.Substring(iEnd)
                            Else
                                ' Example: "SELECT * FROM tblCase WHERE a=1 OR b=2 ORDER BY c"
                                ' becomes "SELECT * FROM tblCase WHERE ( a=1 OR b=2 ) AND
                                ' CaseSecurity IN (0,3) ORDER BY c"; the brackets stop the OR from
                                ' getting around the filter.
                                Command.CommandText = sText.Substring(0, iWhere) & " (" & sText.Substring(iWhere, iEnd - iWhere) & ") AND CaseSecurity IN (0,3) " & sText.Substring(iEnd)
                            End If
                        Else
                            ' Example: "SELECT * FROM view_case ORDER BY x" becomes "SELECT * FROM
                            ' view_case  WHERE CaseSecurity IN (0,3) ORDER BY x".
                            Command.CommandText = sText.Substring(0, iEnd) & " WHERE CaseSecurity IN (0,3) " & sText.Substring(iEnd)
                        End If
                    End If
                    ' Only the first table of the returned set is kept.
                    _DTResults = DB.GetDataSet(Command, False).Tables(0)
                Finally
                    ' The command is disposed even when the fetch throws; the outer Catch then
                    ' records the error.
                    Command.Dispose()
                End Try

                b = True
            Catch ex As Exception
                _LastException = ex
                ' The message appends the SQL text as given, not the rewritten command text.
                _ErrorMessage = _LastException.Message & " -- SQL: " & _Query
            Finally
                _QueryTime.Stop()
            End Try
            Return b
        End Function

#Region " IDisposable Support "
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If
                ' The table disposed here may also be the batch's cached combined table, because
                ' that is the same object.
                If _DTResults IsNot Nothing Then _DTResults.Dispose()
            End If
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

#End Region

    End Class
End Class
