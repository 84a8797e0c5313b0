' Builds three TCATS export files from the court audit trail: a pipe-delimited citation file, a
' pipe-delimited disposition file and a fixed-width D6 file. LoadExportReportData reads the
' tblAudit rows in the export window, oldest first, and hands each to ProcessExportReportData,
' which resolves the changed row to its citation IDs and queues them through the inherited
' AddExportReportData. ExportReportData then works on the current row of the inherited
' drExportReportData reader, loads that citation's data with tQuery and calls one of the three
' record writers, which fill msRecord and call WriteRecord. The fields miLastExportKeyID and
' msLastAction carry state from one ExportReportData call to the next so consecutive repeats are
' skipped, and ResetLastValues clears them. WriteTrailerRecord writes the closing EOF line, and
' FormatFileName sets msFileName and msFileNameFullPath.
Imports System.Text
Imports FENRIZA.Common

''' <summary>
''' Relies on cExport for mpDB, the export dates, msFilePath, msRecord, WriteRecord, miWriteTotal,
''' ParseAuditData, AddExportReportData and CheckIfContentExists. Every writer in this class fills
''' msRecord completely and only then calls WriteRecord, so the shared buffer never holds a
''' half-built line when it is written.
''' </summary>
Public Class cExportTCATS
  Inherits cExport

  ''' <summary>
  ''' The county and agency codes form the first five characters of every file name that
  ''' FormatFileName builds, ahead of the run date and sequence.
  ''' </summary>
  Private Const TCATSCountyCode As String = "23"
  Private Const TCATSAgencyCode As String = "000"
  Private Const TCATSReport As String = "TCATS"
  ''' <summary>
  ''' These three strings are the report-type keys tested in LoadExportReportData,
  ''' ProcessExportReportData, ExportReportData and WriteTrailerRecord. FormatFileName drops their
  ''' first five characters to get the file suffix, so a new type must keep a five-character prefix.
  ''' </summary>
  Private Const TCATSCitationInterface As String = "TCATSCitation"
  Private Const TCATSDispositionInterface As String = "TCATSDisposition"
  Private Const TCATSD6Interface As String = "TCATSD6"

  ''' <summary>
  ''' The citation and disposition load queries have identical text, so both reports read the same
  ''' audit rows; they differ only in what ProcessExportReportData keeps. The half-open window
  ''' (&gt;= from, &lt; thru) lets the caller pass the day after the thru date so the whole last day
  ''' is included, and ORDER BY CreateDate queues changes in the order they happened.
  ''' </summary>
  Private Const QueryTCATSLoadCitationInterfaceData As String = "SELECT AuditID,SourceTableName,SourceTableID,ParentTableName,ParentTableID,[Action],OldXml,NewXml,OBTS,CreateDate FROM tblAudit WHERE CreateDate >= @FromDate AND CreateDate < @ThruDate AND SourceTableName IN ('tblCase','tblCaseCharge','tblCitation','tblCaseParty','tblParty','tblPartyName') ORDER BY CreateDate;"
  Private Const QueryTCATSLoadDispositionInterfaceData As String = "SELECT AuditID,SourceTableName,SourceTableID,ParentTableName,ParentTableID,[Action],OldXml,NewXml,OBTS,CreateDate FROM tblAudit WHERE CreateDate >= @FromDate AND CreateDate < @ThruDate AND SourceTableName IN ('tblCase','tblCaseCharge','tblCitation','tblCaseParty','tblParty','tblPartyName') ORDER BY CreateDate;"
  ''' <summary>
  ''' The D6 load query is the only one that also reads tblCaseCompliance audit rows, which
  ''' ProcessExportReportData maps to citations through QueryGetCitationIDByCaseCompliance.
  ''' </summary>
  Private Const QueryTCATSLoadD6InterfaceData As String = "SELECT AuditID,SourceTableName,SourceTableID,ParentTableName,ParentTableID,[Action],OldXml,NewXml,OBTS,CreateDate FROM tblAudit WHERE CreateDate >= @FromDate AND CreateDate < @ThruDate AND SourceTableName IN ('tblCase','tblCaseCharge','tblCitation','tblCaseParty','tblParty','tblPartyName','tblCaseCompliance') ORDER BY CreateDate;"

  ''' <summary>
  ''' Returns the ID only if the citation row still exists, so an audit row for a citation that is
  ''' no longer in tblCitation queues nothing.
  ''' </summary>
  Private Const QueryGetCitationID As String = "SELECT CitationID FROM tblCitation WITH (NOLOCK) WHERE CitationID=@CitationID"
  ''' <summary>
  ''' A charge reaches its citation through tblCaseCharge.CitationID; a charge with no citation
  ''' returns no row and queues nothing.
  ''' </summary>
  Private Const QueryGetCitationIDByCaseCharge As String = "SELECT ci.CitationID FROM tblCitation ci INNER JOIN tblCaseCharge cc ON ci.CitationID = cc.CitationID WHERE cc.CaseChargeID = @CaseChargeID"
  ''' <summary>
  ''' Both party lookups join through tblCaseParty limited to CasePartyType 'DEF', so changes to
  ''' parties in any other role resolve to no citation. A defendant linked to several cases, or a
  ''' case with several citations, returns one row per citation, and the caller queues each of them.
  ''' </summary>
  Private Const QueryGetCitationIDByParty As String = "SELECT ci.CitationID FROM tblCitation ci WITH (NOLOCK) INNER JOIN tblCase c WITH (NOLOCK) ON ci.CaseID = c.CaseID INNER JOIN tblCaseParty cp WITH (NOLOCK) ON c.CaseID = cp.CaseID AND cp.CasePartyType = 'DEF' INNER JOIN tblParty p WITH (NOLOCK) ON cp.PartyID=p.PartyID WHERE p.PartyID=@PartyID"
  Private Const QueryGetCitationIDByCaseParty As String = "SELECT ci.CitationID FROM tblCitation ci WITH (NOLOCK) INNER JOIN tblCase c WITH (NOLOCK) ON ci.CaseID = c.CaseID INNER JOIN tblCaseParty cp WITH (NOLOCK) ON c.CaseID = cp.CaseID AND cp.CasePartyType = 'DEF' WHERE cp.CasePartyID=@CasePartyID"
  ''' <summary>
  ''' A compliance row reaches its citation in two steps: compliance to case charge, then case
  ''' charge to citation.
  ''' </summary>
  Private Const QueryGetCitationIDByCaseCompliance As String = "SELECT ci.CitationID FROM tblCitation ci WITH (NOLOCK) INNER JOIN tblCaseCharge cc WITH (NOLOCK) ON ci.CitationID = cc.CitationID INNER JOIN tblCaseCompliance cm WITH (NOLOCK) ON cc.CaseChargeID = cm.CaseChargeID WHERE cm.CaseComplianceID=@CaseComplianceID"

  ''' <summary>
  ''' Pipe-separated field lists passed to CheckIfContentExists with the audit row's new XML; the
  ''' charge and party branches of ProcessExportReportData queue a citation only when that check
  ''' returns True. The disposition charge list leaves out OffenseDate, and the D6 charge branch
  ''' reuses the citation list rather than the disposition one.
  ''' </summary>
  Private Const TCATCitationCaseChargeFields As String = "OffenseDate|CourtActionTaken|CourtDecisionDate"
  Private Const TCATCitationPartyFields As String = "DOB|Race|Height|DriversLicenseNumber|DriversLicenseState|DriversLicenseClass|DriversLicenseExpirationYear|FirstName|MiddleName|LastOrBusinessName|SuffixName"
  Private Const TCATDispositionCaseChargeFields As String = "CourtActionTaken|CourtDecisionDate"
  Private Const TCATDispositionPartyFields As String = "SSN"

  ''' <summary>
  ''' The D6 party list differs from the citation one: it includes Gender and leaves out Race,
  ''' Height, DriversLicenseClass and DriversLicenseExpirationYear.
  ''' </summary>
  Private Const TCATD6PartyFields As String = "DriversLicenseNumber|DriversLicenseState|Gender|DOB|FirstName|MiddleName|LastOrBusinessName|SuffixName"

  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal, ByVal psExportType As String, ByVal psFormatType As String, ByVal psFilePath As String, ByVal pdExportFromDate As Date, ByVal pdExportThruDate As Date)
    ' Adds no state of its own; the database, globals, export type, format, file path and date
    ' window are all kept by cExport.
    MyBase.New(pDB, pGlobal, psExportType, psFormatType, psFilePath, pdExportFromDate, pdExportThruDate)
  End Sub

  ''' <summary>
  ''' Turns a value into text of exactly piLen characters. The value is rendered with psFormat when
  ''' one is given, padded with the first character of psPaddingChar and then cut to piLen. Only
  ''' String, DateTime, Int16, Int32, Decimal and Boolean are rendered; any other runtime type,
  ''' including DBNull from an empty column, gives an empty string that comes out as all padding.
  ''' Because psPaddingChar.Chars(0) is read, the padding argument must not be empty. A DateTime
  ''' with no format uses the current culture's default text before the width cut.
  ''' </summary>
  Protected Shared Function FormatField(ByVal pItem As Object, ByVal piLen As Integer, Optional ByVal psPaddingDir As String = "", Optional ByVal psPaddingChar As String = " ", Optional ByVal psFormat As String = "") As String
    Dim lsFormattedField As String = String.Empty
    Dim lsFormat As String = String.Empty
    Dim lsPaddedDir As String = String.Empty
    Dim lchPaddingChar As Char

    Try
      ' Build Format
      If psFormat.Length <> 0 Then
        ' The format is wrapped as a composite item, so psFormat "###0.00" becomes "{0:###0.00}"
        ' and a Decimal 12.5 renders as "12.50".
        lsFormat &= "{0:" & psFormat & "}"
      End If

      lsPaddedDir = psPaddingDir
      lchPaddingChar = psPaddingChar.Chars(0)

      ' The match is on the full runtime type name, so a value typed as Long, Double, Single or
      ' Byte falls to Case Else and is rendered empty.
      Select Case pItem.GetType.ToString
        Case "System.String"
          If lsFormat.Length = 0 Then
            lsFormattedField = CType(pItem, String)
          Else
            lsFormattedField = String.Format(lsFormat, CType(pItem, String))
          End If
          If lsPaddedDir.Length = 0 Then
            lsPaddedDir = "R"
          End If
        Case "System.DateTime"
          If lsFormat.Length = 0 Then
            lsFormattedField = CType(pItem, Date).ToString
          Else
            lsFormattedField = String.Format(lsFormat, CType(pItem, Date))
          End If
          If lsPaddedDir.Length = 0 Then
            lsPaddedDir = "R"
          End If
        Case "System.Int16"
          If lsFormat.Length = 0 Then
            lsFormattedField = CType(pItem, Int16).ToString
          Else
            lsFormattedField = String.Format(lsFormat, CType(pItem, Int16))
          End If
          If lsPaddedDir.Length = 0 Then
            lsPaddedDir = "L"
          End If
        Case "System.Int32"
          If lsFormat.Length = 0 Then
            lsFormattedField = CType(pItem, Int32).ToString
          Else
            lsFormattedField = String.Format(lsFormat, CType(pItem, Int32))
          End If
          If lsPaddedDir.Length = 0 Then
            lsPaddedDir = "L"
          End If
        Case "System.Decimal"
          If lsFormat.Length = 0 Then
            lsFormattedField = CType(pItem, Decimal).ToString
          Else
            lsFormattedField = String.Format(lsFormat, CType(pItem, Decimal))
          End If
          If lsPaddedDir.Length = 0 Then
            lsPaddedDir = "L"
          End If
        Case "System.Boolean"
          If lsFormat.Length = 0 Then
            lsFormattedField = CType(pItem, Boolean).ToString
          Else
            lsFormattedField = String.Format(lsFormat, CType(pItem, Boolean))
          End If
          If lsPaddedDir.Length = 0 Then
            lsPaddedDir = "L"
          End If
        Case Else
      End Select

    Catch ex As Exception
      Throw
    Finally
      ' Pad the field

      Select Case psPaddingDir
        ' Padding runs in Finally and reads psPaddingDir as passed, so only "R" pads on the right;
        ' "L", the empty default and any other value pad on the left. Example: Int32 3 with width
        ' 2, "L" and "0" gives "03", and DBNull with the same arguments gives "00".
        Case "R"
          lsFormattedField = lsFormattedField.PadRight(piLen, lchPaddingChar)
        Case "L"
          lsFormattedField = lsFormattedField.PadLeft(piLen, lchPaddingChar)
        Case Else
          lsFormattedField = lsFormattedField.PadLeft(piLen, lchPaddingChar)
      End Select
      ' PadLeft and PadRight never shorten a string, so this cut is what enforces the width. It
      ' keeps the leftmost characters: the string "ABC" at width 2 is not padded and becomes "AB".
      If lsFormattedField.Length > piLen Then
        lsFormattedField = lsFormattedField.Substring(0, piLen)
      End If
    End Try

    Return lsFormattedField

  End Function

  ''' <summary>
  ''' Writes one pipe-delimited citation line: the action letter, then the row's columns in the
  ''' CitationInterface order, each cut to its width, trimmed and followed by "|". Trim removes the
  ''' space padding FormatField adds, so the widths act as maximum lengths; the zero padding on the
  ''' two amount fields survives the trim. Index 122 is read, so the row needs at least 123 columns.
  ''' </summary>
  Protected Function ExportTCATSCitationInterfaceRecord(ByVal psAction As String, ByVal pRow As DataRow) As Boolean
    Dim lsbTemp As New StringBuilder   'temporary dynamic string
    Try
      ' GetUpdateType maps INSERT, UPDATE and DELETE to A, U and D; any other text, including
      ' lower case, leaves the first field empty.
      lsbTemp.Append(FormatField(GetUpdateType(psAction), 1, , , ).Trim & "|")
      lsbTemp.Append(FormatField(pRow(0), 7, , , ).Trim & "|") 'CitationID
      lsbTemp.Append(FormatField(pRow(1), 1, , , ).Trim & "|") 'CheckDigit
      lsbTemp.Append(FormatField(pRow(2), 2, , , ).Trim & "|") 'CountyNumber
      lsbTemp.Append(FormatField(pRow(3), 2, , , ).Trim & "|") 'JurisdictionCode
      lsbTemp.Append(FormatField(pRow(4), 20, , , ).Trim & "|") 'ViolationCityName
      lsbTemp.Append(FormatField(pRow(5), 1, , , ).Trim & "|") 'IssueAgencyType
      lsbTemp.Append(FormatField(pRow(6), 2, , , ).Trim & "|") 'IssueAgencyCode
      lsbTemp.Append(FormatField(pRow(7), 20, , , ).Trim & "|") 'IssueAgencyName
      lsbTemp.Append(FormatField(pRow(8), 4, , , ).Trim & "|") 'DayOfWeek
      lsbTemp.Append(FormatField(pRow(9), 10, , , ).Trim & "|") 'OffenseDate
      lsbTemp.Append(FormatField(pRow(10), 5, , , ).Trim & "|") 'OffenseTime
      lsbTemp.Append(FormatField(pRow(11), 1, , , ).Trim & "|") 'OffenseAMPM
      lsbTemp.Append(FormatField(pRow(12), 20, , , ).Trim & "|") 'DriverFirstName
      lsbTemp.Append(FormatField(pRow(13), 20, , , ).Trim & "|") 'DriverMiddleName
      lsbTemp.Append(FormatField(pRow(14), 30, , , ).Trim & "|") 'DriverLastName
      lsbTemp.Append(FormatField(pRow(15), 1, , , ).Trim & "|") 'DriverSuffix
      lsbTemp.Append(FormatField(pRow(16), 30, , , ).Trim & "|") 'PartyAddress1
      ' Column 17 (PartyAddress2 in the enum) is never written, and column 21 is placed here
      ' between the street address and the city, so from this point the line order differs from
      ' the enum order.
      lsbTemp.Append(FormatField(pRow(21), 1, , , ).Trim & "|") 'AddressDifferentThanDL
      lsbTemp.Append(FormatField(pRow(18), 20, , , ).Trim & "|") 'PartyCity
      lsbTemp.Append(FormatField(pRow(19), 2, , , ).Trim & "|") 'PartyState
      lsbTemp.Append(FormatField(pRow(20), 9, , , ).Trim & "|") 'PartyZip
      lsbTemp.Append(FormatField(pRow(22), 10, , , ).Trim & "|") 'PhoneNumber
      lsbTemp.Append(FormatField(pRow(23), 10, , , ).Trim & "|") 'BirthDate
      lsbTemp.Append(FormatField(pRow(24), 1, , , ).Trim & "|") 'Race
      lsbTemp.Append(FormatField(pRow(25), 1, , , ).Trim & "|") 'Gender
      lsbTemp.Append(FormatField(pRow(26), 3, , , ).Trim & "|") 'Height
      lsbTemp.Append(FormatField(pRow(27), 25, , , ).Trim & "|") 'DriversLicenseNumber
      lsbTemp.Append(FormatField(pRow(28), 2, , , ).Trim & "|") 'DriversLicenseState
      lsbTemp.Append(FormatField(pRow(29), 4, , , ).Trim & "|") 'DriversLicenseClass
      lsbTemp.Append(FormatField(pRow(30), 4, , , ).Trim & "|") 'DriversLicenseExpirationYear
      lsbTemp.Append(FormatField(pRow(31), 1, , , ).Trim & "|") 'CommercialVehicle
      lsbTemp.Append(FormatField(pRow(32), 4, , , ).Trim & "|") 'VehicleYear
      lsbTemp.Append(FormatField(pRow(33), 15, , , ).Trim & "|") 'VehicleMake
      lsbTemp.Append(FormatField(pRow(34), 10, , , ).Trim & "|") 'VehicleStyle
      lsbTemp.Append(FormatField(pRow(35), 7, , , ).Trim & "|") 'VehicleColor
      lsbTemp.Append(FormatField(pRow(36), 1, , , ).Trim & "|") 'HazardousMaterials
      lsbTemp.Append(FormatField(pRow(37), 10, , , ).Trim & "|") 'VehicleTagNumber
      lsbTemp.Append(FormatField(pRow(38), 10, , , ).Trim & "|") 'VehicleTrailerTagNumber
      lsbTemp.Append(FormatField(pRow(39), 2, , , ).Trim & "|") 'VehicleState
      lsbTemp.Append(FormatField(pRow(40), 4, , , ).Trim & "|") 'VehicleTagExpirationYear
      lsbTemp.Append(FormatField(pRow(41), 1, , , ).Trim & "|") 'CompanionCitation
      lsbTemp.Append(FormatField(pRow(42), 35, , , ).Trim & "|") 'ViolationLocation
      lsbTemp.Append(FormatField(pRow(43), 5, , , ).Trim & "|") 'DistanceFeet
      lsbTemp.Append(FormatField(pRow(44), 5, , , ).Trim & "|") 'DistanceMiles
      lsbTemp.Append(FormatField(pRow(45), 1, , , ).Trim & "|") 'DirectionN
      lsbTemp.Append(FormatField(pRow(46), 1, , , ).Trim & "|") 'DirectionS
      lsbTemp.Append(FormatField(pRow(47), 1, , , ).Trim & "|") 'DirectionE
      lsbTemp.Append(FormatField(pRow(48), 1, , , ).Trim & "|") 'DirectionW
      lsbTemp.Append(FormatField(pRow(49), 10, , , ).Trim & "|") 'OfNode
      lsbTemp.Append(FormatField(pRow(50), 3, , , ).Trim & "|") 'ActualSpeed
      lsbTemp.Append(FormatField(pRow(51), 2, , , ).Trim & "|") 'PostedSpeed
      lsbTemp.Append(FormatField(pRow(52), 1, , , ).Trim & "|") 'Hwy4Lane
      lsbTemp.Append(FormatField(pRow(53), 1, , , ).Trim & "|") 'HwyInterstate
      lsbTemp.Append(FormatField(pRow(54), 1, , , ).Trim & "|") 'ViolationCarelessDriving
      lsbTemp.Append(FormatField(pRow(55), 1, , , ).Trim & "|") 'ViolationDevice
      lsbTemp.Append(FormatField(pRow(56), 1, , , ).Trim & "|") 'ViolationROW
      lsbTemp.Append(FormatField(pRow(57), 1, , , ).Trim & "|") 'ViolationLane
      lsbTemp.Append(FormatField(pRow(58), 1, , , ).Trim & "|") 'ViolationPassing
      lsbTemp.Append(FormatField(pRow(59), 1, , , ).Trim & "|") 'ViolationChildRestraint
      lsbTemp.Append(FormatField(pRow(60), 1, , , ).Trim & "|") 'ViolationDUI
      lsbTemp.Append(FormatField(pRow(61), 4, , , ).Trim & "|") 'AlcoholLevel
      lsbTemp.Append(FormatField(pRow(62), 1, , , ).Trim & "|") 'ViolationSeatbelt
      lsbTemp.Append(FormatField(pRow(63), 1, , , ).Trim & "|") 'ViolationEquipment
      lsbTemp.Append(FormatField(pRow(64), 1, , , ).Trim & "|") 'ViolationTagExpired
      lsbTemp.Append(FormatField(pRow(65), 1, , , ).Trim & "|") 'ViolationTagExpiredLess
      lsbTemp.Append(FormatField(pRow(66), 1, , , ).Trim & "|") 'ViolationTagExpiredMore
      lsbTemp.Append(FormatField(pRow(67), 1, , , ).Trim & "|") 'ViolationInsurance
      lsbTemp.Append(FormatField(pRow(68), 1, , , ).Trim & "|") 'ViolationDLExpired
      lsbTemp.Append(FormatField(pRow(69), 2, , , ).Trim & "|") 'ViolationDLExpiredLess
      lsbTemp.Append(FormatField(pRow(70), 2, , , ).Trim & "|") 'ViolationDLExpiredMore
      lsbTemp.Append(FormatField(pRow(71), 1, , , ).Trim & "|") 'ViolationNoDL
      lsbTemp.Append(FormatField(pRow(72), 1, , , ).Trim & "|") 'ViolationSuspendedDL
      lsbTemp.Append(FormatField(pRow(73), 90, , , ).Trim & "|") 'OtherComments
      lsbTemp.Append(FormatField(pRow(74), 3, , , ).Trim & "|") 'ViolationCode
      lsbTemp.Append(FormatField(pRow(75), 1, , , ).Trim & "|") 'FLDLEdit
      lsbTemp.Append(FormatField(pRow(76), 1, , , ).Trim & "|") 'StateStatute
      lsbTemp.Append(FormatField(pRow(77), 11, , , ).Trim & "|") 'Section
      lsbTemp.Append(FormatField(pRow(78), 11, , , ).Trim & "|") 'SubSection
      lsbTemp.Append(FormatField(pRow(79), 1, , , ).Trim & "|") 'CrashY
      lsbTemp.Append(FormatField(pRow(80), 1, , , ).Trim & "|") 'CrashN
      lsbTemp.Append(FormatField(pRow(81), 1, , , ).Trim & "|") 'PropertyDamageY
      lsbTemp.Append(FormatField(pRow(82), 1, , , ).Trim & "|") 'PropertyDamageN
      ' Whole number zero-filled to six places: a Decimal 1500 renders as "1500" and becomes
      ' "001500", while an empty column becomes "000000" because DBNull renders empty and is then
      ' zero-filled.
      lsbTemp.Append(FormatField(pRow(83), 6, "L", "0", "#####0").Trim & "|") 'PropertyDamageAmount
      lsbTemp.Append(FormatField(pRow(84), 1, , , ).Trim & "|") 'InjuryY
      lsbTemp.Append(FormatField(pRow(85), 1, , , ).Trim & "|") 'InjuryN
      lsbTemp.Append(FormatField(pRow(86), 1, , , ).Trim & "|") 'SeriousInjuryY
      lsbTemp.Append(FormatField(pRow(87), 1, , , ).Trim & "|") 'SeriousInjuryN
      lsbTemp.Append(FormatField(pRow(88), 1, , , ).Trim & "|") 'FatalInjuryY
      lsbTemp.Append(FormatField(pRow(89), 1, , , ).Trim & "|") 'FatalInjuryN
      lsbTemp.Append(FormatField(pRow(90), 1, , , ).Trim & "|") 'MethodOfArrest
      lsbTemp.Append(FormatField(pRow(91), 1, , , ).Trim & "|") 'CriminalCourtAppearanceRequired
      lsbTemp.Append(FormatField(pRow(92), 1, , , ).Trim & "|") 'InfractionCourtAppearanceRequired
      lsbTemp.Append(FormatField(pRow(93), 1, , , ).Trim & "|") 'InfractionCourtAppearanceNotRequired
      lsbTemp.Append(FormatField(pRow(94), 10, , , ).Trim & "|") 'CourtDate
      lsbTemp.Append(FormatField(pRow(95), 5, , , ).Trim & "|") 'CourtTime
      lsbTemp.Append(FormatField(pRow(96), 30, , , ).Trim & "|") 'CourtName
      lsbTemp.Append(FormatField(pRow(97), 50, , , ).Trim & "|") 'CourtAddress
      lsbTemp.Append(FormatField(pRow(98), 20, , , ).Trim & "|") 'CourtCity
      lsbTemp.Append(FormatField(pRow(99), 2, , , ).Trim & "|") 'CourtState
      lsbTemp.Append(FormatField(pRow(100), 9, , , ).Trim & "|") 'CourtZip
      lsbTemp.Append(FormatField(pRow(101), 22, , , ).Trim & "|") 'ArrestDeliveredTo
      lsbTemp.Append(FormatField(pRow(102), 10, , , ).Trim & "|") 'ArrestDeliveredDate
      lsbTemp.Append(FormatField(pRow(103), 10, , , ).Trim & "|") 'OfficerRank
      lsbTemp.Append(FormatField(pRow(104), 15, , , ).Trim & "|") 'OfficerFirstName
      lsbTemp.Append(FormatField(pRow(105), 15, , , ).Trim & "|") 'OfficerMiddleName
      lsbTemp.Append(FormatField(pRow(106), 20, , , ).Trim & "|") 'OfficerLastName
      lsbTemp.Append(FormatField(pRow(107), 10, , , ).Trim & "|") 'OfficerBadge
      lsbTemp.Append(FormatField(pRow(108), 5, , , ).Trim & "|") 'OfficerID
      lsbTemp.Append(FormatField(pRow(109), 5, , , ).Trim & "|") 'TrooperUnit
      lsbTemp.Append(FormatField(pRow(110), 1, , , ).Trim & "|") 'BAL08orAbove
      lsbTemp.Append(FormatField(pRow(111), 1, , , ).Trim & "|") 'DUIRefused
      lsbTemp.Append(FormatField(pRow(112), 1, , , ).Trim & "|") 'DUILicenseSurrendered
      lsbTemp.Append(FormatField(pRow(113), 1, , , ).Trim & "|") 'DUILicenseNotSurrendered
      lsbTemp.Append(FormatField(pRow(114), 20, , , ).Trim & "|") 'DUILicenseNotSurrenderedReason
      lsbTemp.Append(FormatField(pRow(115), 1, , , ).Trim & "|") 'DUITemporaryPermitEligible
      lsbTemp.Append(FormatField(pRow(116), 1, , , ).Trim & "|") 'DUITemporaryPermitNotEligible
      lsbTemp.Append(FormatField(pRow(117), 20, , , ).Trim & "|") 'DUITemporaryPermitNotEligibleReason
      lsbTemp.Append(FormatField(pRow(118), 20, , , ).Trim & "|") 'DUIBAROffice
      lsbTemp.Append(FormatField(pRow(119), 1, , , ).Trim & "|") 'Status
      lsbTemp.Append(FormatField(pRow(120), 1, , , ).Trim & "|") 'AggressiveDriver
      lsbTemp.Append(FormatField(pRow(121), 1, , , ).Trim & "|") 'CriminalIndicator
      ' Money format zero-filled to seven: a Decimal 75 becomes "75.00" and then "0075.00".
      ' Amounts must stay below 10000 to fit; 10000 renders as "10000.00" and the width cut leaves
      ' "10000.0".
      lsbTemp.Append(FormatField(pRow(122), 7, "L", "0", "###0.00").Trim & "|") 'FineAmount

      ' Records end with a bare line feed, not a carriage return and line feed.
      lsbTemp.Append(Microsoft.VisualBasic.vbLf)

      ' msRecord must hold the full line before WriteRecord runs, since WriteRecord takes its text
      ' from that field.
      msRecord = lsbTemp.ToString

      WriteRecord()
    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Writes one disposition line after rewriting the row in place. FormatDisposition sets the court
  ''' code, court time, revocation type and length columns, and FormatCourtSentence sets the
  ''' sentence code. The row is modified in place, so those values stay in the DataRow after the
  ''' line is written.
  ''' </summary>
  Protected Function ExportTCATSDispositionInterfaceRecord(ByVal psAction As String, ByVal pRow As DataRow) As Boolean
    Dim lsbTemp As New StringBuilder   'temporary dynamic string
    Try
      ' FormatDisposition writes columns 26, 27, 34, 35 and 39, and FormatCourtSentence writes
      ' only column 30, so neither overwrites the other. Both must run before the fields below are
      ' appended, or the line carries the values as queried.
      FormatDisposition(pRow)

      ' Add a court sentence if the disposition verdict is 1
      If CType(pRow(29), String) = "1" Then 'DispositionVerdict
        FormatCourtSentence(pRow)
      End If

      ' The action is upper-cased here, unlike in GetUpdateType. On an update the type is forced
      ' to "0002" and the supplemental code to "S", replacing whatever the query and the two
      ' formatters left in those columns.
      If psAction.ToUpper = "UPDATE" Then
        pRow(3) = "0002"  'DispositionType
        pRow(31) = "S"    'SupplementalCode
      End If

      ' The first field is always "A" whatever the audit action; an update is marked only through
      ' DispositionType and SupplementalCode set just above.
      lsbTemp.Append("A" & "|")
      lsbTemp.Append(FormatField(pRow(0), 7, , , ).Trim & "|") 'CitationID
      lsbTemp.Append(FormatField(pRow(1), 20, , , ).Trim & "|") 'CaseNumber
      lsbTemp.Append(FormatField(pRow(2), 20, , , ).Trim & "|") 'DocketNumber
      lsbTemp.Append(FormatField(pRow(3), 4, , , ).Trim & "|") 'DispositionType
      lsbTemp.Append(FormatField(pRow(4), 10, , , ).Trim & "|") 'DispositionDate
      ' Money fields share the "###0.00" format zero-filled to seven characters; for example 125.5
      ' becomes "0125.50" and an empty column becomes "0000000".
      lsbTemp.Append(FormatField(pRow(5), 7, "L", "0", "###0.00").Trim & "|") 'DispositionAmount
      lsbTemp.Append(FormatField(pRow(6), 10, , , ).Trim & "|") 'NextDispositionDate
      lsbTemp.Append(FormatField(pRow(7), 3, , , ).Trim & "|") 'DispositionDays
      lsbTemp.Append(FormatField(pRow(8), 7, "L", "0", "###0.00").Trim & "|") 'PaymentAmount
      lsbTemp.Append(FormatField(pRow(9), 4, , , ).Trim & "|") 'PaymentType
      lsbTemp.Append(FormatField(pRow(10), 10, , , ).Trim & "|") 'PaymentDate
      lsbTemp.Append(FormatField(pRow(11), 8, , , ).Trim & "|") 'PaymentTime
      lsbTemp.Append(FormatField(pRow(12), 10, , , ).Trim & "|") 'ProcessDate
      lsbTemp.Append(FormatField(pRow(13), 2, , , ).Trim & "|") 'CountyNumber
      lsbTemp.Append(FormatField(pRow(14), 11, , , ).Trim & "|") 'StatuteNumber
      ' Columns 15 (Chapter) and 16 (Section) are not written; Chapter is only read by
      ' FormatDisposition for its crash rules. The subsection follows the statute number directly.
      lsbTemp.Append(FormatField(pRow(17), 11, , , ).Trim & "|") 'Subsection
      lsbTemp.Append(FormatField(pRow(18), 7, "L", "0", "###0.00").Trim & "|") 'StatutoryFine
      lsbTemp.Append(FormatField(pRow(19), 7, "L", "0", "###0.00").Trim & "|") 'ActualFine
      lsbTemp.Append(FormatField(pRow(20), 4, , , ).Trim & "|") 'ReasonForDifference
      lsbTemp.Append(FormatField(pRow(21), 9, , , ).Trim & "|") 'SSN
      lsbTemp.Append(FormatField(pRow(22), 3, , , ).Trim & "|") 'ViolationCode
      lsbTemp.Append(FormatField(pRow(23), 2, , , ).Trim & "|") 'DispositionCounty
      lsbTemp.Append(FormatField(pRow(24), 2, , , ).Trim & "|") 'DispositionCity
      lsbTemp.Append(FormatField(pRow(25), 1, , , ).Trim & "|") 'CourtType
      lsbTemp.Append(FormatField(pRow(26), 1, , , ).Trim & "|") 'DepartmentCourtCode
      lsbTemp.Append(FormatField(pRow(27), 1, , , ).Trim & "|") 'CourtTime
      lsbTemp.Append(FormatField(pRow(28), 1, , , ).Trim & "|") 'RepresentedByCounsel
      lsbTemp.Append(FormatField(pRow(29), 1, , , ).Trim & "|") 'DispositionVerdict
      lsbTemp.Append(FormatField(pRow(30), 1, , , ).Trim & "|") 'CourtSentence

      lsbTemp.Append(FormatField(pRow(31), 1, , , ).Trim & "|") 'SupplementalCode
      lsbTemp.Append(FormatField(pRow(32), 1, , , ).Trim & "|") 'TrialType
      lsbTemp.Append(FormatField(pRow(33), 1, , , ).Trim & "|") 'Reexam
      lsbTemp.Append(FormatField(pRow(34), 1, , , ).Trim & "|") 'CourtRevocationSuspension
      lsbTemp.Append(FormatField(pRow(35), 7, , , ).Trim & "|") 'LengthOfLicenseRevocation
      lsbTemp.Append(FormatField(pRow(36), 1, , , ).Trim & "|") 'LicenseReceivedFlag
      lsbTemp.Append(FormatField(pRow(37), 10, , , ).Trim & "|") 'DateReceived
      lsbTemp.Append(FormatField(pRow(38), 12, , , ).Trim & "|") 'ReceiptNumber

      ' Thirty passes of four pipes append 120 empty fields between ReceiptNumber and
      ' LengthOfInterlockRestriction, keeping the interlock value at its set field position.
      ' Changing the loop bounds or the number of pipes shifts that field.
      For liCount As Int16 = 0 To 29
        lsbTemp.Append("|") 'ConvictedCount
        lsbTemp.Append("|")
        lsbTemp.Append("|")
        lsbTemp.Append("|")
      Next
      ' Column 39 holds the value from the query unless FormatDisposition filled it from the
      ' license restriction years, months and days.
      lsbTemp.Append(FormatField(pRow(39), 7, , , ).Trim & "|") 'LengthOfInterlockRestriction

      lsbTemp.Append(Microsoft.VisualBasic.vbLf)

      msRecord = lsbTemp.ToString

      WriteRecord()
    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Writes one fixed-width D6 line with no separators and no trimming. Every field goes through
  ''' FormatField with an explicit width, so the line is always 340 characters plus a line feed.
  ''' Numeric-style fields are zero-filled on the left, so an empty one becomes all zeros, while
  ''' text fields are space-filled on the right.
  ''' </summary>
  Protected Function ExportTCATSD6InterfaceRecord(ByVal psAction As String, ByVal pRow As DataRow) As Boolean

    Dim lsbTemp As New StringBuilder   'temporary dynamic string

    Try

      ' DriversLicenseNumber
      If pRow(19).ToString = "FL" Then
        ' When column 19 (DriversLicenseState) is "FL" the license number fills the first 13
        ' characters; for any other state the literal "OOS" is written here and the full license
        ' number goes into a 25-character slot later in the line.
        lsbTemp.Append(FormatField(pRow(0), 13, "R", " "))
      Else
        lsbTemp.Append(FormatField("OOS", 13, "R", " "))
      End If

      ' Example: an ItemNumber of 3 becomes "02"-style two-digit text, here "03"; an empty column
      ' becomes "00", since DBNull renders empty and is then zero-filled.
      lsbTemp.Append(FormatField(pRow(1), 2, "L", "0")) 'ItemNumber
      lsbTemp.Append(FormatField(pRow(2), 1, "L", "0")) 'TransactionType
      lsbTemp.Append(FormatField(pRow(3), 2, "L", "0")) 'SubrecordType
      lsbTemp.Append(FormatField(pRow(4), 3, "L", "0")) 'SubsystemType
      lsbTemp.Append(FormatField(pRow(5), 4, "L", "0")) 'Filler1
      lsbTemp.Append(FormatField(pRow(6), 8, "L", "0")) 'DateOfFailureToComply
      lsbTemp.Append(FormatField(pRow(7), 3, "L", "0")) 'SequenceNumber
      lsbTemp.Append(FormatField(pRow(8), 1, "R", " ")) 'CourtType
      lsbTemp.Append(FormatField(pRow(9), 8, "L", " ")) 'RestoreDate
      lsbTemp.Append(FormatField(pRow(10), 8, "L", " ")) 'SurrenderDate
      lsbTemp.Append(FormatField(pRow(11), 8, "L", " ")) 'CreateDate
      lsbTemp.Append(FormatField(pRow(12), 8, "L", " ")) 'ReissueDate
      lsbTemp.Append(FormatField(pRow(13), 2, "L", "0")) 'ReasonForSuspension
      lsbTemp.Append(FormatField(pRow(14), 2, "L", "0")) 'CourtRequirementMet
      lsbTemp.Append(FormatField(pRow(15), 2, "L", "0")) 'OnfileCode2
      lsbTemp.Append(FormatField(pRow(16), 2, "L", " ")) 'CountyNumber1
      lsbTemp.Append(FormatField(pRow(17), 2, "L", " ")) 'CountyNumber2
      lsbTemp.Append(FormatField(pRow(18), 2, "L", "0")) 'CityCode
      lsbTemp.Append(FormatField(pRow(19), 2, "R", " ")) 'DriversLicenseState
      lsbTemp.Append(FormatField(pRow(20), 7, "R", " ")) 'CitationNumber
      lsbTemp.Append(FormatField(pRow(21), 1, "R", " ")) 'ReissueFlag
      lsbTemp.Append(FormatField(pRow(22), 3, "R", " ")) 'OfficeNumber
      lsbTemp.Append(FormatField(pRow(23), 8, "R", " ")) 'BatchNumber
      lsbTemp.Append(FormatField(pRow(24), 8, "R", " ")) 'KeyPunchBatch
      lsbTemp.Append(FormatField(pRow(25), 1, "R", " ")) 'ProcessD6Flag
      lsbTemp.Append(FormatField(pRow(26), 1, "R", " ")) 'PostDateFlag
      lsbTemp.Append(FormatField(pRow(27), 1, "R", " ")) 'ClearanceFeeFlag
      ' By the D6Interface order, columns 28 and 29 are the out-of-state phone number and a
      ' filler.
      lsbTemp.Append(FormatField(pRow(28), 10, "R", " "))
      lsbTemp.Append(FormatField(pRow(29), 31, "R", " "))

      ' For "FL" licenses the offense date, violation code and repeated license number are
      ' replaced by 36 spaces (8 + 3 + 25), so both branches keep the same total width.
      If pRow(19).ToString = "FL" Then
        lsbTemp.Append(String.Empty.PadLeft(8))
        lsbTemp.Append(String.Empty.PadLeft(3))
        lsbTemp.Append(String.Empty.PadLeft(25))
      Else
        lsbTemp.Append(FormatField(pRow(30), 8, "L", " "))
        lsbTemp.Append(FormatField(pRow(31), 3, "R", " "))
        lsbTemp.Append(FormatField(pRow(0), 25, "R", " "))
      End If

      lsbTemp.Append(FormatField(pRow(32), 8, "R", " "))
      lsbTemp.Append(FormatField(pRow(33), 16, "R", " "))
      lsbTemp.Append(FormatField(pRow(34), 16, "R", " "))
      lsbTemp.Append(FormatField(pRow(35), 20, "R", " "))
      lsbTemp.Append(FormatField(pRow(36), 1, "R", " "))
      lsbTemp.Append(FormatField(pRow(37), 1, "R", " "))
      lsbTemp.Append(FormatField(pRow(38), 8, "L", " "))
      lsbTemp.Append(FormatField(pRow(39), 30, "R", " "))


      ' Column 40 (PartyAddress2 in the enum) is not written; after the street address the line
      ' continues with city, state, ZIP, ZIP+4 and a 19-character filler.
      lsbTemp.Append(FormatField(pRow(41), 20, "R", " "))
      lsbTemp.Append(FormatField(pRow(42), 2, "R", " "))
      lsbTemp.Append(FormatField(pRow(43), 5, "R", " "))
      lsbTemp.Append(FormatField(pRow(44), 4, "R", " "))
      lsbTemp.Append(FormatField(pRow(45), 19, "R", " "))

      ' The 340-character count holds only because every FormatField call above returns exactly
      ' its width.
      lsbTemp.Append(Microsoft.VisualBasic.vbLf)

      msRecord = lsbTemp.ToString

      WriteRecord()
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' The match is case-sensitive: "insert" or "Update" return an empty string, which the citation
  ''' writer emits as an empty first field.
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

  ''' <summary>
  ''' Member ordinals give the DataRow column indexes used by ExportTCATSCitationInterfaceRecord,
  ''' from CitationNumber at 0 to FineAmount at 122. The writers index rows by number, not through
  ''' this enum, so any change to the query's column order has to be made in both places by hand.
  ''' </summary>
  Enum CitationInterface
    CitationNumber
    CheckDigit
    CountyNumber
    JurisdictionCode
    ViolationCityName
    IssueAgencyType
    IssueAgencyCode
    IssueAgencyName
    DayOfWeek
    OffenseDate
    OffenseTime
    OffenseAMPM
    DriverFirstName
    DriverMiddleName
    DriverLastName
    DriverSuffix
    PartyAddress1
    PartyAddress2
    PartyCity
    PartyState
    PartyZip
    AddressDifferentThanDL
    PhoneNumber
    BirthDate
    Race
    Gender
    Height
    DriversLicenseNumber
    DriversLicenseState
    DriversLicenseClass
    DriversLicenseExpirationYear
    CommercialVehicle
    VehicleYear
    VehicleMake
    VehicleStyle
    VehicleColor
    HazardousMaterials
    VehicleTagNumber
    VehicleTrailerTagNumber
    VehicleState
    VehicleTagExpirationYear
    CompanionCitation
    ViolationLocation
    DistanceFeet
    DistanceMiles
    DirectionN
    DirectionS
    DirectionE
    DirectionW
    OfNode
    ActualSpeed
    PostedSpeed
    Hwy4Lane
    HwyInterstate
    ViolationCarelessDriving
    ViolationDevice
    ViolationROW
    ViolationLane
    ViolationPassing
    ViolationChildRestraint
    ViolationDUI
    AlcoholLevel
    ViolationSeatbelt
    ViolationEquipment
    ViolationTagExpired
    ViolationTagExpiredLess
    ViolationTagExpiredMore
    ViolationInsurance
    ViolationDLExpired
    ViolationDLExpiredLess
    ViolationDLExpiredMore
    ViolationNoDL
    ViolationSuspendedDL
    OtherComments
    ViolationCode
    FLDLEdit
    StateStatute
    Section
    SubSection
    CrashY
    CrashN
    PropertyDamageY
    PropertyDamageN
    PropertyDamageAmount
    InjuryY
    InjuryN
    SeriousInjuryY
    SeriousInjuryN
    FatalInjuryY
    FatalInjuryN
    MethodOfArrest
    CriminalCourtAppearanceRequired
    InfractionCourtAppearanceRequired
    InfractionCourtAppearanceNotRequired
    CourtDate
    CourtTime
    CourtName
    CourtAddress
    CourtCity
    CourtState
    CourtZip
    ArrestDeliveredTo
    ArrestDeliveredDate
    OfficerRank
    OfficerFirstName
    OfficerMiddleName
    OfficerLastName
    OfficerBadge
    OfficerID
    TrooperUnit
    BAL08orAbove
    DUIRefused
    DUILicenseSurrendered
    DUILicenseNotSurrendered
    DUILicenseNotSurrenderedReason
    DUITemporaryPermitEligible
    DUITemporaryPermitNotEligible
    DUITemporaryPermitNotEligibleReason
    DUIBAROffice
    Status
    AggressiveDriver
    CriminalIndicator
    FineAmount
  End Enum

  ''' <summary>
  ''' Ordinals 0 to 45 give the column indexes read by ExportTCATSD6InterfaceRecord; column 40
  ''' (PartyAddress2) is listed but not written.
  ''' </summary>
  Enum D6Interface
    DriversLicenseNumber
    ItemNumber
    TransactionType
    SubrecordType
    SubsystemType
    Filler1
    DateOfFailureToComply
    SequenceNumber
    CourtType
    RestoreDate
    SurrenderDate
    CreateDate
    ReissueDate
    ReasonForSuspension
    CourtRequirementMet
    OnfileCode2
    CountyNumber1
    CountyNumber2
    CityCode
    DriversLicenseState
    CitationNumber
    ReissueFlag
    OfficeNumber
    BatchNumber
    KeyPunchBatch
    ProcessD6Flag
    PostDateFlag
    ClearanceFeeFlag
    OutOfStateD6PhoneNumber
    Filler2
    OffenseDate
    ViolationCode
    Filler3
    DriverFirstName
    DriverMiddleName
    DriverLastName
    DriverSuffix
    Gender
    BirthDate
    PartyAddress1
    PartyAddress2
    PartyCity
    PartyState
    PartyZip
    PartyZip4
    Filler4
  End Enum

  ''' <summary>
  ''' Ordinals 0 to 39 are written to the disposition line, apart from 15 and 16; 40 to 71
  ''' (fatality, verdict type, confinement, probation, credit, license and sentence provision
  ''' columns) are only read by FormatDisposition and FormatCourtSentence.
  ''' </summary>
  Enum DispositionInterface
    CitationNumber
    CaseNumber
    DocketNumber
    DispositionType
    DispositionDate
    DispositionAmount
    NextDispositionDate
    DispositionDays
    PaymentAmount
    PaymentType
    PaymentDate
    PaymentTime
    ProcessDate
    CountyNumber
    StatuteNumber
    Chapter
    Section
    Subsection
    StatutoryFine
    ActualFine
    ReasonForDifference
    SSN
    ViolationCode
    DispositionCounty
    DispositionCity
    CourtType
    DepartmentCourtCode
    CourtTime
    RepresentedByCounsel
    DispositionVerdict
    CourtSentence
    SupplementalCode
    TrialType
    Reexam
    CourtRevocationSuspension
    LengthOfLicenseRevocation
    LicenseReceivedFlag
    DateReceived
    ReceiptNumber
    LengthOfInterlockRestriction
    FatalInjury
    VerdictTypeCode

    MinConfinementCode
    MinConfinementYears
    MinConfinementMonths
    MinConfinementDays
    MaxConfinementCode
    MaxConfinementYears
    MaxConfinementMonths
    MaxConfinementDays
    ProbationTypeCode
    ProbationLengthCode
    ProbationLengthYears
    ProbationLengthMonths
    ProbationLengthDays
    CreditTimeServedCode
    CreditTimeServedYears
    CreditTimeServedMonths
    CreditTimeServedDays
    LicenseSuspendedCode
    LicenseSuspendedYears
    LicenseSuspendedMonths
    LicenseSuspendedDays
    LicenseRestrictedCode
    LicenseRestrictedYears
    LicenseRestrictedMonths
    LicenseRestrictedDays
    SentenceProvision1
    SentenceProvision2
    SentenceProvision3
    SentenceProvision4
    SentenceProvision5
  End Enum

  ''' <summary>
  ''' Sets DepartmentCourtCode (26), CourtTime (27), CourtRevocationSuspension (34) and
  ''' LengthOfLicenseRevocation (35), and may set LengthOfInterlockRestriction (39). It decides from
  ''' the violation code (22), Chapter (15), verdict type (41), suspension (59-62), confinement
  ''' (42-49) and sentence provisions (67-71). The rules run in a fixed order, and the first that
  ''' applies writes its values and returns True. False means no rule applied, although column 39
  ''' may already be set. Numeric columns are cast with CType to Int32, so they must hold values.
  ''' </summary>
  Public Shared Function FormatDisposition(ByRef pRow As DataRow) As Boolean
    Try
      ' Three violation-code groups: the first has its own verdict and six-month rules, the second
      ' a shorter cascade, and the third returns at once. Codes in none of the groups go straight
      ' to the crash and fatality checks below.
      Select Case pRow(22).ToString
        Case "647", "648", "649", "657", "658", "659"
          ' The pattern is unanchored, so any verdict code containing 2, 3, 8 or B matches, for
          ' example "12". These verdicts blank both court columns, zero the revocation and return
          ' before any suspension rule is checked.
          If System.Text.RegularExpressions.Regex.IsMatch(CType(pRow(41), String), "2|3|8|B") Then   '2 = Court Supervision / 3 = Time Served / 8 = Dismissed by the Court Granting of Motion / B = Deferred Prosecution Granting
            'No MTD processing for these verdicts
            pRow(26) = ""   'DepartmentCourtCode
            pRow(27) = ""   'CourtTime
            pRow(34) = "0"  'CourtRevocationSuspension
            pRow(35) = "0000000"  'LengthOfLicenseRevocation
            Return True
          Else
            ' Any provision containing the letter P sets the interlock length from the restriction
            ' years, months and days (64-66); for example 1, 6, 0 gives "010600". This branch does
            ' not return, so the suspension checks below still run.
            If (CType(pRow(67), String).Contains("P")) Or
               (CType(pRow(68), String).Contains("P")) Or
               (CType(pRow(69), String).Contains("P")) Or
               (CType(pRow(70), String).Contains("P")) Or
               (CType(pRow(71), String).Contains("P")) Then
              pRow(39) = FormatRevocationLength(CType(pRow(64), Int32), CType(pRow(65), Int32), CType(pRow(66), Int32)) 'LengthOfInterlockRestriction
            End If
          End If
          ' One suspension year is tested before six months, so 1 year 6 months gives CourtTime
          ' "1", while 2 years 6 months gives "6". Only when neither exact case matches does a
          ' nonzero suspension give "X" with the length from years, months and days, for example
          ' 0, 3, 0 giving "000300".
          If CType(pRow(60), Int32) = 1 Then 'Lifetime suspension
            pRow(26) = "C"  'DepartmentCourtCode
            pRow(27) = "1"  'CourtTime
            pRow(34) = "0"  'CourtRevocationSuspension
            pRow(35) = "0000000" 'LengthOfLicenseRevocation
            Return True
          ElseIf CType(pRow(61), Int32) = 6 Then 'Six month suspension 
            pRow(26) = "C"  'DepartmentCourtCode
            pRow(27) = "6"  'CourtTime
            pRow(34) = "0"  'CourtRevocationSuspension
            pRow(35) = "0000000" 'LengthOfLicenseRevocation
            Return True
          ElseIf (CType(pRow(60), Int32) <> 0) Or (CType(pRow(61), Int32) <> 0) Or (CType(pRow(62), Int32) <> 0) Then
            pRow(26) = "C"  'DepartmentCourtCode
            pRow(27) = "X"  'CourtTime
            pRow(34) = "0"  'CourtRevocationSuspension
            pRow(35) = FormatRevocationLength(CType(pRow(60), Int32), CType(pRow(61), Int32), CType(pRow(62), Int32)) 'LengthOfLicenseRevocation
            Return True
          ElseIf CType(pRow(42), String) <> "" Or CType(pRow(43), Int32) <> 0 Or CType(pRow(44), Int32) <> 0 Or CType(pRow(45), Int32) <> 0 Or
                 CType(pRow(46), String) <> "" Or CType(pRow(47), Int32) <> 0 Or CType(pRow(48), Int32) <> 0 Or CType(pRow(49), Int32) <> 0 Then
            ' Reached with no suspension amounts but with some minimum or maximum confinement code
            ' or amount; the length column gets the marker "0000997" instead of a computed length.
            pRow(26) = "C"  'DepartmentCourtCode
            pRow(27) = "X"  'CourtTime
            pRow(34) = "0"  'CourtRevocationSuspension
            pRow(35) = "0000997" 'LengthOfLicenseRevocation
            Return True
          ElseIf CType(pRow(59), String) = "LIF" Then
            ' The "LIF" code with no suspension amounts and no confinement writes "0000998". If
            ' nothing applies, Exit Select continues to the chapter and fatality checks.
            pRow(26) = "C"  'DepartmentCourtCode
            pRow(27) = "X"  'CourtTime
            pRow(34) = "0"  'CourtRevocationSuspension
            pRow(35) = "0000998" 'LengthOfLicenseRevocation
            Return True
          Else
            'Do Nothing
            Exit Select
          End If
        ' Same cascade for this group, but without the one-year and six-month cases and with
        ' DepartmentCourtCode always left empty.
        Case "171", "172", "248", "249" _
           , "250", "251", "252", "253" _
           , "254", "255", "257" _
           , "311", "314", "315", "349" _
           , "374", "401", "445", "571", "821"
          ' A suspension gives CourtTime "3" here rather than "X", with the length still built
          ' from years, months and days.
          If (CType(pRow(60), Int32) <> 0) Or (CType(pRow(61), Int32) <> 0) Or (CType(pRow(62), Int32) <> 0) Then
            pRow(26) = ""    'DepartmentCourtCode
            pRow(27) = "3"  'CourtTime
            pRow(34) = "0"  'CourtRevocationSuspension
            pRow(35) = FormatRevocationLength(CType(pRow(60), Int32), CType(pRow(61), Int32), CType(pRow(62), Int32)) 'LengthOfLicenseRevocation
            Return True
          ElseIf CType(pRow(42), String) <> "" Or CType(pRow(43), Int32) <> 0 Or CType(pRow(44), Int32) <> 0 Or CType(pRow(45), Int32) <> 0 Or
                 CType(pRow(46), String) <> "" Or CType(pRow(47), Int32) <> 0 Or CType(pRow(48), Int32) <> 0 Or CType(pRow(49), Int32) <> 0 Then
            pRow(26) = ""   'DepartmentCourtCode
            pRow(27) = "X"  'CourtTime
            pRow(34) = "0"  'CourtRevocationSuspension
            pRow(35) = "0000997" 'LengthOfLicenseRevocation
            Return True
          ElseIf CType(pRow(59), String) = "LIF" Then
            pRow(26) = ""   'DepartmentCourtCode
            pRow(27) = "X"  'CourtTime
            ' In this group only the "LIF" case sets CourtRevocationSuspension to "3"; the
            ' suspension and confinement cases set "0".
            pRow(34) = "3"  'CourtRevocationSuspension
            pRow(35) = "0000998" 'LengthOfLicenseRevocation
            Return True
          Else
            'Do nothing
            Exit Select
          End If
        ' These codes return True at once and leave every column untouched, skipping the crash and
        ' fatality rules as well.
        Case "147", "160", "161", "162" _
             , "247", "446", "447"
          Return True
      End Select

      ' Crash Reports
      Select Case pRow(15).ToString
        ' Reached only when no violation-code rule returned. Column 15 (Chapter) picks this group,
        ' whose three outcomes blank both court columns and set CourtRevocationSuspension to "1",
        ' with the length chosen as in the groups above. When none of them applies, the fatality
        ' check still runs.
        Case "316", "320", "322"
          If (CType(pRow(60), Int32) <> 0) Or (CType(pRow(61), Int32) <> 0) Or (CType(pRow(62), Int32) <> 0) Then
            pRow(26) = ""  'DepartmentCourtCode
            pRow(27) = ""  'CourtTime
            pRow(34) = "1" 'CourtRevocationSuspension
            pRow(35) = FormatRevocationLength(CType(pRow(60), Int32), CType(pRow(61), Int32), CType(pRow(62), Int32)) 'LengthOfLicenseRevocation
            Return True
          ElseIf CType(pRow(42), String) <> "" Or CType(pRow(43), Int32) <> 0 Or CType(pRow(44), Int32) <> 0 Or CType(pRow(45), Int32) <> 0 Or CType(pRow(46), String) <> "" Or CType(pRow(47), Int32) <> 0 Or CType(pRow(48), Int32) <> 0 Or CType(pRow(49), Int32) <> 0 Then
            pRow(26) = ""  'DepartmentCourtCode
            pRow(27) = ""  'CourtTime
            pRow(34) = "1" 'CourtRevocationSuspension
            pRow(35) = "0000997" 'LengthOfLicenseRevocation
            Return True
          ElseIf CType(pRow(59), String) = "LIF" Then
            pRow(26) = ""  'DepartmentCourtCode
            pRow(27) = ""  'CourtTime
            pRow(34) = "1" 'CourtRevocationSuspension
            pRow(35) = "0000998" 'LengthOfLicenseRevocation
            Return True
          End If
      End Select

      ' Fatality
      If (CType(pRow(40), String) = "Y") Then   'FatalInjury
        'Fatality
        If (CType(pRow(60), Int32) >= 1) Or (CType(pRow(61), Int32) >= 12) Or (CType(pRow(62), Int32) >= 360) Then
          ' A "Y" in column 40 always returns with CourtRevocationSuspension "4". The length is
          ' written only when the suspension reaches at least 1 year, 12 months or 360 days;
          ' otherwise it is zeroed. For example 0, 0, 400 gives "0000400", because days of 100 or
          ' more take three digits.
          pRow(34) = "4" 'CourtRevocationSuspension
          pRow(35) = FormatRevocationLength(CType(pRow(60), Int32), CType(pRow(61), Int32), CType(pRow(62), Int32)) 'LengthOfLicenseRevocation
          Return True
        Else
          pRow(34) = "4" 'CourtRevocationSuspension
          pRow(35) = "0000000" 'LengthOfLicenseRevocation
          Return True
        End If
      End If
      ' False means no rule applied, so columns 26, 27, 34 and 35 keep the values the query
      ' returned.
      Return False
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Picks one CourtSentence code for column 30; the first group with any content wins. Order:
  ''' confinement 9, license suspension or restriction 6, disposition amount or actual fine 5, a
  ''' provision containing 2 or 4 gives 4, probation or a provision containing PE or PR gives 3,
  ''' credit for time served 1, otherwise 0. Example: a 50.00 fine with a six-month suspension gives
  ''' "6", since the license group is tested first. Every path returns True, and the amounts are
  ''' cast to Decimal, so they must be numeric.
  ''' </summary>
  Private Shared Function FormatCourtSentence(ByRef pRow As DataRow) As Boolean
    Try
      If CType(pRow(42), String) <> "" Or CType(pRow(43), Int32) <> 0 Or CType(pRow(44), Int32) <> 0 Or CType(pRow(45), Int32) <> 0 Or
         CType(pRow(46), String) <> "" Or CType(pRow(47), Int32) <> 0 Or CType(pRow(48), Int32) <> 0 Or CType(pRow(49), Int32) <> 0 Then
        ' Any minimum or maximum confinement code or nonzero confinement amount (42-49) wins over
        ' every other sentence component.
        pRow(30) = "9"  'CourtSentence
        Return True
      ElseIf CType(pRow(63), String) <> "" Or CType(pRow(59), String) <> "" Or
             CType(pRow(60), Int32) <> 0 Or CType(pRow(61), Int32) <> 0 Or CType(pRow(62), Int32) <> 0 Or
             CType(pRow(64), Int32) <> 0 Or CType(pRow(65), Int32) <> 0 Or CType(pRow(66), Int32) <> 0 Then
        'LicenseRestrictedCode LicenseSuspendedCode LicenseSuspendedYears LicenseSuspendedMonths LicenseSuspendedDays
        'LicenseRestrictedYears LicenseRestrictedMonths LicenseRestrictedDays
        pRow(30) = "6"  'CourtSentence
        Return True
      ElseIf CType(pRow(5), Decimal) <> 0 Or CType(pRow(19), Decimal) <> 0 Then
        'DispositionAmount / ActualFine
        pRow(30) = "5"  'CourtSentence
        Return True
      ElseIf System.Text.RegularExpressions.Regex.IsMatch(CType(pRow(67), String), "2|4") Or
             System.Text.RegularExpressions.Regex.IsMatch(CType(pRow(68), String), "2|4") Or
             System.Text.RegularExpressions.Regex.IsMatch(CType(pRow(69), String), "2|4") Or
             System.Text.RegularExpressions.Regex.IsMatch(CType(pRow(70), String), "2|4") Or
             System.Text.RegularExpressions.Regex.IsMatch(CType(pRow(71), String), "2|4") Then
        ' These regex tests are unanchored, so a provision such as "12" or "P4" also counts. A
        ' provision holding "PE" or "PR" with no 2 or 4 falls through to the probation group.
        pRow(30) = "4"  'CourtSentence
        Return True
      ElseIf CType(pRow(51), String) <> "" Or CType(pRow(50), String) <> "" Or
             CType(pRow(52), Int32) <> 0 Or CType(pRow(53), Int32) <> 0 Or CType(pRow(54), Int32) <> 0 Or
             System.Text.RegularExpressions.Regex.IsMatch(CType(pRow(67), String), "PE|PR") Or
             System.Text.RegularExpressions.Regex.IsMatch(CType(pRow(68), String), "PE|PR") Or
             System.Text.RegularExpressions.Regex.IsMatch(CType(pRow(69), String), "PE|PR") Or
             System.Text.RegularExpressions.Regex.IsMatch(CType(pRow(70), String), "PE|PR") Or
             System.Text.RegularExpressions.Regex.IsMatch(CType(pRow(71), String), "PE|PR") Then
        'ProbationLengthCode ProbationTypeCode / ProbationLengthYears ProbationLengthMonths ProbationLengthDays
        'SentenceProvision1 - SentenceProvision5
        pRow(30) = "3"  'CourtSentence
        Return True
      ElseIf CType(pRow(55), String) <> "" Or
             CType(pRow(56), Int32) <> 0 Or CType(pRow(57), Int32) <> 0 Or CType(pRow(58), Int32) <> 0 Then
        'CreditTimeServedCode
        'CreditTimeServedYears CreditTimeServedMonths CreditTimeServedDays
        pRow(30) = "1"  'CourtSentence
        Return True
      Else
        ' Even with no sentence content the column is set to "0", so a verdict of "1" never leaves
        ' the sentence code as queried.
        pRow(30) = "0"  'CourtSentence
        Return True
      End If
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Concatenates years, months and days, each as at least two digits: 2, 3, 15 gives "020315" (six
  ''' characters), and 0, 0, 360 gives "0000360". The disposition writer trims the space padding it
  ''' adds, so a six-character result is emitted as six characters, while the fixed markers such as
  ''' "0000997" are seven.
  ''' </summary>
  Private Shared Function FormatRevocationLength(ByVal piLengthYears As Integer, ByVal piLengthMonths As Integer, ByVal piLengthDays As Integer) As String
    Dim lsLength As String = String.Empty
    Try
      lsLength = piLengthYears.ToString("00") & piLengthMonths.ToString("00") & piLengthDays.ToString("00")
    Catch ex As Exception
      Throw
    End Try
    Return lsLength
  End Function

  ''' <summary>
  ''' Removes every character that is not an ASCII letter or digit; for example "AB-12 34" becomes
  ''' "AB1234", and input with no letters or digits becomes empty.
  ''' </summary>
  Private Shared Function ReformatCitationNumber(ByVal psCitationNumber As String) As String
    Try
      Return System.Text.RegularExpressions.Regex.Replace(psCitationNumber, "[^a-zA-Z0-9]", "")
    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Function ExportReportData() As Boolean
    Try
      Dim lsAction As String = drExportReportData.GetString(5)
      Dim liExportKeyID As Long = drExportReportData.GetInt32(3)

      If liExportKeyID = miLastExportKeyID And lsAction = msLastAction Then
        Return True
      End If

      ' After an UPDATE is skipped here, msLastAction becomes UPDATE, so a further UPDATE for the
      ' same citation is caught by the check above; INSERT, UPDATE, UPDATE for one citation
      ' therefore writes a single line.
      If (liExportKeyID = miLastExportKeyID) Then
        If (lsAction = "UPDATE" And msLastAction = "INSERT") Then
          msLastAction = lsAction
          Return True
        End If
      End If

      ' The same query text serves all three report types, each bound to @CitationID; only the
      ' record writer chosen below differs.
      cmQuery = mpDB.GetCommand(tQuery.QueryText)
      Select Case msReportType
        Case TCATSCitationInterface
          cmQuery.Parameters.Add(mpDB.Param("@CitationID", liExportKeyID))
          dtExportReport = mpDB.ExecuteDataSet(cmQuery).Tables(0)
          If dtExportReport.Rows.Count = 0 Then
            'Do Nothing
          Else
            ' Only the first row is used if the query returns more than one.
            row = dtExportReport.Rows(0)
            ExportTCATSCitationInterfaceRecord(lsAction, row)
          End If

        Case TCATSDispositionInterface
          cmQuery.Parameters.Add(mpDB.Param("@CitationID", liExportKeyID))
          dtExportReport = mpDB.ExecuteDataSet(cmQuery).Tables(0)
          If dtExportReport.Rows.Count = 0 Then
            'Do Nothing
          Else
            row = dtExportReport.Rows(0)
            ExportTCATSDispositionInterfaceRecord(lsAction, row)
          End If

        Case TCATSD6Interface
          cmQuery.Parameters.Add(mpDB.Param("@CitationID", liExportKeyID))
          dtExportReport = mpDB.ExecuteDataSet(cmQuery).Tables(0)
          If dtExportReport.Rows.Count = 0 Then
            'Do Nothing
          Else
            row = dtExportReport.Rows(0)
            ExportTCATSD6InterfaceRecord(lsAction, row)
          End If

        ' An unknown report type writes nothing but is still recorded as last seen below.
        Case Else
          'return unable to parse request
      End Select
      ' Recorded after every handled row, including ones whose query returned no data, so a repeat
      ' of an empty result is skipped as well.
      miLastExportKeyID = liExportKeyID
      msLastAction = lsAction

      Return True
    Catch ex As Exception
      Throw
    Finally
      ' The command is disposed in Finally, so a failed query or writer still releases it before
      ' the exception propagates.
      cmQuery.Dispose()
    End Try
  End Function

  ''' <summary>
  ''' Writes the closing line using miWriteTotal as read before this write, so the trailer is not
  ''' part of its own count. Citation and disposition files get "EOF|42|", and the D6 file gets an
  ''' 11-digit zero-filled count plus an empty field, "EOF|00000000042||". An unrecognised report
  ''' type writes nothing.
  ''' </summary>
  Public Sub WriteTrailerRecord(ByVal psReportType As String)
    Try
      Select Case psReportType
        Case TCATSCitationInterface
          msRecord = "EOF" & "|" & miWriteTotal.ToString & "|" & Microsoft.VisualBasic.vbLf
          WriteRecord()
        Case TCATSDispositionInterface
          msRecord = "EOF" & "|" & miWriteTotal.ToString & "|" & Microsoft.VisualBasic.vbLf
          WriteRecord()
        Case TCATSD6Interface
          msRecord = "EOF" & "|" & miWriteTotal.ToString("00000000000") & "||" & Microsoft.VisualBasic.vbLf
          WriteRecord()
      End Select
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Reads every audit row in the export window, oldest first, parses each through ParseAuditData
  ''' and passes it to ProcessExportReportData, which queues the citations it affects. An unknown
  ''' report type returns False before any query runs; otherwise the result is True.
  ''' </summary>
  Public Function LoadExportReportData(ByVal psReportType As String) As Boolean
    Dim dbCommand As System.Data.Common.DbCommand = Nothing
    Dim drReader As System.Data.Common.DbDataReader = Nothing
    Dim rAuditData As mAuditDataStructure = New mAuditDataStructure
    Try
      Select Case psReportType
        Case TCATSCitationInterface
          dbCommand = mpDB.GetCommand(QueryTCATSLoadCitationInterfaceData)
        Case TCATSDispositionInterface
          dbCommand = mpDB.GetCommand(QueryTCATSLoadDispositionInterfaceData)
        Case TCATSD6Interface
          dbCommand = mpDB.GetCommand(QueryTCATSLoadD6InterfaceData)
        Case Else
          Return False
      End Select

      ' Both bounds go in as short-date strings in the current culture, at midnight. The upper
      ' bound is the day after the thru date, so with the query's "<" the whole thru day is
      ' included; equal from and thru dates cover one full day.
      dbCommand.Parameters.Add(mpDB.Param("@FromDate", mdExportFromDate.Date.ToShortDateString))
      dbCommand.Parameters.Add(mpDB.Param("@ThruDate", mdExportThruDate.Date.AddDays(1).ToShortDateString))

      ' Each audit row is processed as it is read, and ProcessExportReportData runs its own lookup
      ' queries and readers while this reader is still open.
      drReader = mpDB.GetDataReader(dbCommand)
      If drReader.HasRows Then
        While drReader.Read = True
          rAuditData = ParseAuditData(drReader)
          ProcessExportReportData(psReportType, rAuditData)
        End While
      End If
      mpDB.CloseDataReader(drReader, dbCommand)
      dbCommand.Dispose()

      Return True
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Maps one audit row to the citation or citations it affects and queues each through
  ''' AddExportReportData with the report type, citation ID, action, audit time and a
  ''' "table|auditID" tag. DELETE actions, and tables not handled for a report type, queue nothing.
  ''' The citation report follows citations, charges, case parties and parties; the disposition
  ''' report only citations and charges; D6 follows the same as the citation report plus case
  ''' compliance.
  ''' </summary>
  Protected Overrides Sub ProcessExportReportData(ByVal psReportType As String, ByVal pAuditData As cExport.mAuditDataStructure)
    Dim dbCommand As System.Data.Common.DbCommand = Nothing
    Dim drReader As System.Data.Common.DbDataReader = Nothing
    Dim dtExportTable As DataTable = Nothing

    Try
      Select Case psReportType
        Case TCATSCitationInterface
          'Virtualy every record will need an accompanying TCATSCitationInterface record to record the state of the record for which we are interested.
          Select Case pAuditData.sSourceTableName
            Case "tblCitation"

              '***************************
              ' get acccount info and special identity data for use below
              '***************************
              Select Case pAuditData.sAction.ToUpper
                ' The action is upper-cased before matching, so lower-case audit actions are
                ' accepted here.
                Case "INSERT", "UPDATE"
                  dbCommand = mpDB.GetCommand(QueryGetCitationID)
                  dbCommand.Parameters.Add(mpDB.Param("@CitationID", pAuditData.iSourceTableID))
                  drReader = mpDB.GetDataReader(dbCommand)
                  If drReader.HasRows Then
                    While drReader.Read 'There should only ever be one value returned.
                      AddExportReportData(psReportType, drReader.GetInt32(0), String.Empty, _
                                          pAuditData.sAction, pAuditData.dCreateDate, "tblCitation|" & pAuditData.iAuditID.ToString)
                    End While
                  End If
                  mpDB.CloseDataReader(drReader, dbCommand)
                  dbCommand.Dispose()

                Case "DELETE"
                  'Do Nothing
              End Select

            Case "tblCaseCharge"

              '***************************
              ' Get the case data that we want to track.
              '***************************
              Select Case pAuditData.sAction.ToUpper
                Case "INSERT", "UPDATE"
                  ' Unlike citation and case-party changes, a charge change is queued only when
                  ' CheckIfContentExists accepts its new XML against the citation charge field
                  ' list; a DELETE never reaches this check.
                  If CheckIfContentExists(TCATCitationCaseChargeFields, pAuditData.sNewXml) Then
                    dbCommand = mpDB.GetCommand(QueryGetCitationIDByCaseCharge)
                    dbCommand.Parameters.Add(mpDB.Param("@CaseChargeID", pAuditData.iSourceTableID))
                    drReader = mpDB.GetDataReader(dbCommand)
                    If drReader.HasRows Then
                      While drReader.Read 'There should only ever be one value returned.
                        AddExportReportData(psReportType, drReader.GetInt32(0), String.Empty, _
                                            pAuditData.sAction, pAuditData.dCreateDate, "tblCaseCharge|" & pAuditData.iAuditID.ToString)
                      End While
                    End If
                    mpDB.CloseDataReader(drReader, dbCommand)
                    dbCommand.Dispose()
                  End If
                Case "DELETE"
                  'Do Nothing
              End Select

            Case "tblCaseParty"

              '***************************
              ' Get the case data that we want to track.
              '***************************
              Select Case pAuditData.sAction.ToUpper
                Case "INSERT", "UPDATE"
                  ' Case-party changes have no field gate, so any insert or update of a defendant
                  ' link queues its citations.
                  dbCommand = mpDB.GetCommand(QueryGetCitationIDByCaseParty)
                  dbCommand.Parameters.Add(mpDB.Param("@CasePartyID", pAuditData.iSourceTableID))
                  drReader = mpDB.GetDataReader(dbCommand)
                  If drReader.HasRows Then
                    While drReader.Read 'There should only ever be one value returned.
                      AddExportReportData(psReportType, drReader.GetInt32(0), String.Empty, _
                                          pAuditData.sAction, pAuditData.dCreateDate, "tblCaseParty|" & pAuditData.iAuditID.ToString)
                    End While
                  End If
                  mpDB.CloseDataReader(drReader, dbCommand)
                  dbCommand.Dispose()
                Case "DELETE"
                  'Do Nothing
              End Select

            ' Both party tables are handled together and tagged "tblParty|" when queued, whichever
            ' table the audit row came from.
            Case "tblParty", "tblPartyName"
              '***************************
              ' Get the case data that we want to track.
              '***************************
              Select Case pAuditData.sAction.ToUpper
                Case "INSERT", "UPDATE"
                  If CheckIfContentExists(TCATCitationPartyFields, pAuditData.sNewXml) Then
                    dbCommand = mpDB.GetCommand(QueryGetCitationIDByParty)
                    ' A tblParty audit row names the party in SourceTableID, while a tblPartyName
                    ' row names it in ParentTableID, so the parameter comes from a different field
                    ' for each table.
                    If pAuditData.sSourceTableName = "tblParty" Then
                      dbCommand.Parameters.Add(mpDB.Param("@PartyID", pAuditData.iSourceTableID))
                    Else
                      dbCommand.Parameters.Add(mpDB.Param("@PartyID", pAuditData.iParentTableID))
                    End If
                    drReader = mpDB.GetDataReader(dbCommand)
                    If drReader.HasRows Then
                      While drReader.Read 'There should only ever be one value returned.
                        AddExportReportData(psReportType, drReader.GetInt32(0), String.Empty, _
                                            pAuditData.sAction, pAuditData.dCreateDate, "tblParty|" & pAuditData.iAuditID.ToString)
                      End While
                    End If
                    mpDB.CloseDataReader(drReader, dbCommand)
                    dbCommand.Dispose()
                  End If
                Case "DELETE"
                  'Do Nothing
              End Select

            Case Else
              'nada
          End Select

        ' The disposition load query also returns case-party and party audit rows, but they fall
        ' to Case Else here, so only citation and charge changes queue disposition records.
        Case TCATSDispositionInterface
          'Virtualy every record will need an accompanying TCATSCitationInterface record to record the state of the record for which we are interested.
          Select Case pAuditData.sSourceTableName
            Case "tblCitation"

              '***************************
              ' get acccount info and special identity data for use below
              '***************************
              Select Case pAuditData.sAction.ToUpper
                Case "INSERT", "UPDATE"
                  dbCommand = mpDB.GetCommand(QueryGetCitationID)
                  dbCommand.Parameters.Add(mpDB.Param("@CitationID", pAuditData.iSourceTableID))
                  drReader = mpDB.GetDataReader(dbCommand)
                  If drReader.HasRows Then
                    While drReader.Read 'There should only ever be one value returned.
                      AddExportReportData(psReportType, drReader.GetInt32(0), String.Empty, _
                                          pAuditData.sAction, pAuditData.dCreateDate, "tblCitation|" & pAuditData.iAuditID.ToString)
                    End While
                  End If
                  mpDB.CloseDataReader(drReader, dbCommand)
                  dbCommand.Dispose()

                Case "DELETE"
                  'Do Nothing
              End Select

            Case "tblCaseCharge"

              '***************************
              ' Get the case data that we want to track.
              '***************************
              Select Case pAuditData.sAction.ToUpper
                Case "INSERT", "UPDATE"
                  ' Gated by the disposition charge list, which leaves out OffenseDate, so this
                  ' report is stricter about charge changes than the citation report.
                  If CheckIfContentExists(TCATDispositionCaseChargeFields, pAuditData.sNewXml) Then
                    dbCommand = mpDB.GetCommand(QueryGetCitationIDByCaseCharge)
                    dbCommand.Parameters.Add(mpDB.Param("@CaseChargeID", pAuditData.iSourceTableID))
                    drReader = mpDB.GetDataReader(dbCommand)
                    If drReader.HasRows Then
                      While drReader.Read 'There should only ever be one value returned.
                        AddExportReportData(psReportType, drReader.GetInt32(0), String.Empty, _
                                            pAuditData.sAction, pAuditData.dCreateDate, "tblCaseCharge|" & pAuditData.iAuditID.ToString)
                      End While
                    End If
                    mpDB.CloseDataReader(drReader, dbCommand)
                    dbCommand.Dispose()
                  End If
                Case "DELETE"
                  'Do Nothing
              End Select

            Case Else
              'nada
          End Select

        Case TCATSD6Interface
          'Virtualy every record will need an accompanying TCATSCitationInterface record to record the state of the record for which we are interested.
          Select Case pAuditData.sSourceTableName
            Case "tblCitation"

              '***************************
              ' get acccount info and special identity data for use below
              '***************************
              Select Case pAuditData.sAction.ToUpper
                Case "INSERT", "UPDATE"
                  dbCommand = mpDB.GetCommand(QueryGetCitationID)
                  dbCommand.Parameters.Add(mpDB.Param("@CitationID", pAuditData.iSourceTableID))
                  drReader = mpDB.GetDataReader(dbCommand)
                  If drReader.HasRows Then
                    While drReader.Read 'There should only ever be one value returned.
                      AddExportReportData(psReportType, drReader.GetInt32(0), String.Empty, _
                                          pAuditData.sAction, pAuditData.dCreateDate, "tblCitation|" & pAuditData.iAuditID.ToString)
                    End While
                  End If
                  mpDB.CloseDataReader(drReader, dbCommand)
                  dbCommand.Dispose()

                Case "DELETE"
                  'Do Nothing
              End Select

            Case "tblCaseCharge"

              '***************************
              ' Get the case data that we want to track.
              '***************************
              Select Case pAuditData.sAction.ToUpper
                Case "INSERT", "UPDATE"
                  ' The D6 branch gates charges with the citation field list, which includes
                  ' OffenseDate, rather than the disposition list.
                  If CheckIfContentExists(TCATCitationCaseChargeFields, pAuditData.sNewXml) Then
                    dbCommand = mpDB.GetCommand(QueryGetCitationIDByCaseCharge)
                    dbCommand.Parameters.Add(mpDB.Param("@CaseChargeID", pAuditData.iSourceTableID))
                    drReader = mpDB.GetDataReader(dbCommand)
                    If drReader.HasRows Then
                      While drReader.Read 'There should only ever be one value returned.
                        AddExportReportData(psReportType, drReader.GetInt32(0), String.Empty, _
                                            pAuditData.sAction, pAuditData.dCreateDate, "tblCaseCharge|" & pAuditData.iAuditID.ToString)
                      End While
                    End If
                    mpDB.CloseDataReader(drReader, dbCommand)
                    dbCommand.Dispose()
                  End If
                Case "DELETE"
                  'Do Nothing
              End Select
            Case "tblCaseParty"

              '***************************
              ' Get the case data that we want to track.
              '***************************
              Select Case pAuditData.sAction.ToUpper
                Case "INSERT", "UPDATE"
                  dbCommand = mpDB.GetCommand(QueryGetCitationIDByCaseParty)
                  dbCommand.Parameters.Add(mpDB.Param("@CasePartyID", pAuditData.iSourceTableID))
                  drReader = mpDB.GetDataReader(dbCommand)
                  If drReader.HasRows Then
                    While drReader.Read 'There should only ever be one value returned.
                      AddExportReportData(psReportType, drReader.GetInt32(0), String.Empty, _
                                          pAuditData.sAction, pAuditData.dCreateDate, "tblCaseParty|" & pAuditData.iAuditID.ToString)
                    End While
                  End If
                  mpDB.CloseDataReader(drReader, dbCommand)
                  dbCommand.Dispose()
                Case "DELETE"
                  'Do Nothing
              End Select

            Case "tblParty", "tblPartyName"
              '***************************
              ' Get the case data that we want to track.
              '***************************
              Select Case pAuditData.sAction.ToUpper
                Case "INSERT", "UPDATE"
                  ' Party changes for D6 are gated by the D6 party list, so a Gender change can
                  ' queue a D6 record but a race or height change cannot.
                  If CheckIfContentExists(TCATD6PartyFields, pAuditData.sNewXml) Then
                    dbCommand = mpDB.GetCommand(QueryGetCitationIDByParty)
                    If pAuditData.sSourceTableName = "tblParty" Then
                      dbCommand.Parameters.Add(mpDB.Param("@PartyID", pAuditData.iSourceTableID))
                    Else
                      dbCommand.Parameters.Add(mpDB.Param("@PartyID", pAuditData.iParentTableID))
                    End If
                    drReader = mpDB.GetDataReader(dbCommand)
                    If drReader.HasRows Then
                      While drReader.Read 'There should only ever be one value returned.
                        AddExportReportData(psReportType, drReader.GetInt32(0), String.Empty, _
                                            pAuditData.sAction, pAuditData.dCreateDate, "tblParty|" & pAuditData.iAuditID.ToString)
                      End While
                    End If
                    mpDB.CloseDataReader(drReader, dbCommand)
                    dbCommand.Dispose()
                  End If
                Case "DELETE"
                  'Do Nothing
              End Select
            ' Compliance rows are followed only for D6; they reach a citation through their case
            ' charge, and no field gate applies.
            Case "tblCaseCompliance"

              '***************************
              ' Get the case data that we want to track.
              '***************************
              Select Case pAuditData.sAction.ToUpper
                Case "INSERT", "UPDATE"
                  dbCommand = mpDB.GetCommand(QueryGetCitationIDByCaseCompliance)
                  dbCommand.Parameters.Add(mpDB.Param("@CaseComplianceID", pAuditData.iSourceTableID))
                  drReader = mpDB.GetDataReader(dbCommand)
                  If drReader.HasRows Then
                    While drReader.Read 'There should only ever be one value returned.
                      AddExportReportData(psReportType, drReader.GetInt32(0), String.Empty, _
                                          pAuditData.sAction, pAuditData.dCreateDate, "tblCaseCompliance|" & pAuditData.iAuditID.ToString)
                    End While
                  End If
                  mpDB.CloseDataReader(drReader, dbCommand)
                  dbCommand.Dispose()
                Case "DELETE"
                  'Do Nothing
              End Select
            Case Else
              'nada
          End Select

        Case Else
          'do nothing
      End Select
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Clears the duplicate-skip state used by ExportReportData, so the first row of a new pass is
  ''' not compared with the last row of an earlier one. Citation ID 0 with an empty action is the
  ''' cleared state.
  ''' </summary>
  Public Sub ResetLastValues()
    Try
      miLastExportKeyID = 0
      msLastAction = ""
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Builds the file name from the county code, agency code, run date as yyyyMMdd, a fixed
  ''' two-digit sequence 11, and up to three lower-case letters taken from the report type after its
  ''' first five characters. Example: "TCATSCitation" gives the suffix "cit" and "TCATSD6" gives
  ''' "d6", so a citation file is "23000", then the date, then "11cit". msFilePath is joined with no
  ''' separator, so it must already end with one; ".tcats" is appended.
  ''' </summary>
  Public Function FormatFileName(ByVal psReportType As String) As Boolean
    Dim liSequence As Integer
    Dim lsExportType As String = String.Empty
    Dim lsSourceSys As String = String.Empty
    Dim dbCommand As System.Data.Common.DbCommand = Nothing

    Try
      liSequence = 11
      ' Substring(5, Length - 5) needs a report type of at least five characters, or it throws;
      ' exactly five gives an empty suffix.
      lsSourceSys = psReportType.Substring(5, psReportType.Length - 5)
      If lsSourceSys.Length > 3 Then
        lsSourceSys = lsSourceSys.Substring(0, 3)
      End If

      msFileName = (TCATSCountyCode _
                           & TCATSAgencyCode _
                           & mdExportRunDate.ToString("yyyyMMdd") _
                           & liSequence.ToString("00") _
                           & lsSourceSys.ToLower)
      msFileNameFullPath = msFilePath & msFileName & ".tcats"
      Return True
    Catch ex As Exception
      Throw
    End Try
  End Function

End Class
