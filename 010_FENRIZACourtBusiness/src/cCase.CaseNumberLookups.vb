Option Explicit On

Imports FENRIZA.Shared
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Reflection
Imports System.Text
Imports System.Web
Imports ElvaRo
Imports CourtDataLayer

Partial Public Class cCase
    Inherits cBaseCase

    Private Const DEFAULTSPEEDINDEXVALUE As Integer = 1000000

#Region " Generic Functions "

    ''' <summary>
    ''' Returns a table with a fixed set of 13 columns. The query comes either from querytext or
    ''' from the stored query "CasePartyHistory" of type "Case.CaseParty". The query must return two
    ''' result sets: the history rows first, then a total row count. If no query is found, or the
    ''' results have any other shape, the empty table is returned and totalRowCountOutput is not
    ''' written.
    ''' </summary>
    Public Shared Function GetCasePartyHistory(pcCase As cCase, partyId As Integer, lowPageIndex As Integer, highPageIndex As Integer, g As cGlobal, ByRef totalRowCountOutput As Integer, Optional webCasePartyHistory As Boolean = False, Optional connectionstring As String = "", Optional courttypeids As String = "", Optional querytext As String = "", Optional lookups As cLookups = Nothing, Optional caseSecurity As String = "") As DataTable

        Dim dt As New DataTable
        ' The columns are read-only, but values are still set on each detached row before
        ' Rows.Add, which ADO.NET allows. Assigning a value after the row is added would throw.
        dt.Columns.Add("CaseID", GetType(Integer)).ReadOnly = True
        dt.Columns.Add("Created", GetType(Date)).ReadOnly = True
        dt.Columns.Add("Case Number", GetType(String)).ReadOnly = True
        dt.Columns.Add("Party Type", GetType(String)).ReadOnly = True
        dt.Columns.Add("Charge", GetType(String)).ReadOnly = True
        dt.Columns.Add("Case Status", GetType(String)).ReadOnly = True
        dt.Columns.Add("Disposition", GetType(String)).ReadOnly = True
        dt.Columns.Add("Fees Due", GetType(String)).ReadOnly = True
        dt.Columns.Add("Next Court Event", GetType(String)).ReadOnly = True
        dt.Columns.Add("Alerts", GetType(String)).ReadOnly = True
        dt.Columns.Add("Sent To Collections", GetType(String)).ReadOnly = True
        dt.Columns.Add("Citation Number", GetType(String)).ReadOnly = True
        dt.Columns.Add("Relationship", GetType(String)).ReadOnly = True

        Dim query As String = querytext
        Dim casePartyHistoryQuery As cQuery = Nothing

        ' A non-empty querytext is used as given, and the stored query is then never looked up.
        If querytext.Length = 0 Then
            casePartyHistoryQuery = g.Queries.GetByQueryKeyQueryType("CasePartyHistory", "Case.CaseParty")
        End If

        If casePartyHistoryQuery IsNot Nothing OrElse query.Length > 0 Then

            If query.Length = 0 Then
                query = casePartyHistoryQuery.QueryText
            End If

            ' @CourtTypeIDs is replaced as text in the query, not bound as a parameter. An empty
            ' courttypeids falls back to the court types allowed by the user's rights. Any other
            ' value is inserted verbatim, so it must already be a comma-delimited list.
            If courttypeids.Length = 0 Then
                query = query.Replace("@CourtTypeIDs", GetCommaDelimitedCourtTypesFromUserRights(pcCase, g))
            Else
                query = query.Replace("@CourtTypeIDs", courttypeids)

            End If

            ' @CaseSecurity is substituted in the same textual way. When caseSecurity is empty,
            ' the list is built from pcCase's security rights.
            If caseSecurity.Length = 0 Then
                query = query.Replace("@CaseSecurity", GetCommaDelimitedSecurityTypesFromUserRights(pcCase))
            Else
                query = query.Replace("@CaseSecurity", caseSecurity)

            End If

            Dim ds As DataSet = Nothing
            ' With no connection string, the query runs through the case's own _DB. Otherwise a
            ' dedicated SqlConnection is opened and disposed within this call. Both paths bind the
            ' same six Int32 parameters.
            If connectionstring.Length = 0 Then

                Using cmd As Common.DbCommand = pcCase._DB.GetCommand(query)

                    cmd.Parameters.Add(pcCase._DB.Param("@PartyID", partyId))
                    cmd.Parameters.Add(pcCase._DB.Param("@ParentCaseID", pcCase.CaseID))
                    cmd.Parameters.Add(pcCase._DB.Param("@LowSpeedIndex", 1))
                    cmd.Parameters.Add(pcCase._DB.Param("@HighSpeedIndex", DEFAULTSPEEDINDEXVALUE))
                    ' The page window comes from the caller, while the speed-index range is always
                    ' 1 to DEFAULTSPEEDINDEXVALUE.
                    cmd.Parameters.Add(pcCase._DB.Param("@LowPageIndex", lowPageIndex))
                    cmd.Parameters.Add(pcCase._DB.Param("@HighPageIndex", highPageIndex))

                    ds = pcCase._DB.ExecuteDataSet(cmd)

                End Using

            Else
                ds = New DataSet()
                Using connection As New SqlClient.SqlConnection(connectionstring)
                    connection.Open()

                    Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand(query, connection)
                        Dim param1 As SqlClient.SqlParameter
                        param1 = command.CreateParameter()
                        With param1
                            .ParameterName = "@PartyID"
                            .Value = partyId
                            .DbType = DbType.Int32
                        End With
                        command.Parameters.Add(param1)
                        param1 = command.CreateParameter()
                        With param1
                            .ParameterName = "@ParentCaseID"
                            .Value = pcCase.CaseID
                            .DbType = DbType.Int32
                        End With
                        command.Parameters.Add(param1)
                        param1 = command.CreateParameter()
                        With param1
                            .ParameterName = "@LowSpeedIndex"
                            .Value = 1
                            .DbType = DbType.Int32
                        End With
                        command.Parameters.Add(param1)
                        param1 = command.CreateParameter()
                        With param1
                            .ParameterName = "@HighSpeedIndex"
                            .Value = DEFAULTSPEEDINDEXVALUE
                            .DbType = DbType.Int32
                        End With
                        command.Parameters.Add(param1)
                        param1 = command.CreateParameter()
                        With param1
                            .ParameterName = "@LowPageIndex"
                            .Value = lowPageIndex
                            .DbType = DbType.Int32
                        End With
                        command.Parameters.Add(param1)
                        param1 = command.CreateParameter()
                        With param1
                            .ParameterName = "@HighPageIndex"
                            .Value = highPageIndex
                            .DbType = DbType.Int32
                        End With
                        command.Parameters.Add(param1)
                        ' Fill loads every result set into ds as a separate table, which the
                        ' two-table check below depends on.
                        Using da As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(command)
                            da.Fill(ds)
                        End Using

                    End Using
                    connection.Close()
                End Using

            End If

            ' Both result sets must exist and both must be non-empty. If the first set has rows
            ' but the count set is empty, no rows are returned and no total is set.
            If ds.Tables.Count = 2 AndAlso ds.Tables(0).Rows.Count > 0 AndAlso ds.Tables(1).Rows.Count > 0 Then
                Dim dataSet0Table As DataTable = ds.Tables(0)
                Dim row As DataRow = Nothing
                ' For example, code "A1" with description "Speeding" gives "(A1) Speeding". Empty
                ' values still give "() ".
                Dim chargeStringFormat = "({0}) {1}"
                Dim nextCourtEventFormat = "{0} {1} - {2}"

                For Each r As DataRow In dataSet0Table.Rows
                    row = dt.NewRow
                    ' EventInfo is pipe-delimited, and only values with exactly three parts are
                    ' used. Part 0 is the date and time and part 1 is the description; part 2 is
                    ' ignored. For example, "date|Hearing|x" becomes "shortdate shorttime -
                    ' Hearing". Any other number of parts leaves the column empty.
                    Dim aNextEvent() As String = StringUtils.GetString(r("EventInfo"), "").Split("|".ToCharArray)

                    row("CaseID") = CIntFromObj(r("CaseID"))
                    row("Created") = CDateFromObj(r("CreateDate"))
                    row("Case Number") = StringUtils.GetString(r("CaseNumber"), "")
                    row("Party Type") = StringUtils.GetString(r("CasePartyType"), "")
                    row("Charge") = String.Format(chargeStringFormat, StringUtils.GetString(r("UserDefinedCode"), ""), StringUtils.GetString(r("StatuteLongDescription"), ""))
                    row("Case Status") = StringUtils.GetString(r("CaseStatus"), "")
                    ' Formats with at least one integer digit and two decimals, so 12.5 becomes
                    ' "12.50".
                    row("Fees Due") = Format(r("Fees"), "####0.00")
                    ' Citation number and relationship are copied as returned, without string
                    ' conversion.
                    row("Citation Number") = r("CitationNumber")
                    row("Relationship") = r("Relationship")

                    If aNextEvent.Length = 3 Then
                        row("Next Court Event") = String.Format(nextCourtEventFormat, CDateFromObj(aNextEvent(0)).ToShortDateString, CDateFromObj(aNextEvent(0)).ToShortTimeString, StringUtils.GetString(aNextEvent(1), ""))
                    Else
                        row("Next Court Event") = String.Empty
                    End If

                    ' Alerts holds the process names only while the active-process flag is true.
                    If CBoolFromObj(r("ActiveProcess")) Then row("Alerts") = r("ActiveProcessNames") Else row("Alerts") = ""

                    ' The raw court action is resolved by code or description in the
                    ' "CourtActionTaken" lookups, and the lookup's Code is stored. If nothing
                    ' matches, the raw text is kept. The supplied lookups are used first, and
                    ' g.Lookups only when none is passed.
                    Dim sDisp As String = StringUtils.GetString(r("CourtActionTaken"), "")
                    Dim oDisp As cLookup = Nothing
                    If lookups Is Nothing Then
                        oDisp = g.Lookups.GetByCodeOrDescription(sDisp, "CourtActionTaken")
                        If oDisp IsNot Nothing Then row("Disposition") = oDisp.Code Else row("Disposition") = sDisp
                    Else
                        oDisp = lookups.GetByCodeOrDescription(sDisp, "CourtActionTaken")
                        If oDisp IsNot Nothing Then row("Disposition") = oDisp.Code Else row("Disposition") = sDisp
                    End If

                    ' Any collection date later than Date.MinValue counts as sent.
                    If CDateFromObj(r("SentToCollectionDate")) > Date.MinValue Then
                        row("Sent To Collections") = "True"
                    Else
                        row("Sent To Collections") = "False"
                    End If


                    dt.Rows.Add(row)

                Next

                ' The total comes from the first column of the second table's first row, and only
                ' when that table has a TotalRowCount column. If the value can't be parsed,
                ' TryParse sets the output to 0.
                If ds.Tables(1).Columns.Contains("TotalRowCount") Then
                    Integer.TryParse(Convert.ToString(ds.Tables(1).Rows(0)(0)), totalRowCountOutput)
                End If
            End If

        End If

        Return dt

    End Function

    ''' <summary>
    ''' Returns Nothing, not an empty table, when the case has no positive CaseID. A stored
    ''' "CaseRelatedCases" query is preferred. Without it, the win_DefaultRelatedCases_2_4 procedure
    ''' is used with the same four parameter names.
    ''' </summary>
    Public Shared Function GetRelatedCases(pcCase As cCase) As DataTable
        If pcCase.CaseID > 0 Then

            Dim dt As New DataTable
            dt.Columns.Add("CaseID", GetType(Integer))
            dt.Columns.Add("Case Number", GetType(String))
            dt.Columns.Add("Charge", GetType(String))
            dt.Columns.Add("Case Status", GetType(String))
            dt.Columns.Add("Party Name", GetType(String))
            dt.Columns.Add("Relation", GetType(String))
            dt.Columns.Add("Alerts", GetType(String))

            Dim query As String = Nothing
            Dim caseRelatedCasesQuery As cQuery = pcCase.GlobalClass.Queries.GetByQueryKeyQueryType("CaseRelatedCases", "Case.General")

            Dim ds As DataSet = Nothing

            ' A query whose text is missing, empty or whitespace counts as absent, so the
            ' procedure path is taken.
            If (caseRelatedCasesQuery IsNot Nothing) AndAlso (caseRelatedCasesQuery.QueryText IsNot Nothing) AndAlso (Not (String.IsNullOrEmpty(caseRelatedCasesQuery.QueryText.Trim))) Then
                query = caseRelatedCasesQuery.QueryText

                Using cmd As Common.DbCommand = pcCase._DB.GetCommand(query)

                    cmd.Parameters.Add(pcCase._DB.Param("@CaseID", pcCase.CaseID))
                    cmd.Parameters.Add(pcCase._DB.Param("@CourtTypeID", pcCase.CourtTypeID))
                    cmd.Parameters.Add(pcCase._DB.Param("@CaseSequenceNumber", pcCase.CaseSequenceNumber))
                    cmd.Parameters.Add(pcCase._DB.Param("@CaseOpenYear", pcCase.CaseOpenYear))

                    ds = pcCase._DB.ExecuteDataSet(cmd)

                End Using
            Else

                Dim pArray As New List(Of KeyValuePair(Of String, Object))
                pArray.Add(New KeyValuePair(Of String, Object)("@CaseID", pcCase.ID))
                pArray.Add(New KeyValuePair(Of String, Object)("@CourtTypeID", pcCase.CourtTypeID))
                pArray.Add(New KeyValuePair(Of String, Object)("@CaseSequenceNumber", pcCase.CaseSequenceNumber))
                pArray.Add(New KeyValuePair(Of String, Object)("@CaseOpenYear", pcCase.CaseOpenYear))
                ds = DataBaseShared.GetDataSetFromProcedure("win_DefaultRelatedCases_2_4", pArray)

            End If

            Dim dt1 As DataTable
            ' Only the first result set is read, and it must exist.
            dt1 = ds.Tables(0)
            Dim row As DataRow
            Dim chargeStringFormat As String = "({0}) {1}"
            Dim partyStringFormat As String = "{0} {1} - ({2}) {3}"
            'only want Related Cases to appear once on the court calendar
            Dim CaseIDsAlreadyAdded As New List(Of String)

            For Each dr As DataRow In dt1.Rows
                ' The first row for each CaseID wins, compared as strings. For example, two rows
                ' for case 42 with different parties produce one row showing only the first party
                ' name and relation.
                If CaseIDsAlreadyAdded.Contains(StringUtils.GetString(dr("CaseID"), "")) = False Then
                    CaseIDsAlreadyAdded.Add(StringUtils.GetString(dr("CaseId"), ""))
                    row = dt.NewRow
                    row("CaseID") = CIntFromObj(dr("CaseID"))
                    row("Case Number") = StringUtils.GetString(dr("CaseNumber"), "")
                    ' The charge is blanked only when both code and description are blank, which
                    ' avoids a bare "() ". A code with no description still gives "(A1) ".
                    If dr("UserDefinedCode").ToString.Trim.Length > 0 OrElse dr("StatuteLongDescription").ToString.Trim.Length > 0 Then
                        row("Charge") = String.Format(chargeStringFormat, StringUtils.GetString(dr("UserDefinedCode"), ""), StringUtils.GetString(dr("StatuteLongDescription"), ""))
                    Else
                        row("Charge") = ""
                    End If
                    row("Case Status") = StringUtils.GetString(dr("CaseStatus"), "")
                    row("Party Name") = StringUtils.GetString(dr("PartyName"), "")
                    row("Relation") = StringUtils.GetString(dr("Relation"), "")

                    ' Unlike the party history, the alert here is the fixed text "Active Process",
                    ' not the process names.
                    If CBoolFromObj(dr("ActiveProcess")) Then row("Alerts") = "Active Process" Else row("Alerts") = ""

                    dt.Rows.Add(row)
                End If
            Next

            CaseIDsAlreadyAdded.Clear()
            CaseIDsAlreadyAdded = Nothing
            ' The source data set and table are disposed once their values are copied. The
            ' returned dt holds no reference to them.
            ds.Dispose()
            dt1.Dispose()
            Return dt
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Both lookups return an empty list when nothing matches. Any failure is rethrown as an
    ''' ApplicationException with the original as the inner exception.
    ''' </summary>
    Public Shared Function CaseIDsByBookingNumber(psBookingNumber As String) As List(Of Integer)
        Dim benIDs As New List(Of Integer)

        Try
            ' An empty booking number returns the empty list without calling the database.
            If String.Compare(psBookingNumber, String.Empty, True) <> 0 Then

                Using ds = DataBaseShared.GetDataSetFromProcedure("win_GetCaseIDsForBookingNumber_2_4", "@BookingNumber", psBookingNumber)

                    Dim dt1 As DataTable = ds.Tables(0)

                    For Each row As DataRow In dt1.Rows
                        benIDs.Add(CIntFromObj(row("CaseID")))
                    Next

                End Using
            End If
        Catch ex As Exception
            Throw New System.ApplicationException("Error Finding CaseIDs by a BookingNumber: " & psBookingNumber & ": " & ex.Message, ex)
        End Try


        Return benIDs

    End Function

    Public Shared Function CaseIDsByBondNumber(psBondNumber As String) As List(Of Integer)
        Dim benIDs As New List(Of Integer)

        Try
            ' Unlike the booking lookup, the bond number is always sent to the procedure, even
            ' when empty.
            Using ds = DataBaseShared.GetDataSetFromProcedure("win_GetCaseIDsForBondNumber_2_4", "@BondNumber", psBondNumber)

                Dim dt1 As DataTable = ds.Tables(0)

                For Each row As DataRow In dt1.Rows
                    benIDs.Add(CIntFromObj(row("CaseID")))
                Next

            End Using
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message, ex)
        End Try

        Return benIDs
    End Function

    Public Shared Function CaseNumberFromCaseID(piCaseId As Integer) As String

        Dim sCasenumber As String = String.Empty
        Dim oCaseid As Object = Nothing

        ' A non-positive ID returns an empty string without a database call. A found case with an
        ' empty number returns "NOT PRESENT", so callers can tell the two cases apart.
        If piCaseId > 0 Then
            sCasenumber = DataBaseShared.ExecuteScalarProcedure("win_GetCaseNumberByCaseID_2_4", "@CaseID", piCaseId).ToString
            If String.IsNullOrEmpty(sCasenumber) Then sCasenumber = "NOT PRESENT"
        End If

        Return sCasenumber

    End Function


    ''' <summary>
    ''' Get the CaseID by CaseNumber.
    ''' </summary>
    Public Shared Function CaseIDByCaseNumber(psCaseNumber As String) As Integer
        Dim ciCaseID As Integer = 0

        Try
            ' The procedure's scalar is converted with CIntFromObj. Errors are rewrapped with the
            ' same message.
            ciCaseID = CIntFromObj(DataBaseShared.ExecuteScalarProcedure("win_GetCaseIDForCaseNumber_2_4", "@CaseNumber", psCaseNumber))
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message, ex)
        End Try

        Return ciCaseID
    End Function

    Public Shared Function CaseIDByCitationNumber(citationNumber As String) As Integer
        Dim returnCaseID As Integer = 0

        Try
            returnCaseID = CIntFromObj(DataBaseShared.ExecuteScalarProcedure("win_GetCaseIDForCitationNumber_2_4", "@CitationNumber", citationNumber))
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message, ex)
        End Try

        Return returnCaseID
    End Function

    ''' <summary>
    ''' Returns whether the case id was found for those parameters
    ''' Returns the case id if it exists, 0 if if was not found, -1 if ambiguous (more than one case found)
    ''' </summary>
    Public Shared Function CaseIDByCaseNumber(year As Integer, sequenceNumber As String, courtTypeId As Integer, caseTypeId As Integer, ByRef caseID As Integer) As Boolean
        ' A year of -2 means any year, and empty sequenceNumber or zero type IDs drop those
        ' filters. Invalid inputs leave count at 0, so the result is caseID 0 and False. Rows with
        ' the statuses DELETED, EFILEP or PEND are never counted.
        Dim count As Integer = 0
        Dim sql As New StringBuilder

        If (year > -1 OrElse year = -2) AndAlso ((IsNumeric(sequenceNumber) Or String.IsNullOrEmpty(sequenceNumber)) AndAlso courtTypeId > -1) AndAlso caseTypeId > -1 Then
            ' Two-digit years are widened by the current culture's calendar. For example, 24
            ' becomes 2024 when TwoDigitYearMax is 2049.
            If year <> -2 AndAlso year < 100 Then year = CultureInfo.CurrentCulture.Calendar.ToFourDigitYear(year)
            sql.AppendLine("SELECT")
            sql.AppendLine("  COUNT(DISTINCT CaseID) as CaseID")
            sql.AppendLine("FROM tblCase WITH (NOLOCK)")
            sql.AppendLine("WHERE")
            sql.AppendLine("  CaseStatus NOT IN ('DELETED','EFILEP','PEND')")
            If year <> -2 Then
                sql.AppendLine("  AND CaseOpenYear = " & year)
            End If
            ' The sequence number was checked with IsNumeric, so it is appended unquoted as a
            ' number.
            If Not String.IsNullOrEmpty(sequenceNumber) Then sql.AppendLine("  AND CaseSequenceNumber = " & sequenceNumber)
            If courtTypeId > 0 Then sql.AppendLine("  AND CourtTypeID = " & courtTypeId)
            If caseTypeId > 0 Then sql.AppendLine("  AND CaseTypeID = " & caseTypeId.ToString)
            count = CIntFromObj(DataBaseShared.ExecuteScalar(sql.ToString))
        End If

        Select Case count
            Case 0
                caseID = 0
                Return False
            Case 1
                ' The same filters are run again, selecting CaseID instead of the count. With
                ' exactly one distinct ID, the scalar is that case's ID.
                caseID = CIntFromObj(DataBaseShared.ExecuteScalar(sql.ToString.Replace("COUNT(DISTINCT CaseID)", "CaseID")))
                Return True
            ' Several matching cases give -1 and False, so callers must check caseID to tell
            ' "ambiguous" from "not found".
            Case Is > 1 'Ambiguous
                caseID = -1
                Return False
        End Select

    End Function

    Public Shared Function CaseStatusByCaseNumber(caseNumber As String) As String
        Dim caseStatus As String = String.Empty

        Try
            ' Convert.ToString turns a null result into an empty string.
            caseStatus = Convert.ToString(DataBaseShared.ExecuteScalarProcedure("win_GetCaseStatusForCaseNumber_2_5", "@CaseNumber", caseNumber))
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message, ex)
        End Try

        Return caseStatus
    End Function

    Public Shared Function MaxDocketSequenceByCaseIDAndDate(pCaseID As Integer, pDate As Date) As Integer
        ' Non-positive case IDs short-circuit to 0.
        If pCaseID <= 0 Then Return 0
        Dim maxDocketNum As Integer = 0

        ' Date = Nothing (Date.MinValue) asks for the maximum across the whole case. Any other
        ' date restricts the lookup to that day, which is sent as a short date string in the
        ' current culture.
        If pDate = Nothing Then
            maxDocketNum = CIntFromObj(DataBaseShared.ExecuteScalarProcedure("win_GetMaxDocketSequenceNumberForCase_2_5", "@CaseID", pCaseID))
        Else
            Dim pArray As New List(Of KeyValuePair(Of String, Object))

            pArray.Add(New KeyValuePair(Of String, Object)("@Date", pDate.Date.ToShortDateString))
            pArray.Add(New KeyValuePair(Of String, Object)("@CaseID", pCaseID))
            maxDocketNum = CIntFromObj(DataBaseShared.ExecuteScalarProcedure("win_GetMaxDocketSequenceNumberForCaseByDate_2_4", pArray))
        End If

        Return maxDocketNum
    End Function

    Public Shared Function SetGetNextDocketSequenceNumber(ByVal caseID As Integer, ByVal ddate As Date, ByVal caseDocketID As Integer) As Integer
        ' Without a docket ID or a real date, the next number is the read-only maximum plus one,
        ' so a maximum of 3 gives 4. Otherwise the set-get procedure returns the number.
        If caseDocketID <= 0 OrElse ddate <= Nothing Then Return (MaxDocketSequenceByCaseIDAndDate(caseID, ddate) + 1)
        Dim pArray As New List(Of KeyValuePair(Of String, Object))
        pArray.Add(New KeyValuePair(Of String, Object)("@Date", If(ddate = Nothing, Nothing, ddate.Date.ToShortDateString)))
        pArray.Add(New KeyValuePair(Of String, Object)("@CaseID", caseID))
        pArray.Add(New KeyValuePair(Of String, Object)("@CaseDocketID", caseDocketID))
        Return CIntFromObj(DataBaseShared.ExecuteScalarProcedure("win_SetGetNextDocketSequenceNumberForCaseByDate_2_5", pArray))
    End Function

    Public Shared Function CaseNumberCount(psCaseNumber As String, piCaseID As Integer) As Integer
        Dim pArray As New List(Of KeyValuePair(Of String, Object))

        pArray.Add(New KeyValuePair(Of String, Object)("@CaseNumber", psCaseNumber))
        pArray.Add(New KeyValuePair(Of String, Object)("@CaseID", piCaseID))

        Return CIntFromObj(DataBaseShared.ExecuteScalarProcedure("win_CaseNumberCount_2_4", pArray))
    End Function


    ''' <summary>
    ''' Matches UniformCaseNumber as a substring. Single quotes are doubled, so O'Brien is sent as
    ''' O''Brien. The LIKE wildcards % and _ in the input are not escaped, and a Nothing input
    ''' becomes '%%', which matches every non-null number.
    ''' </summary>
    Public Shared Function CaseNumberCount(psUcn As String, DB As FENRIZADataBase, Optional restrictStatus As Boolean = False) As Integer
        Dim sQuery As String = "SELECT COUNT(*) FROM tblCase WITH (NOLOCK) WHERE UniformCaseNumber Like  '%" & If(psUcn, String.Empty).Replace("'", "''") & "%'" & If(restrictStatus, " AND CaseStatus NOT IN ('DELETED', 'EFILEP', 'PEND')", String.Empty)
        Return CIntFromObj(DB.ExecuteScalar(sQuery))
    End Function

    ''' <summary>
    ''' Same substring count as above, but limited to court types with AllowEFile = 1.
    ''' </summary>
    Public Shared Function CaseNumberCountEfile(psUcn As String, DB As FENRIZADataBase, Optional restrictStatus As Boolean = False) As Integer

        Dim sQuery As String = "SELECT COUNT(*) FROM tblCase A WITH (NOLOCK) JOIN tblCourtType B On A.CourtTypeID = B.CourtTypeID WHERE B.AllowEFile = 1 AND A.UniformCaseNumber Like '%" & If(psUcn, String.Empty).Replace("'", "''") & "%'" & If(restrictStatus, " AND CaseStatus NOT IN ('DELETED', 'EFILEP', 'PEND')", String.Empty)

        Return CIntFromObj(DB.ExecuteScalar(sQuery))

    End Function

    ''' <summary>
    '''     Determines if a case exists with the given case number does not include cases with case statuses that restrict it appearing.
    ''' </summary>
    Public Shared Function CaseNumberExactMatch(psCaseNum As String, DB As FENRIZADataBase, Optional restrictStatus As Boolean = False) As Integer
        ' Returns a count, not a Boolean; an exact match can still give more than 1. The
        ' restricted status list here also excludes BOOKINGP and WARRANTP.
        Dim sQuery As String = "SELECT COUNT(*) FROM tblCase WITH (NOLOCK) WHERE CaseNumber = '" & If(psCaseNum, String.Empty).Replace("'", "''") & "'" & If(restrictStatus, " AND CaseStatus NOT IN ('DELETED', 'EFILEP', 'PEND', 'BOOKINGP', 'WARRANTP')", String.Empty)
        Return CIntFromObj(DB.ExecuteScalar(sQuery))
    End Function

    Public Shared Function CaseIDs(psUcn As String, DB As FENRIZADataBase, Optional restrictStatus As Boolean = False, Optional ordered As Boolean = False) As List(Of String)
        Dim list As New List(Of String)
        ' Unlike the counts, this is a prefix match with no leading %. IDs come back as strings in
        ' reader order, unless ordered sorts them by CaseNumber.
        Dim sQuery As String = "SELECT CaseID FROM tblCase WITH(NOLOCK) WHERE UniformCaseNumber Like '" & If(psUcn, String.Empty).Replace("'", "''") & "%'" & If(restrictStatus, " AND CaseStatus NOT IN ('DELETED', 'EFILEP', 'PEND', 'BOOKINGP', 'WARRANTP')", String.Empty)
        If ordered Then
            sQuery = sQuery + " ORDER BY CaseNumber"
        End If

        Using dr As Common.DbDataReader = DB.GetDataReader(sQuery)
            Dim caseId As String

            While dr.Read
                caseId = CStrFromObj(dr(0))
                list.Add(caseId)
            End While
        End Using

        Return list

    End Function

    Public Shared Function CaseNumberWildcardCount(psCaseNum As String, DB As FENRIZADataBase, Optional restrictStatus As Boolean = False) As Integer
        ' Matches CaseNumber as a substring, not UniformCaseNumber, using the shorter three-status
        ' exclusion.
        Dim sQuery As String = "SELECT COUNT(*) FROM tblCase WITH (NOLOCK) WHERE CaseNumber Like  '%" & If(psCaseNum, String.Empty).Replace("'", "''") & "%'" & If(restrictStatus, " AND CaseStatus NOT IN ('DELETED', 'EFILEP', 'PEND')", String.Empty)
        Return CIntFromObj(DB.ExecuteScalar(sQuery))
    End Function

    Public Shared Function CaseNumberCount(CourtTypeID As Integer, CaseOpenYear As Integer, CaseSequenceNumber As Integer, DB As FENRIZADataBase, Optional restrictStatus As Boolean = False) As Integer
        ' Any zero component returns 0 without querying. The numbers are concatenated directly as
        ' integers.
        If CourtTypeID = 0 OrElse CaseOpenYear = 0 OrElse CaseSequenceNumber = 0 Then Return 0
        Dim sQuery As String = "SELECT COUNT(*) FROM tblCase WITH (NOLOCK) WHERE CourtTypeID=" & CourtTypeID.ToString & " AND CaseOpenYear=" & CaseOpenYear.ToString & " AND CaseSequenceNumber=" & CaseSequenceNumber.ToString & If(restrictStatus, " AND CaseStatus NOT IN ('DELETED','EFILEP','PEND')", String.Empty)
        Return CIntFromObj(DB.ExecuteScalar(sQuery))
    End Function

    Public Shared Function CaseNumberByUcn(UCN As String, DB As FENRIZADataBase, Optional restrictStatus As Boolean = False) As String
        ' TOP 1 with no ORDER BY returns any one match when several numbers contain the text. With
        ' no match, the result converts to an empty string.
        Dim sQuery As String = "SELECT TOP 1 ISNULL(CaseNumber, '') FROM tblCase WITH (NOLOCK) WHERE UniformCaseNumber Like '%" & If(UCN, String.Empty).Replace("'", "''") & "%'" & If(restrictStatus, " AND CaseStatus NOT IN ('DELETED', 'EFILEP', 'PEND')", String.Empty)
        Return Convert.ToString(DB.ExecuteScalar(sQuery))
    End Function

    Public Shared Function CaseNumberByUcnEfile(UCN As String, DB As FENRIZADataBase, Optional restrictStatus As Boolean = False) As String

        ' Same as CaseNumberByUcn, but only e-file-enabled court types are considered.
        Dim sQuery As String = "SELECT TOP 1 ISNULL(CaseNumber, '') FROM tblCase A WITH (NOLOCK) JOIN tblCourtType B On A.CourtTypeID = B.CourtTypeID WHERE B.AllowEFile = 1 AND UniformCaseNumber Like '%" & If(UCN, String.Empty).Replace("'", "''") & "%'" & If(restrictStatus, " AND CaseStatus NOT IN ('DELETED', 'EFILEP', 'PEND')", String.Empty)

        Return Convert.ToString(DB.ExecuteScalar(sQuery))

    End Function

#End Region

End Class
