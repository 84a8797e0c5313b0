''' <summary>
''' Produces the CCIS export files: pipe-delimited text lines built from court case data that
''' changed within the run's date window. LoadExportReportData reads tblAudit rows for one report
''' code, parses each row and passes it to ProcessExportReportData, which hands the keys to export
''' to AddExportReportData. ExportReportData takes one entry from the drExportReportData reader,
''' skips a repeat of the entry just before it, runs the tQuery statement for that key and gives the
''' first result row to the matching writer. The writers cut fields with FormatField, set msRecord
''' and call WriteRecord. FormatFileName names the file, and WriteTrailerRecord adds the EOF line.
''' </summary>
Public Class cExportCCIS
Inherits cExport

    Private Const CCISCountyCode As String = "03"
    ''' <summary>
    ''' Each CCIS code serves as the report-type key matched in every Select Case below. From its
    ''' fifth character on, it is also the name stem FormatFileName builds, so CCIS11002 yields
    ''' 11002.
    ''' </summary>
    Private Const CCISCaseNameFile As String = "CCIS11001"
    Private Const CCISCaseDataFile As String = "CCIS11002"
    Private Const CCISCourtEventsDetailFile As String = "CCIS11003"
    Private Const CCISFinancialDetailFile As String = "CCIS11004"
    Private Const CCISProgressDocketDetailFile As String = "CCIS11005"
    Private Const CCISChargesDetailFile As String = "CCIS11010"
    Private Const CCISWarrantSummonsCapiasDetailFile As String = "CCIS11011"
    Private Const CCISSentenceDetailFile As String = "CCIS11012"
    Private Const CCISJudgeFile As String = "CCIS11020"
    Private Const CCISAttorneyFile As String = "CCIS11021"

    ''' <summary>
    ''' Every load query returns audit rows for its source tables (the case-name query for four,
    ''' the others for one), oldest first by CreateDate, so entries queued for one key keep the
    ''' order of their changes.
    ''' </summary>
    Private Const QueryCCISLoadCaseNameFileData As String = "SELECT AuditID,SourceTableName,SourceTableID,ParentTableName,ParentTableID,[Action],OldXml,NewXml,OBTS,CreateDate " & _
            "FROM tblAudit " & _
            "WHERE CreateDate >= @FromDate AND CreateDate < @ThruDate AND SourceTableName IN ('tblCaseParty','tblParty','tblPartyName','tblCase') " & _
            "ORDER BY CreateDate;"

    Private Const QueryCCISLoadCaseDataFileData As String = "SELECT AuditID,SourceTableName,SourceTableID,ParentTableName,ParentTableID,[Action],OldXml,NewXml,OBTS,CreateDate " & _
            "FROM tblAudit " & _
            "WHERE CreateDate >= @FromDate AND CreateDate < @ThruDate AND SourceTableName = 'tblCase' " & _
            "ORDER BY CreateDate;"

    Private Const QueryCCISLoadCourtEventDetailFileData As String = "SELECT AuditID,SourceTableName,SourceTableID,ParentTableName,ParentTableID,[Action],OldXml,NewXml,OBTS,CreateDate " & _
            "FROM tblAudit " & _
            "WHERE CreateDate >= @FromDate AND CreateDate < @ThruDate AND SourceTableName = 'tblCaseEvent' " & _
            "ORDER BY CreateDate;"

    Private Const QueryCCISLoadFinancialDetailFileData As String = "SELECT AuditID,SourceTableName,SourceTableID,ParentTableName,ParentTableID,[Action],OldXml,NewXml,OBTS,CreateDate " & _
            "FROM tblAudit " & _
            "WHERE CreateDate >= @FromDate AND CreateDate < @ThruDate AND SourceTableName = 'tblCaseFee' " & _
            "ORDER BY CreateDate;"

    Private Const QueryCCISLoadChargeDetailFileData As String = "SELECT AuditID,SourceTableName,SourceTableID,ParentTableName,ParentTableID,[Action],OldXml,NewXml,OBTS,CreateDate " & _
            "FROM tblAudit " & _
            "WHERE CreateDate >= @FromDate AND CreateDate < @ThruDate AND SourceTableName = 'tblCaseCharge' " & _
            "ORDER BY CreateDate;"

    Private Const QueryCCISLoadWarrantSummonsCapiasDetailFileData As String = "SELECT AuditID,SourceTableName,SourceTableID,ParentTableName,ParentTableID,[Action],OldXml,NewXml,OBTS,CreateDate " & _
            "FROM tblAudit " & _
            "WHERE CreateDate >= @FromDate AND CreateDate < @ThruDate AND SourceTableName = 'tblCaseProcessAction' " & _
            "ORDER BY CreateDate;"

    ''' <summary>
    ''' Selects the same tblCaseCharge audit rows as the charge query. For the sentence file,
    ''' ProcessExportReportData then drops any row whose new XML fails the CCISSentenceFields check.
    ''' </summary>
    Private Const QueryCCISLoadSentenceDetailFileData As String = "SELECT AuditID,SourceTableName,SourceTableID,ParentTableName,ParentTableID,[Action],OldXml,NewXml,OBTS,CreateDate " & _
            "FROM tblAudit " & _
            "WHERE CreateDate >= @FromDate AND CreateDate < @ThruDate AND SourceTableName = 'tblCaseCharge' " & _
            "ORDER BY CreateDate;"

    ''' <summary>
    ''' Used by GetCaseNumber, which reads only the first row and returns an empty string when the
    ''' CaseID matches nothing.
    ''' </summary>
    Private Const QueryGetCaseNumber As String = "SELECT CaseNumber FROM tblCase WHERE CaseID=@CaseID"
    Private Const QueryGetCaseID As String = "SELECT CaseID FROM tblCase WITH (NOLOCK) WHERE CaseID=@CaseID"
    Private Const QueryGetCaseProcessActionID As String = "SELECT CaseProcessActionID FROM tblCaseProcessAction WITH (NOLOCK) WHERE CaseProcessActionID=@CaseProcessActionID"
    Private Const QueryGetCaseEventID As String = "SELECT CaseEventID FROM tblCaseEvent WITH (NOLOCK) WHERE CaseEventID=@CaseEventID"
    Private Const QueryGetCaseFeeID As String = "SELECT CaseFeeID FROM tblCaseFee WITH (NOLOCK) WHERE CaseFeeID=@CaseFeeID"
    ''' <summary>
    ''' These three lookups return CasePartyID through inner joins to tblParty and tblPartyName. A
    ''' case party with no name row is never returned, and one with several name rows comes back
    ''' once per name row; ProcessExportReportData queues one entry per returned row.
    ''' </summary>
    Private Const QueryGetCasePartyIDByParty As String = "SELECT cp.CasePartyID FROM tblCaseParty cp INNER JOIN tblParty p WITH (NOLOCK) ON cp.PartyID=p.PartyID INNER JOIN tblPartyName pn WITH (NOLOCK) ON p.PartyID=pn.PartyID WHERE p.PartyID=@PartyID"
    Private Const QueryGetCasePartyIDByCaseParty As String = "SELECT cp.CasePartyID FROM tblCaseParty cp INNER JOIN tblParty p WITH (NOLOCK) ON cp.PartyID=p.PartyID INNER JOIN tblPartyName pn WITH (NOLOCK) ON p.PartyID=pn.PartyID WHERE cp.CasePartyID=@CasePartyID"
    Private Const QueryGetCasePartyIDByCase As String = "SELECT cp.CasePartyID FROM tblCaseParty cp INNER JOIN tblParty p WITH (NOLOCK) ON cp.PartyID=p.PartyID INNER JOIN tblPartyName pn WITH (NOLOCK) ON p.PartyID=pn.PartyID WHERE cp.CaseID=@CaseID"

    ''' <summary>
    ''' Pipe-separated field list handed to CheckIfContentExists together with a tblCaseCharge audit
    ''' row's new XML. A charge is queued for the sentence file only when that check passes.
    ''' </summary>
    Private Const CCISSentenceFields As String = "SentenceStatus|" & _
                                                 "SentenceImposedDate|" & _
                                                 "SentenceEffectiveDate|" & _
                                                 "MinConfinementCode|" & _
                                                 "MinConfinementYears|" & _
                                                 "MinConfinementMonths|" & _
                                                 "MinConfinementDays|" & _
                                                 "MaxConfinementCode|" & _
                                                 "MaxConfinementYears|" & _
                                                 "MaxConfinementMonths|" & _
                                                 "MaxConfinementDays|" & _
                                                 "ConfinementTypeCode|" & _
                                                 "SuspendConfinementYears|" & _
                                                 "SuspendConfinementMonths|" & _
                                                 "SuspendConfinementDays|" & _
                                                 "CreditTimeServedYears|" & _
                                                 "CreditTimeServedMonths|" & _
                                                 "CreditTimeServedDays|" & _
                                                 "ProbationTypeCode|" & _
                                                 "ProbationLengthCode|" & _
                                                 "ProbationLengthYears|" & _
                                                 "ProbationLengthMonths|" & _
                                                 "ProbationLengthDays|" & _
                                                 "CommunityControlYears|" & _
                                                 "CommunityControlMonths|" & _
                                                 "CommunityControlDays|" & _
                                                 "LicenseSuspendedCode|" & _
                                                 "LicenseSuspendedYears|" & _
                                                 "LicenseSuspendedMonths|" & _
                                                 "LicenseSuspendedDays|" & _
                                                 "DrugTraffickingTermYears|" & _
                                                 "DrugTraffickingTermMonths|" & _
                                                 "DrugTraffickingTermDays|" & _
                                                 "DLRestrictedCode|" & _
                                                 "LicenseRestrictedCode|" & _
                                                 "LicenseRestrictedYears|" & _
                                                 "LicenseRestrictedMonths|" & _
                                                 "LicenseRestrictedDays|" & _
                                                 "ConfinementTypeCode"

    ''' <summary>
    ''' Field list for tblParty and tblPartyName changes: a party change is queued for the case-name
    ''' file only when CheckIfContentExists accepts its new XML against these six names.
    ''' </summary>
    Private Const CCISCaseNamePartyFields As String = "SSN|" & _
                                                      "DOB|" & _
                                                      "Gender|" & _
                                                      "Race|" & _
                                                      "DriversLicenseNumber|" & _
                                                      "DriversLicenseState"

    Private Const CCISCaseNameCaseFields As String = "CaseSecurity"

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, _
                   ByVal pGlobal As cGlobal, _
                   ByVal psExportType As String, _
                   ByVal psFormatType As String, _
                   ByVal psFilePath As String, _
                   ByVal pdExportFromDate As Date, _
                   ByVal pdExportThruDate As Date)

        ' Forwards all seven arguments unchanged to cExport. This class declares no instance
        ' fields, so nothing else needs setting up.
        MyBase.New(pDB, pGlobal, psExportType, psFormatType, psFilePath, pdExportFromDate, pdExportThruDate)

    End Sub

    ''' <summary>
    ''' Turns one value into text no longer than piLen: the value is formatted by its runtime type,
    ''' padded, then cut to its first piLen characters. Most callers here pass no direction and Trim
    ''' the result, so the net effect is truncation only. For example, "ABCDEFGHIJ" at width 4 gives
    ''' "ABCD", and "AB" pads to "  AB" and trims back to "AB".
    ''' </summary>
    Protected Shared Function FormatField(ByVal pItem As Object, _
                                          ByVal piLen As Integer, _
                                          Optional ByVal psPaddingDir As String = "", _
                                          Optional ByVal psPaddingChar As String = " ", _
                                          Optional ByVal psFormat As String = "") As String

        Dim sFormatString As String = String.Empty
        Dim sReturnValue As String = String.Empty
        Dim sPaddingDir As String = String.Empty
        Dim cPaddingChar As Char

        Try
            ' A non-empty psFormat becomes a composite format item, so "$###,###,##0.00" turns
            ' into "{0:$###,###,##0.00}". The Integer length is used as a Boolean here, so any
            ' non-zero length counts as true.
            If psFormat.Length Then
                sFormatString &= "{0:" & psFormat & "}"
            End If

            sPaddingDir = psPaddingDir
            ' Assigning the String to a Char keeps only its first character, so padding always
            ' uses a single repeated character.
            cPaddingChar = psPaddingChar

            ' Dispatch is on the exact runtime type name, and only String, DateTime, Int16, Int32,
            ' Decimal and Boolean are formatted. Any other type, including DBNull from a null
            ' column, Int64 or Double, leaves the text empty, so the result is piLen padding
            ' characters that the callers' Trim removes. A Nothing item throws as soon as GetType
            ' is called.
            Select Case pItem.GetType.ToString
                ' String.Format applies no pattern to a plain string, so a string comes back as it
                ' is whether or not psFormat was given.
                Case "System.String"
                    If sFormatString.Length Then
                        sReturnValue = String.Format(sFormatString, DirectCast(pItem, String))
                    Else
                        sReturnValue = DirectCast(pItem, String)
                    End If
                    If sPaddingDir.Length = 0 Then sPaddingDir = "R"


                Case "System.DateTime"
                    If sFormatString.Length Then
                        sReturnValue = String.Format(sFormatString, DirectCast(pItem, DateTime))
                    Else
                        ' Without a format, DateTime uses the current culture's default text. That
                        ' text is then cut to piLen like any other value, so the width decides how
                        ' much of it survives.
                        sReturnValue = DirectCast(pItem, DateTime).ToString
                    End If
                    If sPaddingDir.Length = 0 Then sPaddingDir = "R"

                Case "System.Int16"
                    If sFormatString.Length Then
                        sReturnValue = String.Format(sFormatString, DirectCast(pItem, Int16))
                    Else
                        sReturnValue = DirectCast(pItem, Int16).ToString
                    End If
                    If sPaddingDir.Length = 0 Then sPaddingDir = "L"

                Case "System.Int32"
                    If sFormatString.Length Then
                        sReturnValue = String.Format(sFormatString, DirectCast(pItem, Int32))
                    Else
                        sReturnValue = DirectCast(pItem, Int32).ToString
                    End If
                    If sPaddingDir.Length = 0 Then sPaddingDir = "L"

                ' Decimal values take patterns such as the financial writer's currency mask. The
                ' same values arriving as Double or Single are not listed above and come out
                ' empty.
                Case "System.Decimal"
                    If sFormatString.Length Then
                        sReturnValue = String.Format(sFormatString, DirectCast(pItem, Decimal))
                    Else
                        sReturnValue = DirectCast(pItem, Decimal).ToString
                    End If
                    If sPaddingDir.Length = 0 Then sPaddingDir = "L"

                ' Boolean text is "True" or "False", so at width 1 it comes out as "T" or "F"
                ' after the cut below.
                Case "System.Boolean"
                    If sFormatString.Length Then
                        sReturnValue = String.Format(sFormatString, DirectCast(pItem, Boolean))
                    Else
                        sReturnValue = DirectCast(pItem, Boolean).ToString
                    End If
                    If sPaddingDir.Length = 0 Then sPaddingDir = "L"

            End Select
        Catch ex As Exception
            ' The exception is rethrown unchanged. The Finally block still pads and truncates, but
            ' that text is discarded as the exception propagates.
            Throw
        Finally
            ' Pads by psPaddingDir as the caller passed it: "R" pads on the right, and "L", an
            ' empty value or any other text pads on the left. PadLeft and PadRight never shorten a
            ' string, so a value already at or over piLen is left as it is here.
            Select Case psPaddingDir
                Case "R"
                    sReturnValue = sReturnValue.PadRight(piLen, cPaddingChar)

                Case "L"
                    sReturnValue = sReturnValue.PadLeft(piLen, cPaddingChar)

                Case Else
                    sReturnValue = sReturnValue.PadLeft(piLen, cPaddingChar)

            End Select

            ' Only this cut enforces the width. For example, 123 formatted at width 2 stays "123"
            ' after padding and is cut to "12"; a 255-character limit keeps the first 255
            ' characters.
            If sReturnValue.Length > piLen Then
                sReturnValue = sReturnValue.Substring(0, piLen)
            End If

        End Try

        Return sReturnValue

    End Function

    ''' <summary>
    ''' Writes one case-name line from row columns 0 to 15, in the order of the CaseNameFile enum.
    ''' Every field is cut to its width, trimmed and followed by "|". The result goes to msRecord
    ''' and then WriteRecord.
    ''' </summary>
    Protected Function ExportCCISCaseNameFileRecord(ByVal psAction As String, ByVal pRow As DataRow) As Boolean
        Dim strRecord As New System.Text.StringBuilder

        Try
            ' Column 0 leads every line and the A/U/D letter follows it, so from the third field
            ' on, output field n+1 holds row column n.
            strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(3), 20, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(4), 15, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(5), 9, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(6), 30, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(7), 4, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(8), 10, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(9), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(10), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(11), 25, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(12), 25, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(13), 35, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(14), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(15), 25, , , "").Trim & "|")
            ' The line ends in a bare line feed placed after the last field's trailing "|", so no
            ' carriage return is written.
            strRecord.Append(ControlChars.Lf)

            ' WriteRecord takes no argument and writes whatever msRecord holds. msRecord must
            ' therefore be set immediately before each call, as every writer here does.
            msRecord = strRecord.ToString

            WriteRecord()

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Uses the same layout rules as the case-name writer, over row columns 0 to 22 in CaseDataFile
    ''' enum order. The last column is capped at 255 characters and all others at 40 or less.
    ''' </summary>
    Protected Function ExportCCISCaseDataFileRecord(ByVal psAction As String, ByVal pRow As DataRow) As Boolean
        Dim strRecord As New System.Text.StringBuilder

        Try
            strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(3), 20, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(4), 20, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(5), 10, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(6), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(7), 40, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(8), 30, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(9), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(10), 10, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(11), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(12), 10, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(13), 40, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(14), 10, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(15), 10, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(16), 10, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(17), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(18), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(19), 30, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(20), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(21), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(22), 255, , , "").Trim & "|")
            strRecord.Append(ControlChars.Lf)

            msRecord = strRecord.ToString

            WriteRecord()

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes a court-event line from row columns 0 to 11 in CourtEventsDetailFile order, with the
    ''' update letter inserted after column 0.
    ''' </summary>
    Protected Function ExportCCISCourtEventsDetailFile(ByVal psAction As String, ByVal pRow As DataRow) As Boolean
        Dim strRecord As New System.Text.StringBuilder

        Try
            strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(3), 20, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(4), 10, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(5), 30, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(6), 40, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(7), 5, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(8), 30, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(9), 6, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(10), 30, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(11), 30, , , "").Trim & "|")
            strRecord.Append(ControlChars.Lf)

            msRecord = strRecord.ToString

            WriteRecord()

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes a financial line from row columns 0 to 9. Columns 5 to 8, the amount members of the
    ''' FinancialDetailFile enum, use the currency pattern. A Decimal 1234.5 becomes "$1,234.50"
    ''' under a culture with comma grouping and a dot decimal, well inside the 15-character cap.
    ''' </summary>
    Protected Function ExportCCISFinancialDetailFile(ByVal psAction As String, ByVal pRow As DataRow) As Boolean
        Dim strRecord As New System.Text.StringBuilder

        Try
            strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(3), 20, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(4), 15, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(5), 15, "L", , "$###,###,##0.00").Trim & "|")
            strRecord.Append(FormatField(pRow(6), 15, "L", , "$###,###,##0.00").Trim & "|")
            strRecord.Append(FormatField(pRow(7), 15, "L", , "$###,###,##0.00").Trim & "|")
            strRecord.Append(FormatField(pRow(8), 15, "L", , "$###,###,##0.00").Trim & "|")
            strRecord.Append(FormatField(pRow(9), 10, , , "").Trim & "|")
            strRecord.Append(ControlChars.Lf)

            msRecord = strRecord.ToString

            WriteRecord()

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes a charge line from row columns 0 to 19 in ChargesDetailFile order. Statute numbers
    ''' are capped at 14 characters and their descriptions at 60.
    ''' </summary>
    Protected Function ExportCCISChargesDetailFile(ByVal psAction As String, ByVal pRow As DataRow) As Boolean
        Dim strRecord As New System.Text.StringBuilder

        Try
            strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(3), 20, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(4), 15, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(5), 10, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(6), 10, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(7), 14, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(8), 60, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(9), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(10), 14, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(11), 60, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(12), 10, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(13), 14, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(14), 60, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(15), 10, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(16), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(17), 10, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(18), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(19), 6, , , "").Trim & "|")
            strRecord.Append(ControlChars.Lf)

            msRecord = strRecord.ToString

            WriteRecord()

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes a warrant, summons or capias line from row columns 0 to 10 in
    ''' WarrantsCapiasSummonsFile order, with the update letter after column 0.
    ''' </summary>
    Protected Function ExportCCISWarrantsCapiasSummonsFile(ByVal psAction As String, ByVal pRow As DataRow) As Boolean
        Dim strRecord As New System.Text.StringBuilder

        Try
            strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(3), 20, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(4), 15, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(5), 15, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(6), 20, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(7), 30, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(8), 10, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(9), 10, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(10), 1, , , "").Trim & "|")
            strRecord.Append(ControlChars.Lf)

            msRecord = strRecord.ToString

            WriteRecord()

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Expands one charge row into as many as nine sentence lines, one per sentence part that is
    ''' set. The lines are numbered 1, 2, 3 and so on by iSequence within this call only. Each line
    ''' carries row columns 0 to 3 and 7 to 11, a two-character charge phase, a six-character
    ''' sentence text and the judge name from column 46. Column positions follow the
    ''' SentenceDetailFile enum.
    ''' </summary>
    Protected Function ExportCCISSentenceDetailFile(ByVal psAction As String, ByVal pRow As DataRow) As Boolean
        Dim strRecord As System.Text.StringBuilder = Nothing
        Dim sChargePhase As String = String.Empty
        Dim sSentence As String = String.Empty
        Dim iSequence As Integer = 0

        ' Every test below converts with Convert.ToInt16 and joins with Or, which evaluates every
        ' operand. All three year, month and day columns of a block must therefore hold numbers: a
        ' DBNull throws InvalidCastException and ends this charge after whatever lines were
        ' already written.
        Try
            '' if min confinement is greater than zero or life or death, write out row
            If Convert.ToInt16(pRow(13)) <> 0 Or _
               Convert.ToInt16(pRow(14)) <> 0 Or _
               Convert.ToInt16(pRow(15)) <> 0 Or _
               pRow(12).ToString = "LIF" Or _
               pRow(12).ToString = "DEA" Then

                ' Min confinement (code in column 12, years, months and days in columns 13 to 15)
                ' carries an empty charge phase, which trims to an empty field between its pipes.
                sChargePhase = String.Empty
                iSequence += 1

                If pRow(12).ToString = "LIF" Then
                    sSentence = "LIFE"
                ElseIf pRow(12).ToString = "DEA" Then
                    sSentence = "DEATH"
                Else
                    ' Each part is zero-padded to two digits and the three are joined, so 2 years,
                    ' 6 months and 0 days gives "020600". A part above 99 is cut to its first two
                    ' digits, so 120 gives "12". Parts arriving as a type other than Int16 or
                    ' Int32 come out as "00".
                    sSentence = FormatField(pRow(13), 2, "L", "0") & _
                                FormatField(pRow(14), 2, "L", "0") & _
                                FormatField(pRow(15), 2, "L", "0")
                End If

                ' The builder is rebuilt per line. LIFE and DEATH fit the six-character sentence
                ' field unchanged, so they are written in place of a year-month-day value.
                strRecord = New System.Text.StringBuilder
                strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(3), 20, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(7), 15, , , "").Trim & "|")
                ' The sequence field restarts at 1 for every charge row, so it orders only the
                ' lines produced from one charge and one action.
                strRecord.Append(FormatField(iSequence.ToString, 15, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(8), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(9), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(10), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(sChargePhase, 2, , , "").Trim & "|")
                strRecord.Append(FormatField(sSentence, 6, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(11), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(46), 30, , , "").Trim & "|")
                strRecord.Append(ControlChars.Lf)

                msRecord = strRecord.ToString

                WriteRecord()

                ' Cleared after each write and rebuilt by the next block, so no text carries over
                ' between the lines of one charge.
                strRecord = Nothing

            End If

            ' Max confinement (code in column 16, parts in columns 17 to 19) follows the same rule
            ' with an empty phase. A charge with both min and max set yields two lines numbered 1
            ' and 2.
            If Convert.ToInt16(pRow(17)) <> 0 Or _
               Convert.ToInt16(pRow(18)) <> 0 Or _
               Convert.ToInt16(pRow(19)) <> 0 Or _
               pRow(16).ToString = "LIF" Or _
               pRow(16).ToString = "DEA" Then

                sChargePhase = String.Empty
                iSequence += 1

                If pRow(16).ToString = "LIF" Then
                    sSentence = "LIFE"
                ElseIf pRow(16).ToString = "DEA" Then
                    sSentence = "DEATH"
                Else
                    sSentence = FormatField(pRow(17), 2, "L", "0") & _
                                FormatField(pRow(18), 2, "L", "0") & _
                                FormatField(pRow(19), 2, "L", "0")
                End If

                strRecord = New System.Text.StringBuilder
                strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(3), 20, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(7), 15, , , "").Trim & "|")
                strRecord.Append(FormatField(iSequence.ToString, 15, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(8), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(9), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(10), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(sChargePhase, 2, , , "").Trim & "|")
                strRecord.Append(FormatField(sSentence, 6, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(11), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(46), 30, , , "").Trim & "|")
                strRecord.Append(ControlChars.Lf)

                msRecord = strRecord.ToString

                WriteRecord()

                strRecord = Nothing

            End If

            '' if probation length greater than zero or life, write out row
            If Convert.ToInt16(pRow(28)) <> 0 Or _
               Convert.ToInt16(pRow(29)) <> 0 Or _
               Convert.ToInt16(pRow(30)) <> 0 Or _
               pRow(27).ToString = "LIF" Then

                ' Probation length (code in column 27, parts in columns 28 to 30) uses phase 01.
                ' Only LIF is recognised here, so a DEA code with zero parts writes no probation
                ' line.
                sChargePhase = "01"
                iSequence += 1

                If pRow(27).ToString = "LIF" Then
                    sSentence = "LIFE"
                Else
                    sSentence = FormatField(pRow(28), 2, "L", "0") & _
                                FormatField(pRow(29), 2, "L", "0") & _
                                FormatField(pRow(30), 2, "L", "0")
                End If

                strRecord = New System.Text.StringBuilder
                strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(3), 20, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(7), 15, , , "").Trim & "|")
                strRecord.Append(FormatField(iSequence.ToString, 15, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(8), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(9), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(10), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(sChargePhase, 2, , , "").Trim & "|")
                strRecord.Append(FormatField(sSentence, 6, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(11), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(46), 30, , , "").Trim & "|")
                strRecord.Append(ControlChars.Lf)

                msRecord = strRecord.ToString

                WriteRecord()

                strRecord = Nothing

            End If

            '' if community control greater than zero, write out row
            If Convert.ToInt16(pRow(31)) <> 0 Or _
               Convert.ToInt16(pRow(32)) <> 0 Or _
               Convert.ToInt16(pRow(33)) <> 0 Then

                ' Community control (columns 31 to 33) has phase 02 and no code test, so only a
                ' non-zero part produces this line.
                sChargePhase = "02"
                iSequence += 1

                sSentence = FormatField(pRow(31), 2, "L", "0") & _
                            FormatField(pRow(32), 2, "L", "0") & _
                            FormatField(pRow(33), 2, "L", "0")

                strRecord = New System.Text.StringBuilder
                strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(3), 20, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(7), 15, , , "").Trim & "|")
                strRecord.Append(FormatField(iSequence.ToString, 15, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(8), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(9), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(10), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(sChargePhase, 2, , , "").Trim & "|")
                strRecord.Append(FormatField(sSentence, 6, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(11), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(46), 30, , , "").Trim & "|")
                strRecord.Append(ControlChars.Lf)

                msRecord = strRecord.ToString

                WriteRecord()

                strRecord = Nothing

            End If

            If Convert.ToInt16(pRow(20)) <> 0 Or _
               Convert.ToInt16(pRow(21)) <> 0 Or _
               Convert.ToInt16(pRow(22)) <> 0 Then

                ' Columns 20 to 22, which the SentenceDetailFile enum names as suspended
                ' confinement, go out with phase 25.
                sChargePhase = "25"
                iSequence += 1

                sSentence = FormatField(pRow(20), 2, "L", "0") & _
                            FormatField(pRow(21), 2, "L", "0") & _
                            FormatField(pRow(22), 2, "L", "0")

                strRecord = New System.Text.StringBuilder
                strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(3), 20, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(7), 15, , , "").Trim & "|")
                strRecord.Append(FormatField(iSequence.ToString, 15, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(8), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(9), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(10), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(sChargePhase, 2, , , "").Trim & "|")
                strRecord.Append(FormatField(sSentence, 6, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(11), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(46), 30, , , "").Trim & "|")
                strRecord.Append(ControlChars.Lf)

                msRecord = strRecord.ToString

                WriteRecord()

                strRecord = Nothing

            End If

            '' if restricted or suspended driver's license term length greater than zero, write out row
            If Convert.ToInt16(pRow(43)) <> 0 Or _
               Convert.ToInt16(pRow(44)) <> 0 Or _
               Convert.ToInt16(pRow(45)) <> 0 Then

                ' Columns 43 to 45 (license restricted in the enum order) and the next block's
                ' columns 35 to 37 (license suspended) share phase 26. A charge with both set
                ' yields two phase-26 lines, told apart only by their sequence numbers.
                sChargePhase = "26"
                iSequence += 1

                sSentence = FormatField(pRow(43), 2, "L", "0") & _
                            FormatField(pRow(44), 2, "L", "0") & _
                            FormatField(pRow(45), 2, "L", "0")

                strRecord = New System.Text.StringBuilder
                strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(3), 20, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(7), 15, , , "").Trim & "|")
                strRecord.Append(FormatField(iSequence.ToString, 15, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(8), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(9), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(10), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(sChargePhase, 2, , , "").Trim & "|")
                strRecord.Append(FormatField(sSentence, 6, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(11), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(46), 30, , , "").Trim & "|")
                strRecord.Append(ControlChars.Lf)

                msRecord = strRecord.ToString

                WriteRecord()

                strRecord = Nothing

            End If

            '' if restricted or suspended driver's license term length greater than zero, write out row
            If Convert.ToInt16(pRow(35)) <> 0 Or _
               Convert.ToInt16(pRow(36)) <> 0 Or _
               Convert.ToInt16(pRow(37)) <> 0 Then

                sChargePhase = "26"
                iSequence += 1

                sSentence = FormatField(pRow(35), 2, "L", "0") & _
                            FormatField(pRow(36), 2, "L", "0") & _
                            FormatField(pRow(37), 2, "L", "0")

                strRecord = New System.Text.StringBuilder
                strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(3), 20, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(7), 15, , , "").Trim & "|")
                strRecord.Append(FormatField(iSequence.ToString, 15, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(8), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(9), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(10), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(sChargePhase, 2, , , "").Trim & "|")
                strRecord.Append(FormatField(sSentence, 6, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(11), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(46), 30, , , "").Trim & "|")
                strRecord.Append(ControlChars.Lf)

                msRecord = strRecord.ToString

                WriteRecord()

                strRecord = Nothing

            End If

            If Convert.ToInt16(pRow(23)) <> 0 Or _
               Convert.ToInt16(pRow(24)) <> 0 Or _
               Convert.ToInt16(pRow(25)) <> 0 Then

                ' Columns 23 to 25, credit time served in the enum order, go out with phase 27.
                sChargePhase = "27"
                iSequence += 1

                sSentence = FormatField(pRow(23), 2, "L", "0") & _
                            FormatField(pRow(24), 2, "L", "0") & _
                            FormatField(pRow(25), 2, "L", "0")

                strRecord = New System.Text.StringBuilder
                strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(3), 20, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(7), 15, , , "").Trim & "|")
                strRecord.Append(FormatField(iSequence.ToString, 15, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(8), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(9), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(10), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(sChargePhase, 2, , , "").Trim & "|")
                strRecord.Append(FormatField(sSentence, 6, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(11), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(46), 30, , , "").Trim & "|")
                strRecord.Append(ControlChars.Lf)

                msRecord = strRecord.ToString

                WriteRecord()

                strRecord = Nothing

            End If

            If Convert.ToInt16(pRow(38)) <> 0 Or _
               Convert.ToInt16(pRow(39)) <> 0 Or _
               Convert.ToInt16(pRow(40)) <> 0 Then

                ' Columns 38 to 40, the drug-trafficking term in the enum order, are tested last
                ' with an empty phase. A charge with every part set therefore ends at sequence 9.
                sChargePhase = String.Empty
                iSequence += 1

                sSentence = FormatField(pRow(38), 2, "L", "0") & _
                            FormatField(pRow(39), 2, "L", "0") & _
                            FormatField(pRow(40), 2, "L", "0")

                strRecord = New System.Text.StringBuilder
                strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(3), 20, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(7), 15, , , "").Trim & "|")
                strRecord.Append(FormatField(iSequence.ToString, 15, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(8), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(9), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(10), 10, , , "").Trim & "|")
                strRecord.Append(FormatField(sChargePhase, 2, , , "").Trim & "|")
                strRecord.Append(FormatField(sSentence, 6, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(11), 1, , , "").Trim & "|")
                strRecord.Append(FormatField(pRow(46), 30, , , "").Trim & "|")
                strRecord.Append(ControlChars.Lf)

                msRecord = strRecord.ToString

                WriteRecord()

                strRecord = Nothing

            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes a judge line: column 0, the update letter, then row columns 1 to 4 in JudgeFile
    ''' order, with both name fields capped at 30 characters.
    ''' </summary>
    Protected Function ExportCCISJudgeFile(ByVal psAction As String, ByVal pRow As DataRow) As Boolean
        Dim strRecord As New System.Text.StringBuilder

        Try
            strRecord.Append(FormatField(pRow(0), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(GetUpdateType(psAction), 1, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(1), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(2), 2, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(3), 30, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(4), 30, , , "").Trim & "|")
            strRecord.Append(ControlChars.Lf)

            msRecord = strRecord.ToString

            WriteRecord()

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The attorney line has no update letter and no record type: it holds row columns 0 to 6 in
    ''' AttorneyFile order, starting with an eight-character bar ID.
    ''' </summary>
    Protected Function ExportCCISAttorneyFile(ByVal psAction As String, ByVal pRow As DataRow) As Boolean
        Dim strRecord As New System.Text.StringBuilder

        Try
            strRecord.Append(FormatField(pRow(0), 8, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(1), 30, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(2), 30, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(3), 30, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(4), 35, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(5), 30, , , "").Trim & "|")
            strRecord.Append(FormatField(pRow(6), 13, , , "").Trim & "|")
            strRecord.Append(ControlChars.Lf)

            msRecord = strRecord.ToString

            WriteRecord()

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Maps the audit action to the one-letter code that every writer except the attorney writer
    ''' puts in its second field. Matching is exact and case-sensitive, so "insert" or any other
    ''' text yields an empty field.
    ''' </summary>
    Private Shared Function GetUpdateType(ByVal psAction As String) As String

        Try
            Select Case psAction
                Case "INSERT"
                    Return "A"
                Case "UPDATE"
                    Return "U"
                Case "DELETE"
                    Return "D"
                Case Else
                    Return ""
            End Select

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Shared Function ReformatSSN(ByVal psSSN As String) As String
        Try
            ' Keeps only the digits 0 to 9, so "123-45-6789" becomes "123456789". A Nothing input
            ' makes Regex.Replace throw ArgumentNullException.
            Return System.Text.RegularExpressions.Regex.Replace(psSSN, "[^0-9]", "")

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes the output for the current entry of drExportReportData, taking the key from column 3
    ''' as an Int32 and the action from column 5. The function returns True on every path that does
    ''' not throw, including skipped duplicates.
    ''' </summary>
    Public Function ExportReportData() As Boolean
        Dim sAction As String
        Dim iID As Long

        Try
            sAction = drExportReportData.GetString(5)
            iID = drExportReportData.GetInt32(3)

            '' don't process duplicate records
            If (iID = miLastExportKeyID) And (sAction = msLastAction) Then
                ' Only the previous entry is remembered. A repeat is skipped only when it directly
                ' follows the same key and action, and the same pair seen again after a different
                ' key is exported again.
                Return True
            ElseIf (iID = miLastExportKeyID) Then
                Select Case sAction
                    Case "UPDATE"
                        If msLastAction = "INSERT" Then
                            msLastAction = sAction
                            Return True
                        End If
                End Select
            End If

            ' The statement text comes from tQuery, and each case below binds only the one
            ' parameter its report type needs. tQuery is expected to hold the query for the
            ' current report type with a matching parameter name.
            cmQuery = mpDB.GetCommand(tQuery.QueryText)

            '' select the appropriate SQL statement to execute
            Select Case msReportType
                ' The case-name key is a CasePartyID, as ProcessExportReportData queues it. The
                ' other report types use the ID of the audited row itself.
                Case CCISCaseNameFile
                    cmQuery.Parameters.Add(mpDB.Param("@CasePartyID", iID))
                    dtExportReport = mpDB.ExecuteDataSet(cmQuery).Tables(0)
                    '' if there is data...
                    If dtExportReport.Rows.Count Then
                        ' Only the first result row is exported, and any further rows for the key
                        ' are ignored. A key with no rows writes nothing but still becomes the
                        ' remembered key below.
                        row = dtExportReport.Rows(0)
                        '' send it for processing
                        ExportCCISCaseNameFileRecord(sAction, row)
                    End If

                Case CCISCaseDataFile
                    cmQuery.Parameters.Add(mpDB.Param("@CaseID", iID))
                    dtExportReport = mpDB.ExecuteDataSet(cmQuery).Tables(0)
                    '' if there is data...
                    If dtExportReport.Rows.Count Then
                        row = dtExportReport.Rows(0)
                        '' send it for processing
                        ExportCCISCaseDataFileRecord(sAction, row)
                    End If

                Case CCISCourtEventsDetailFile
                    cmQuery.Parameters.Add(mpDB.Param("@CaseEventID", iID))
                    dtExportReport = mpDB.ExecuteDataSet(cmQuery).Tables(0)
                    '' if there is data...
                    If dtExportReport.Rows.Count Then
                        row = dtExportReport.Rows(0)
                        '' send it for processing
                        ExportCCISCourtEventsDetailFile(sAction, row)
                    End If

                Case CCISFinancialDetailFile
                    cmQuery.Parameters.Add(mpDB.Param("@CaseFeeID", iID))
                    dtExportReport = mpDB.ExecuteDataSet(cmQuery).Tables(0)
                    '' if there is data...
                    If dtExportReport.Rows.Count Then
                        row = dtExportReport.Rows(0)
                        '' send it for processing
                        ExportCCISFinancialDetailFile(sAction, row)
                    End If

                Case CCISChargesDetailFile
                    cmQuery.Parameters.Add(mpDB.Param("@CaseChargeID", iID))
                    dtExportReport = mpDB.ExecuteDataSet(cmQuery).Tables(0)
                    '' if there is data...
                    If dtExportReport.Rows.Count Then
                        row = dtExportReport.Rows(0)
                        '' send it for processing
                        ExportCCISChargesDetailFile(sAction, row)
                    End If

                Case CCISWarrantSummonsCapiasDetailFile
                    cmQuery.Parameters.Add(mpDB.Param("@CaseProcessActionID", iID))
                    dtExportReport = mpDB.ExecuteDataSet(cmQuery).Tables(0)
                    '' if there is data...
                    If dtExportReport.Rows.Count Then
                        row = dtExportReport.Rows(0)
                        '' send it for processing
                        ExportCCISWarrantsCapiasSummonsFile(sAction, row)
                    End If

                Case CCISSentenceDetailFile
                    ' Sentence entries use the same @CaseChargeID key as the charge file, and
                    ' their one row may expand into several lines.
                    cmQuery.Parameters.Add(mpDB.Param("@CaseChargeID", iID))
                    dtExportReport = mpDB.ExecuteDataSet(cmQuery).Tables(0)
                    '' if there is data...
                    If dtExportReport.Rows.Count Then
                        row = dtExportReport.Rows(0)
                        '' send it for processing
                        ExportCCISSentenceDetailFile(sAction, row)
                    End If

                Case CCISJudgeFile
                    ' Judge and attorney entries bind @PartyID. ProcessExportReportData queues
                    ' nothing for either of these two report types.
                    cmQuery.Parameters.Add(mpDB.Param("@PartyID", iID))
                    dtExportReport = mpDB.ExecuteDataSet(cmQuery).Tables(0)
                    '' if there is data...
                    If dtExportReport.Rows.Count Then
                        row = dtExportReport.Rows(0)
                        '' send it for processing
                        ExportCCISJudgeFile(sAction, row)
                    End If

                Case CCISAttorneyFile
                    cmQuery.Parameters.Add(mpDB.Param("@PartyID", iID))
                    dtExportReport = mpDB.ExecuteDataSet(cmQuery).Tables(0)
                    '' if there is data...
                    If dtExportReport.Rows.Count Then
                        row = dtExportReport.Rows(0)
                        '' send it for processing
                        ExportCCISAttorneyFile(sAction, row)
                    End If

            End Select

            ' Stored after the export, so the next call compares against this entry. An entry
            ' whose export threw is not remembered.
            miLastExportKeyID = iID
            msLastAction = sAction

            Return True

        Catch ex As Exception
            Throw

        Finally
            cmQuery.Dispose()

        End Try


    End Function

    Public Sub WriteTrailerRecord()

        Try
            ' Writes "EOF|" followed by miWriteTotal as read at call time, then a line feed, for
            ' example "EOF|125". The line goes through WriteRecord like any data line.
            msRecord = "EOF|" & miWriteTotal.ToString & ControlChars.Lf
            WriteRecord()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs the audit query for one report type and feeds every returned row, oldest first, through
    ''' ParseAuditData and ProcessExportReportData. It writes nothing to the output file itself, and
    ''' returns True once all rows have been processed.
    ''' </summary>
    Public Function LoadExportReportData(ByVal psReportType As String) As Boolean
        Dim cmQuery As Common.DbCommand = Nothing
        ' This local reader hides the drExportReportData that ExportReportData reads; the two are
        ' separate variables.
        Dim drExportReportData As Common.DbDataReader = Nothing
        ' Each audit row is parsed into this structure, which is replaced on every pass of the
        ' read loop and handed to ProcessExportReportData.
        Dim dsAuditData As cExport.mAuditDataStructure = New cExport.mAuditDataStructure

        Try
            '' select the appropriate SQL statement to execute
            Select Case psReportType
                Case CCISCaseNameFile
                    cmQuery = mpDB.GetCommand(QueryCCISLoadCaseNameFileData)

                Case CCISCaseDataFile
                    cmQuery = mpDB.GetCommand(QueryCCISLoadCaseDataFileData)

                Case CCISCourtEventsDetailFile
                    cmQuery = mpDB.GetCommand(QueryCCISLoadCourtEventDetailFileData)

                Case CCISFinancialDetailFile
                    cmQuery = mpDB.GetCommand(QueryCCISLoadFinancialDetailFileData)

                Case CCISChargesDetailFile
                    cmQuery = mpDB.GetCommand("SELECT AuditID,SourceTableName,SourceTableID,ParentTableName,ParentTableID,[Action],OldXml,NewXml,OBTS,CreateDate " & _
                                              "FROM tblAudit " & _
                                              "WHERE CreateDate >= @FromDate AND CreateDate < @ThruDate AND SourceTableName = 'tblCaseCharge' " & _
                                              "ORDER BY CreateDate;")

                Case CCISWarrantSummonsCapiasDetailFile
                    cmQuery = mpDB.GetCommand(QueryCCISLoadWarrantSummonsCapiasDetailFileData)

                Case CCISSentenceDetailFile
                    cmQuery = mpDB.GetCommand("SELECT AuditID,SourceTableName,SourceTableID,ParentTableName,ParentTableID,[Action],OldXml,NewXml,OBTS,CreateDate " & _
                                              "FROM tblAudit " & _
                                              "WHERE CreateDate >= @FromDate AND CreateDate < @ThruDate AND SourceTableName = 'tblCaseCharge' " & _
                                              "ORDER BY CreateDate;")

                Case CCISJudgeFile

                Case CCISAttorneyFile

                Case Else
                    ' Codes not listed above, CCISProgressDocketDetailFile among them, return
                    ' False before any command is created.
                    Return False

            End Select

            '' add parameters to select command
            cmQuery.Parameters.Add(mpDB.Param("@FromDate", mdExportFromDate.Date.ToShortDateString))
            ' Both bounds are date-only strings in the current culture's short date format. The
            ' thru bound is the day after mdExportThruDate, so with the half-open filter a run
            ' from day D through day D covers all of D and nothing of the day after.
            cmQuery.Parameters.Add(mpDB.Param("@ThruDate", mdExportThruDate.Date.AddDays(1).ToShortDateString))

            '' get data we need to process from tblAudit 
            drExportReportData = mpDB.GetDataReader(cmQuery)

            '' if there is data...
            If drExportReportData.HasRows Then
                '' for each row...
                Do While drExportReportData.Read()
                    '' parse XML data in OldXml and NewXML fields
                    dsAuditData = ParseAuditData(drExportReportData)

                    '' process the data
                    ProcessExportReportData(psReportType, dsAuditData)

                Loop

            End If

            '' close DataReader
            mpDB.CloseDataReader(drExportReportData, cmQuery)

            '' dispose of DbCommand
            cmQuery.Dispose()

            '' return success
            Return True

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Turns one parsed audit row into zero or more entries for AddExportReportData. Each call
    ''' passes the report type, the key the writer looks up later, an empty string, the action as
    ''' recorded, the audit CreateDate and a "table|AuditID" tag such as "tblCaseFee|1234". DELETE
    ''' rows, and the judge and attorney report types, queue nothing.
    ''' </summary>
    Protected Overrides Sub ProcessExportReportData(ByVal psReportType As String, ByVal pAuditData As cExport.mAuditDataStructure)
        Dim cmSelect As Common.DbCommand = Nothing
        Dim drSelect As Common.DbDataReader = Nothing

        Try

            '' select the appropriate SQL statement to execute
            Select Case psReportType

                '' = = = = = = = = = = = = = = = = = = = = = = = = = = =
                Case CCISCaseNameFile

                    '' find table that caused this changed record, pass off appropriately
                    Select Case pAuditData.sSourceTableName

                        Case "tblCaseParty"
                            ' Actions are compared upper-cased but passed on unchanged. A
                            ' lower-case action would be queued here yet get an empty update
                            ' letter from GetUpdateType.
                            Select Case pAuditData.sAction.ToUpper
                                Case "INSERT", "UPDATE"
                                    '' we need to get the PartyID from this CaseParty
                                    cmSelect = mpDB.GetCommand(QueryGetCasePartyIDByCaseParty)
                                    ' The audit row's own ID is the CasePartyID. The lookup
                                    ' returns it once per name row of the party, and not at all
                                    ' when the party or its name is missing.
                                    cmSelect.Parameters.Add(mpDB.Param("@CasePartyID", pAuditData.iSourceTableID))
                                    drSelect = mpDB.GetDataReader(cmSelect)

                                    If drSelect.HasRows Then
                                        Do While drSelect.Read
                                            ' No field check applies to case-party changes: every
                                            ' insert or update of a case party that the joins find
                                            ' is queued.
                                            AddExportReportData(CCISCaseNameFile, drSelect.GetInt32(0), "", pAuditData.sAction, pAuditData.dCreateDate, "tblCaseParty|" & pAuditData.iAuditID.ToString)
                                        Loop
                                    End If

                                    '' close DataReader
                                    mpDB.CloseDataReader(drSelect, cmSelect)

                                    cmSelect.Dispose()

                                Case "DELETE"

                            End Select

                        Case "tblParty", "tblPartyName"
                            Select Case pAuditData.sAction.ToUpper
                                Case "INSERT", "UPDATE"
                                    '' we need to get the PartyID from this CaseParty
                                    cmSelect = mpDB.GetCommand(QueryGetCasePartyIDByParty)

                                    ' For tblParty the audited row is the party itself. For
                                    ' tblPartyName the party is the audit row's parent, hence
                                    ' ParentTableID.
                                    If pAuditData.sSourceTableName = "tblParty" Then
                                        cmSelect.Parameters.Add(mpDB.Param("@PartyID", pAuditData.iSourceTableID))
                                    Else
                                        cmSelect.Parameters.Add(mpDB.Param("@PartyID", pAuditData.iParentTableID))
                                    End If

                                    drSelect = mpDB.GetDataReader(cmSelect)

                                    If drSelect.HasRows Then
                                        Do While drSelect.Read
                                            ' The field check reads only the audit XML, so it
                                            ' gives the same answer for every case party of the
                                            ' party. The tag says tblParty even when the change
                                            ' came from tblPartyName.
                                            If CheckIfContentExists(CCISCaseNamePartyFields, pAuditData.sNewXml) Then
                                                AddExportReportData(CCISCaseNameFile, drSelect.GetInt32(0), "", pAuditData.sAction, pAuditData.dCreateDate, "tblParty|" & pAuditData.iAuditID.ToString)
                                            End If
                                        Loop
                                    End If

                                    '' close DataReader
                                    mpDB.CloseDataReader(drSelect, cmSelect)

                                    cmSelect.Dispose()

                                Case "DELETE"

                            End Select

                        Case "tblCase"
                            Select Case pAuditData.sAction.ToUpper
                                Case "UPDATE"
                                    ' Only updates count here, and only when CheckIfContentExists
                                    ' accepts the new XML against CCISCaseNameCaseFields. One
                                    ' entry is queued for each case party of the case.
                                    If CheckIfContentExists(CCISCaseNameCaseFields, pAuditData.sNewXml) Then
                                        cmSelect = mpDB.GetCommand(QueryGetCasePartyIDByCase)
                                        ' The case's parties are found by CaseID with one entry
                                        ' per join row, so a case with three named parties queues
                                        ' at least three entries for one audit row.
                                        cmSelect.Parameters.Add(mpDB.Param("@CaseID", pAuditData.iSourceTableID))
                                        drSelect = mpDB.GetDataReader(cmSelect)

                                        If drSelect.HasRows Then
                                            Do While drSelect.Read
                                                AddExportReportData(CCISCaseNameFile, drSelect.GetInt32(0), "", pAuditData.sAction, pAuditData.dCreateDate, "tblCase|" & pAuditData.iAuditID.ToString)
                                            Loop
                                        End If

                                        '' close DataReader
                                        mpDB.CloseDataReader(drSelect, cmSelect)

                                        cmSelect.Dispose()

                                    End If

                            End Select
                    End Select

                    '' = = = = = = = = = = = = = = = = = = = = = = = = = = =
                Case CCISCaseDataFile

                    '' find table that caused this changed record, pass off appropriately
                    Select Case pAuditData.sSourceTableName

                        '' = = = = = = = = = = = = = = = = 
                        Case "tblCase"
                            Select Case pAuditData.sAction.ToUpper
                                Case "INSERT", "UPDATE"
                                    ' The audited tblCase row ID is itself the CaseID the
                                    ' case-data writer binds. No field filter applies, so every
                                    ' insert or update of a case is queued.
                                    AddExportReportData(CCISCaseDataFile, pAuditData.iSourceTableID, "", pAuditData.sAction, pAuditData.dCreateDate, "tblCase|" & pAuditData.iAuditID.ToString)
                                Case "DELETE"

                            End Select

                    End Select

                    '' = = = = = = = = = = = = = = = = = = = = = = = = = = =
                Case CCISCourtEventsDetailFile

                    '' find table that caused this changed record, pass off appropriately
                    Select Case pAuditData.sSourceTableName

                            '' = = = = = = = = = = = = = = = = 
                        Case "tblCaseEvent"
                            Select Case pAuditData.sAction.ToUpper
                                Case "INSERT", "UPDATE"
                                    ' The tblCaseEvent row ID is queued as the key later bound to
                                    ' @CaseEventID, with no field filter.
                                    AddExportReportData(CCISCourtEventsDetailFile, pAuditData.iSourceTableID, "", pAuditData.sAction, pAuditData.dCreateDate, "tblCaseEvent|" & pAuditData.iAuditID.ToString)
                                Case "DELETE"

                            End Select

                    End Select

                    '' = = = = = = = = = = = = = = = = = = = = = = = = = = =
                Case CCISFinancialDetailFile

                    '' find table that caused this changed record, pass off appropriately
                    Select Case pAuditData.sSourceTableName

                            '' = = = = = = = = = = = = = = = = 
                        Case "tblCaseFee"
                            Select Case pAuditData.sAction.ToUpper
                                Case "INSERT", "UPDATE"
                                    ' The tblCaseFee row ID is queued as the key later bound to
                                    ' @CaseFeeID, so every fee insert or update reaches the
                                    ' financial file.
                                    AddExportReportData(CCISFinancialDetailFile, pAuditData.iSourceTableID, "", pAuditData.sAction, pAuditData.dCreateDate, "tblCaseFee|" & pAuditData.iAuditID.ToString)
                                Case "DELETE"

                            End Select

                    End Select

                    '' = = = = = = = = = = = = = = = = = = = = = = = = = = =
                Case CCISChargesDetailFile

                    '' find table that caused this changed record, pass off appropriately
                    Select Case pAuditData.sSourceTableName

                            '' = = = = = = = = = = = = = = = = 
                        Case "tblCaseCharge"
                            Select Case pAuditData.sAction.ToUpper
                                Case "INSERT", "UPDATE"
                                    ' The tblCaseCharge row ID is queued unfiltered for the charge
                                    ' file. The sentence file below filters the same audit rows.
                                    AddExportReportData(CCISChargesDetailFile, pAuditData.iSourceTableID, "", pAuditData.sAction, pAuditData.dCreateDate, "tblCaseCharge|" & pAuditData.iAuditID.ToString)
                                Case "DELETE"

                            End Select

                    End Select

                    '' = = = = = = = = = = = = = = = = = = = = = = = = = = =
                Case CCISWarrantSummonsCapiasDetailFile

                    '' find table that caused this changed record, pass off appropriately
                    Select Case pAuditData.sSourceTableName

                            '' = = = = = = = = = = = = = = = = 
                        Case "tblCaseProcessAction"
                            Select Case pAuditData.sAction.ToUpper
                                Case "INSERT", "UPDATE"
                                    ' The tblCaseProcessAction row ID is queued as the key later
                                    ' bound to @CaseProcessActionID.
                                    AddExportReportData(CCISWarrantSummonsCapiasDetailFile, pAuditData.iSourceTableID, "", pAuditData.sAction, pAuditData.dCreateDate, "tblCaseProcessAction|" & pAuditData.iAuditID.ToString)
                                Case "DELETE"

                            End Select

                    End Select

                    '' = = = = = = = = = = = = = = = = = = = = = = = = = = =
                Case CCISSentenceDetailFile

                    '' find table that caused this changed record, pass off appropriately
                    Select Case pAuditData.sSourceTableName

                            '' = = = = = = = = = = = = = = = = 
                        Case "tblCaseCharge"
                            Select Case pAuditData.sAction.ToUpper
                                Case "INSERT", "UPDATE"
                                    ' Sentence entries share the charge ID key with the charge
                                    ' file but are queued only when the new XML passes the
                                    ' CCISSentenceFields check. A charge change that touches no
                                    ' sentence field adds nothing here.
                                    If CheckIfContentExists(CCISSentenceFields, pAuditData.sNewXml) Then
                                        AddExportReportData(CCISSentenceDetailFile, pAuditData.iSourceTableID, "", pAuditData.sAction, pAuditData.dCreateDate, "tblCaseCharge|" & pAuditData.iAuditID.ToString)
                                    End If
                                Case "DELETE"

                            End Select

                    End Select

                    '' = = = = = = = = = = = = = = = = = = = = = = = = = = =
                Case CCISJudgeFile

                    '' = = = = = = = = = = = = = = = = = = = = = = = = = = =
                Case CCISAttorneyFile

            End Select

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns the CaseNumber of the first matching row, or an empty string when no case has this
    ''' ID. A NULL CaseNumber makes GetString throw.
    ''' </summary>
    Public Function GetCaseNumber(ByVal piCaseID As Int64) As String
        Dim cmSelect As Common.DbCommand = Nothing
        Dim drSelect As Common.DbDataReader = Nothing
        Dim sCaseNumber As String = String.Empty

        Try
            cmSelect = mpDB.GetCommand(QueryGetCaseNumber)
            cmSelect.Parameters.Add(mpDB.Param("@CaseID", piCaseID))
            drSelect = mpDB.GetDataReader(cmSelect)

            If drSelect.HasRows Then
                drSelect.Read()
                sCaseNumber = drSelect.GetString(0)
            End If

            mpDB.CloseDataReader(drSelect, cmSelect)

            cmSelect.Dispose()

        Catch ex As Exception
            Throw
        End Try

        Return sCaseNumber

    End Function

    ''' <summary>
    ''' Builds msFileName from "ob", the run date as yyyyMMdd, "id", a run digit, the report code
    ''' from its fifth character on, and the literal ".03". For example, a stored count of 2 for
    ''' CCIS11002 gives ob, the date, then id311002.03.
    ''' </summary>
    Public Function FormatFileName(ByVal psReportType As String) As Boolean
        Dim iFileCreationCount As Integer

        Try
            iFileCreationCount = GetFileCreationCount()

            iFileCreationCount += 1

            '' check file creation count
            If iFileCreationCount > 9 Then
                ' Wraps only once: a stored count of 9 gives 10 and then 1. Only stored counts up
                ' to 17 land in 1 to 9; a stored count of 18 gives 10 and a two-character run
                ' part.
                iFileCreationCount -= 9
            End If

            ' A report type shorter than four characters makes Substring throw. Every CCIS code
            ' here is nine characters, which gives a five-character stem.
            msFileName = "ob" & _
                         mdExportRunDate.ToString("yyyyMMdd") & _
                         "id" & _
                         iFileCreationCount.ToString("0") & _
                         psReportType.Substring(4, psReportType.Length - 4) & _
                         ".03"

            ' The path and name are joined with no separator, so msFilePath must already end in a
            ' path separator.
            msFileNameFullPath = msFilePath & msFileName

            Return True

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Column order of the case-data row. Its 23 members line up with the columns
    ''' ExportCCISCaseDataFileRecord reads by index, and the update letter goes out between
    ''' RecordType and CountyCode.
    ''' </summary>
    Public Enum CaseDataFile
        RecordType
        CountyCode
        ApplicationSystemID
        UniformCaseNumber
        CaseNumber
        CaseOpenDate
        CourtType
        CourtTypeDescription
        JudgeName
        OutstandingWarrantSummonCapias
        ReOpenDate
        ReOpenReason
        ReOpenCloseDate
        CaseStatusDescription
        AppealDate
        LastDocketDate
        DispositionDate
        Contested
        JuryTrial
        JudgeAtDisposition
        SecurityFlag
        ClosedCase
        CourtCaseWebUrl
    End Enum

    ''' <summary>
    ''' Matches row columns 0 to 15 of the case-name writer, where PIN is capped at 15 characters
    ''' and SSN at 9.
    ''' </summary>
    Public Enum CaseNameFile
        RecordType
        CountyCode
        ApplicationSystemID
        UniformCaseNumber
        PIN
        SSN
        Name
        NameType
        DOB
        Gender
        Race
        PartyAddress1
        PartyAddress2
        PartyCityStateZip
        PrivacyCode
        DLNumber
    End Enum

    ''' <summary>
    ''' Matches row columns 0 to 19 of the charge writer, with statute numbers at 14 characters and
    ''' descriptions at 60.
    ''' </summary>
    Public Enum ChargesDetailFile
        RecordType
        CountyCode
        ApplicationSystemID
        UniformCaseNumber
        ChargeSequenceNumber
        InitialStatusDate
        OffenseDate
        FLInitialStatuteNumber
        FLInitialStatuteDescription
        ProsecutorAction
        FLProsecutorStatuteNumber
        FLProsecutorStatuteDescription
        ProsecutorDecisionDate
        FLCourtStatuteNumber
        FLCourtStatuteDescription
        CourtDecisionDate
        CourtAction
        D6Date
        TrialType
        TrafficDispositionCode
    End Enum

    ''' <summary>
    ''' Matches row columns 0 to 11 of the court-event writer, where both attorney names are capped
    ''' at 30 characters.
    ''' </summary>
    Public Enum CourtEventsDetailFile
        RecordType
        CountyCode
        ApplicationSystemID
        UniformCaseNumber
        CourtAppearanceDate
        JudgeName
        DocketType
        CourtAppearanceTime
        CourtLocation
        CourtRoom
        PlaintiffAttorneyName
        DefendantAttorneyName
    End Enum

    ''' <summary>
    ''' Matches row columns 0 to 9 of the financial writer. Members 5 to 8 are the ones formatted
    ''' with the currency pattern.
    ''' </summary>
    Public Enum FinancialDetailFile
        RecordType
        CountyCode
        ApplicationSystemID
        UniformCaseNumber
        ChargeSequenceNumber
        TotalAmountDue
        TotalAmountPaid
        TotalRestitutionDue
        TotalTestitutionPaid
        LastPaymentDate
    End Enum

    ''' <summary>
    ''' Positions 0 to 46 of a charge row as the sentence writer reads them. The year-month-day
    ''' triples it tests start at 13, 17, 20, 23, 28, 31, 35, 38 and 43, and JudgeName is last at
    ''' 46.
    ''' </summary>
    Public Enum SentenceDetailFile
        RecordType
        CountyCode
        ApplicationSystemID
        UniformCaseNumber
        ChargePhase
        InitialSequenceNumber
        ProsecutorSequenceNumber
        CourtSequenceNumber
        SentenceStatus
        SentenceImposedDate
        SentenceEffectiveDate
        ConfinementTypeCode
        MinConfinementCode
        MinConfinementYears
        MinConfinementMonths
        MinConfinementDays
        MaxConfinementCode
        MaxConfinementYears
        MaxConfinementMonths
        MaxConfinementDays
        SuspendConfinementYears
        SuspendConfinementMonths
        SuspendConfinementDays
        CreditTimeServedYears
        CreditTimeServedMonths
        CreditTimeServedDays
        ProbationTypeCode
        ProbationLengthCode
        ProbationLengthYears
        ProbationLengthMonths
        ProbationLengthDays
        CommunityControlYears
        CommunityControlMonths
        CommunityControlDays
        LicenseSuspendedCode
        LicenseSuspendedYears
        LicenseSuspendedMonths
        LicenseSuspendedDays
        DrugTraffickingTermYears
        DrugTraffickingTermMonths
        DrugTraffickingTermDays
        DLRestrictedCode
        LicenseRestrictedCode
        LicenseRestrictedYears
        LicenseRestrictedMonths
        LicenseRestrictedDays
        JudgeName
    End Enum

    ''' <summary>
    ''' Matches row columns 0 to 10 of the warrant, summons and capias writer.
    ''' </summary>
    Public Enum WarrantsCapiasSummonsFile
        RecordType
        CountyCode
        ApplicationSystemID
        UniformCaseNumber
        ChargeSequenceNumber
        WarrantSequenceNumber
        ActionOrdered
        IssuingJudge
        IssueDate
        ExecutionDate
        ExecutionStatus
    End Enum

    ''' <summary>
    ''' Matches row columns 0 to 6 of the attorney writer, whose line has no record type, county
    ''' code or update letter.
    ''' </summary>
    Public Enum AttorneyFile
        FLBarID
        AttorneyName
        Address1
        Address2
        CityStateZip
        TypeOfLaw
        PhoneNumber
    End Enum

    ''' <summary>
    ''' Matches row columns 0 to 4 of the judge writer, with the update letter written between
    ''' RecordType and CountyCode.
    ''' </summary>
    Public Enum JudgeFile
        RecordType
        CountyCode
        ApplicationSystemID
        JudgeName
        CCISJudgeName
    End Enum

End Class
