Imports FENRIZA.SharedRemoting
Imports System.Text.RegularExpressions
Imports System.Data.Common

''' <summary>
''' Builds the OBTS export. Audit rows in the date range are mapped to the case charges they
''' affect, and each queued charge is written as one fixed-width record ending in CRLF. Only
''' charges in courts of type CF, MO or MM, with a case or charge date in the range, are queued.
''' </summary>
Public Class cExportOBTS
    Inherits Business.cExport
    Private Const OBTSCountyCode As String = "03"

    ''' <summary>
    ''' Report type passed with every charge queued by ProcessExportReportData.
    ''' </summary>
    Private Const OBTSReport As String = "OBTS"

    Private Const QueryOBTSLoadExportReportData As String = _
        "SELECT AuditID,SourceTableName,SourceTableID,ParentTableName,ParentTableID,[Action],OldXml,NewXml,OBTS,CreateDate " & _
        "FROM tblAudit WHERE CreateDate >= @FromDate AND CreateDate < @ThruDate AND SourceTableName IN ('tblCase','tblCaseCharge','tblCaseParty','tblParty','tblPartyName','tblCaseProcessAction') AND OBTS = 1 ORDER BY CreateDate;"

    ''' <summary>
    ''' Each lookup maps one audited row to its case charges; AndCondition supplies the date
    ''' window and the court type filter.
    ''' </summary>
    Private Const QueryGetCaseChargeIDByCaseChargeID As String = _
        "SELECT cc.CaseChargeID FROM tblCaseCharge cc WITH (NOLOCK) " & _
        "INNER JOIN tblCase c WITH (NOLOCK) ON c.CaseID=cc.CaseID " & _
        "INNER JOIN tblCourtType ct WITH (NOLOCK) ON c.CourtTypeID=ct.CourtTypeID " & _
        "WHERE cc.CaseChargeID=@CaseChargeID "
    Private Const QueryGetCaseChargeIDByCaseID As String = _
        "SELECT cc.CaseChargeID FROM tblCaseCharge cc WITH (NOLOCK) " & _
        "INNER JOIN tblCase c WITH (NOLOCK) ON c.CaseID=cc.CaseID " & _
        "INNER JOIN tblCourtType ct WITH (NOLOCK) ON c.CourtTypeID=ct.CourtTypeID " & _
        "WHERE cc.CaseID=@CaseID "
    ''' <summary>
    ''' Defendant, attorney and judge links count, and only for active parties not merged into
    ''' another party.
    ''' </summary>
    Private Const QueryGetCaseChargeIDByCaseParty As String = _
        "SELECT cc.CaseChargeID FROM tblCaseCharge cc WITH (NOLOCK) " & _
        "INNER JOIN tblCase c WITH (NOLOCK) ON c.CaseID=cc.CaseID " & _
        "INNER JOIN tblCaseParty cp WITH (NOLOCK) ON c.CaseID=cp.CaseID " & _
        "INNER JOIN tblParty p WITH (NOLOCK) ON cp.PartyID=p.PartyID " & _
        "INNER JOIN tblCourtType ct WITH (NOLOCK) ON c.CourtTypeID=ct.CourtTypeID " & _
        "WHERE cp.CasePartyID=@CasePartyID AND cp.CasePartyType IN ('DEF','ATT','JDG') AND p.MergedToPartyID=0 AND p.Active=1 "
    ''' <summary>
    ''' Only defendant links count, and only for active, unmerged parties.
    ''' </summary>
    Private Const QueryGetCaseChargeIDByParty As String = _
        "SELECT cc.CaseChargeID FROM tblCaseCharge cc WITH (NOLOCK) " & _
        "INNER JOIN tblCase c WITH (NOLOCK) ON c.CaseID=cc.CaseID " & _
        "INNER JOIN tblCaseParty cp WITH (NOLOCK) ON c.CaseID=cp.CaseID " & _
        "INNER JOIN tblParty p WITH (NOLOCK) ON cp.PartyID=p.PartyID " & _
        "INNER JOIN tblCourtType ct WITH (NOLOCK) ON c.CourtTypeID=ct.CourtTypeID " & _
        "WHERE cp.PartyID=@PartyID AND cp.CasePartyType='DEF' AND p.MergedToPartyID=0 AND p.Active=1 "
    ''' <summary>
    ''' Process actions without an arrest date never yield a charge.
    ''' </summary>
    Private Const QueryGetCaseChargeIDByCaseProcessAction As String = _
        "SELECT cc.CaseChargeID FROM tblCaseCharge cc WITH (NOLOCK) " & _
        "INNER JOIN tblCase c WITH (NOLOCK) ON c.CaseID=cc.CaseID " & _
        "INNER JOIN tblCaseProcessAction cpa WITH (NOLOCK) ON cc.CaseProcessActionID=cpa.CaseProcessActionID " & _
        "INNER JOIN tblCourtType ct WITH (NOLOCK) ON c.CourtTypeID=ct.CourtTypeID " & _
        "WHERE cpa.CaseProcessActionID=@CaseProcessActionID AND cpa.ArrestDate IS NOT NULL "
    ''' <summary>
    ''' AND binds tighter than OR in SQL, so each pair of comparisons forms one half-open date
    ''' test without extra parentheses. The outer parentheses make the court type filter apply
    ''' to every alternative. A charge qualifies when any one of the eight dates falls in the
    ''' window.
    ''' </summary>
    Private Const AndCondition As String = _
        "AND (c.CaseOpenDate >= @FromDate AND c.CaseOpenDate < @ThruDate " & _
        "OR c.CaseCloseDate >= @FromDate AND c.CaseCloseDate < @ThruDate " & _
        "OR cc.ReOpenDate >= @FromDate AND cc.ReOpenDate < @ThruDate " & _
        "OR cc.ReOpenedChargeClosedDate >= @FromDate AND cc.ReOpenedChargeClosedDate < @ThruDate " & _
        "OR cc.ProsecutorFinalDecisionDate >= @FromDate AND cc.ProsecutorFinalDecisionDate < @ThruDate " & _
        "OR cc.CourtDecisionDate >= @FromDate AND cc.CourtDecisionDate < @ThruDate " & _
        "OR cc.CreateDate >= @FromDate AND cc.CreateDate < @ThruDate " & _
        "OR cc.ModifyDate >= @FromDate AND cc.ModifyDate < @ThruDate) " & _
        "AND ct.CourtType IN ('CF','MO','MM')"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal, ByVal psExportType As String, ByVal psFormatType As String, ByVal psFilePath As String, ByVal pdExportFromDate As Date, ByVal pdExportThruDate As Date)
        MyBase.New(pDB, pGlobal, psExportType, psFormatType, psFilePath, pdExportFromDate, pdExportThruDate)
    End Sub

    ''' <summary>
    ''' Turns one value into a field exactly piLen characters long. psPaddingDir is "R" to pad
    ''' on the right or "L" to pad on the left; psFormat, when given, is a .NET format string.
    ''' For example FormatField(42, 3, "L", "0") gives "042" and FormatField("AB", 4, "R", " ")
    ''' gives "AB  ".
    ''' </summary>
    Protected Shared Function FormatField(ByVal pItem As Object, ByVal piLen As Integer, Optional ByVal psPaddingDir As String = "", Optional ByVal psPaddingChar As String = " ", Optional ByVal psFormat As String = "") As String
        Dim sTemp As String = String.Empty
        Dim sFormatting As String = String.Empty
        Dim sPaddingDir As String = String.Empty
        Dim sPaddingChar As Char

        Try
            ' Length is used as a condition, so any non-empty psFormat is wrapped as
            ' "{0:format}" and applied through String.Format.
            If psFormat.Length Then
                sFormatting += "{0:" & psFormat & "}"
            End If
            sPaddingDir = psPaddingDir
            ' psPaddingChar must hold at least one character, because an empty string makes
            ' Chars(0) throw. Only the first character is used.
            sPaddingChar = psPaddingChar.Chars(0)

            ' Dispatch is on the exact runtime type name. DBNull, Int64, Double, Byte and
            ' every other unlisted type leave sTemp empty, so the field comes out as pure
            ' padding, for example six spaces for a null date. A Nothing item throws here
            ' because GetType cannot be called on it.
            Select Case pItem.GetType().ToString()
                Case "System.String"
                    If sFormatting.Length = 0 Then
                        sTemp = CType(pItem, String)
                    Else
                        ' String does not implement IFormattable, so a format such as "000000"
                        ' has no effect on a string value. The text passes through unchanged
                        ' and only padding and truncation apply.
                        sTemp = String.Format(sFormatting, CType(pItem, String))
                    End If
                    If sPaddingDir.Length = 0 Then
                        sPaddingDir = "R"
                    End If
                Case "System.DateTime"
                    If sFormatting.Length = 0 Then
                        ' Without a format, the date uses the current culture's full date and
                        ' time text, cut to piLen. With "MMddyy" it is always six characters:
                        ' month, day and two-digit year, each zero-filled.
                        sTemp = CType(pItem, Date).ToString()
                    Else
                        sTemp = String.Format(sFormatting, CType(pItem, Date))
                    End If
                    If sPaddingDir.Length = 0 Then
                        sPaddingDir = "R"
                    End If
                Case "System.Int16"
                    If sFormatting.Length = 0 Then
                        sTemp = CType(pItem, Int16).ToString()
                    Else
                        sTemp = String.Format(sFormatting, CType(pItem, Int16))
                    End If
                    If sPaddingDir.Length = 0 Then
                        sPaddingDir = "L"
                    End If
                Case "System.Int32"
                    If sFormatting.Length = 0 Then
                        sTemp = CType(pItem, Int32).ToString()
                    Else
                        sTemp = String.Format(sFormatting, CType(pItem, Int32))
                    End If
                    If sPaddingDir.Length = 0 Then
                        sPaddingDir = "L"
                    End If
                Case "System.Decimal"
                    If sFormatting.Length = 0 Then
                        sTemp = CType(pItem, Decimal).ToString()
                    Else
                        sTemp = String.Format(sFormatting, CType(pItem, Decimal))
                    End If
                    If sPaddingDir.Length = 0 Then
                        sPaddingDir = "L"
                    End If
                Case "System.Boolean"
                    If sFormatting.Length = 0 Then
                        ' Boolean also ignores format strings and prints "True" or "False",
                        ' which a one-character field cuts to "T" or "F".
                        sTemp = CType(pItem, Boolean).ToString()
                    Else
                        sTemp = String.Format(sFormatting, CType(pItem, Boolean))
                    End If
                    If sPaddingDir.Length = 0 Then
                        sPaddingDir = "L"
                    End If
            End Select
        Catch ex As Exception
            ' The Finally block still pads, but that result is discarded because the exception
            ' propagates.
            Throw
        Finally
            ' A direction other than "R" or "L" pads on the left, the same as "L". When no
            ' direction is passed, strings and dates default to right padding and numbers and
            ' Booleans to left; an unmatched type with no direction therefore pads left.
            Select Case sPaddingDir
                Case "R"
                    sTemp = sTemp.PadRight(piLen, sPaddingChar)
                Case "L"
                    sTemp = sTemp.PadLeft(piLen, sPaddingChar)
                Case Else
                    sTemp = sTemp.PadLeft(piLen, sPaddingChar)
            End Select

            ' Padding never shortens text, so overlong values are cut here and only the
            ' leftmost characters survive, even for left-padded numbers: FormatField(12345, 3,
            ' "L", "0") gives "123", not "345".
            If sTemp.Length > piLen Then
                sTemp = sTemp.Substring(0, piLen)
            End If
        End Try

        Return sTemp
    End Function

    ''' <summary>
    ''' Builds one fixed-width record from a detail row and leaves it in msRecord;
    ''' ExportReportData writes it right after this call. Columns are read by position, so the
    ''' detail query must return them in OBTSFields order. Every width here is fixed:
    ''' FormatField cuts a value that is too long on the right, so the record never widens.
    ''' </summary>
    Protected Function FormatOBTSRecord(ByVal prow As DataRow) As Boolean
        'Format OBTS data one row at a time
        Dim sbRecord As New System.Text.StringBuilder(770)
        Dim sTemp As String = String.Empty
        Dim sFormatting As String = String.Empty
        Dim sPaddingDir As String = String.Empty
        Dim sPaddingChar As Char

        Try
            'Fill the record
            sbRecord.Append(FormatField(prow.Item(0), 1, "R", " ")) '01::01-01::Blank:Space::This position must be filled with a space::R
            ' A blank OBTS number becomes ten 8s; any other value is zero-filled on the left
            ' to 10.
            If prow.Item(1).ToString.Trim.Length = 0 Then
                sbRecord.Append("8888888888") '02::02-11::OBTS Number:String:Nine-digit OBTS number beginning with OBTS County Code (see Appendix A) with leading zeros::L=0
            Else
                sbRecord.Append(FormatField(prow.Item(1), 10, "L", "0")) '02::02-11::OBTS Number:String:Nine-digit OBTS number beginning with OBTS County Code (see Appendix A) with leading zeros::L=0
            End If
            ' Column 3 is not written here; it goes into the trailer at the end of the record.
            sbRecord.Append(FormatField(prow.Item(2), 14, "R", " ")) '03::12-25::Case Number:String:Fourteen-digit Clerk of Court assigned case number (CCYT##MTL######) with leading zeros - 2-5 digits will contain the Court Code (see Appendix B)::R
            sbRecord.Append(FormatField(prow.Item(4), 3, "L", "0")) '05::30-32::Initial Sequence Number:Number:Three-digit sequential number reflecting the initial original court charge number (or alphabetic designator for the case) with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(5), 3, "L", "0")) '06::33-35::Number of Counts:Number:Three-digit number of charges/counts in case with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(6), 1, "R", " ")) '07::36-36::Court Designator:String:Single character court designation: Superior Court (S), State Circuit Court (Q), Municipal Court (M), County Court (C), Small Claims (H), Felony Traffic Infraction (F), State Misdemeanor Traffic Infraction (N), Small Claims (H), Juvenile Court (J), Traffic Court (X), or Select County's designation (T)::R
            sbRecord.Append(FormatField(prow.Item(7), 2, "L", "0")) '08::37-38::Disposition Contributor:Number:Two-digit state agency number (See Appendix D) with leading zeros::L=0
            ' Column 9 is used for the defendant name when present, otherwise column 8. The
            ' disposition name below falls back to column 8 the same way.
            If prow.Item(9).ToString.Trim.Length = 0 Then
                sbRecord.Append(FormatField(prow.Item(8).ToString, 30, "R", " ")) '09::39-68::Defendant Name:String:Combine in one of three formats:  Last Name,First Name,Middle Name; Last Name First Name;  Last Byte Trunc::R
            Else
                sbRecord.Append(FormatField(prow.Item(9).ToString, 30, "R", " ")) '09::39-68::Defendant Name:String:Combine in one of three formats:  Last Name,First Name,Middle Name; Last Name First Name;  Last Byte Trunc::R
            End If
            If prow.Item(10).ToString.Trim.Length = 0 Then
                sbRecord.Append(FormatField(prow.Item(8).ToString, 30, "R", " ")) '10::69-98::Disposition Name:String:Combine in one of three formats:  Last Name,First Name,Middle Name; Last Name First Name;  Last Byte Trunc::R
            Else
                sbRecord.Append(FormatField(prow.Item(10).ToString, 30, "R", " ")) '10::69-98::Disposition Name:String:Combine in one of three formats:  Last Name,First Name,Middle Name; Last Name First Name;  Last Byte Trunc::R
            End If
            sbRecord.Append(FormatField(prow.Item(11), 1, "R", " ")) '11::99-99::Gender:String:Single character gender code: Male (M), Female (F) see Appendix E::R
            sbRecord.Append(FormatField(prow.Item(12), 1, "R", " ")) '12::100-100::Race:String:Single character race code see Appendix F::R
            ' Gender "N" replaces DOB, citizenship, SSN, state ID, DOC number and FBI number
            ' with the all-8 not-known codes, whatever those columns hold.
            If prow.Item(11).ToString = "N" Then
                sbRecord.Append("888888") '13::101-106::DOB:Date:Date of birth format MMDDYY, 888888 if not known; 000000 if not avialable::R
            Else
                ' DBNull.ToString returns an empty string, so a null DOB takes this 000000
                ' branch and never reaches the date formatting.
                If prow.Item(13).ToString.Trim.Length = 0 Then
                    sbRecord.Append("000000") '13::101-106::DOB:Date:Date of birth format MMDDYY, 888888 if not known; 000000 if not avialable::R
                Else
                    sbRecord.Append(FormatField(prow.Item(13), 6, "R", " ", "MMddyy")) '13::101-106::DOB:Date:Date of birth format MMDDYY, 888888 if not known; 000000 if not avialable::R
                End If
            End If
            sbRecord.Append(FormatField(prow.Item(14), 2, "R", " ")) '14::107-108::Country of Birth:String:Two-digit characters of country codes (See Appendix K), 88 if not known/foreign country::R
            If prow.Item(11).ToString = "N" Then
                sbRecord.Append("8") '15::109-109::US Citizen:String:1= US Citizen; 2= Lawful Alien; 3= Citizen Unknown; 4=Not born in US; 8= Not Known::R
            Else
                If prow.Item(15).ToString.Trim.Length = 0 Then
                    sbRecord.Append("3")
                Else
                    sbRecord.Append(FormatField(prow.Item(15), 1, "L", "0")) '15::109-109::US Citizen:String:1= US Citizen; 2= Lawful Alien; 3= Citizen Unknown; 4=Not born in US; 8= Not Known::R
                End If
            End If
            If prow.Item(11).ToString = "N" Then
                sbRecord.Append("888888888") '16::110-118::SSN:Number:9-digit number as assigned by Social Security Administration with leading zeros::L=0
            Else
                If prow.Item(16).ToString.Trim.Length = 0 Then
                    sbRecord.Append("000000000") '16::110-118::SSN:Number:9-digit number as assigned by Social Security Administration with leading zeros::L=0
                Else
                    ' Dashes are removed before padding, so a formatted SSN still fits in 9
                    ' digits.
                    sbRecord.Append(FormatField(ReformatSSN(prow.Item(16).ToString), 9, "L", "0")) '16::110-118::SSN:Number:9-digit number as assigned by Social Security Administration with leading zeros::L=0
                End If
            End If
            ' Punctuation and spaces are stripped before the 12-character cut, so more of the
            ' number fits.
            sbRecord.Append(FormatField(ReformatArrestNumber(prow.Item(17).ToString), 12, "R", " ")) '17::119-130::Arresting Case Number:String:Used with Traffic Court Systems only-Up to 12 characters of numbers/letters assigned to the defendant by the arresting agency (whether traffic cases are sent electronically to the clerk)::R
            If prow.Item(11).ToString = "N" Then
                sbRecord.Append("88888888") '18::131-138::State ID Number:Number:8-digit number- TX Driver's license for traffic or guidestar for other cases with leading zeros::L=0
            Else
                sbRecord.Append(FormatField(prow.Item(18), 8, "L", "0")) '18::131-138::State ID Number:Number:8-digit number- TX Driver's license for traffic or guidestar for other cases with leading zeros::L=0
            End If
            If prow.Item(11).ToString = "N" Then
                sbRecord.Append("8888888") '19::139-145::DOC Number:String:Up to 7-digit number assigned by State Dept of Corrections (TDCJ Number) with leading zeros, Special characters may be used for some cases - See Appendix G::R
            Else
                sbRecord.Append(FormatField(prow.Item(19), 7, "R", " ")) '19::139-145::DOC Number:String:Up to 7-digit number assigned by State Dept of Corrections (TDCJ Number) with leading zeros, Special characters may be used for some cases - See Appendix G::R
            End If
            If prow.Item(11).ToString = "N" Then
                sbRecord.Append("888888888") '20::146-154::FBI Number:String:Up to 9 characters including prefix (Special characters may be used for some cases) - See Appendix H::R
            Else
                sbRecord.Append(FormatField(prow.Item(20), 9, "R", " ")) '20::146-154::FBI Number:String:Up to 9 characters including prefix (Special characters may be used for some cases) - See Appendix H::R
            End If
            ' A blank ORI becomes nine 8s rather than spaces.
            If prow.Item(21).ToString.Trim.Length = 0 Then
                sbRecord.Append("888888888") '21::155-163::ORI Number:String:Up to 9 characters (ORI for arresting agency or moving violation jursdiction) - When 9th character is 0-9 very first character of the county is populated with '1', otherwise it is populated with 0 (zero) - OBTS will rectify/populate as needed::R
            Else
                sbRecord.Append(FormatField(prow.Item(21), 9, "R", " ")) '21::155-163::ORI Number:String:Up to 9 characters (ORI for arresting agency or moving violation jursdiction) - When 9th character is 0-9 very first character of the county is populated with '1', otherwise it is populated with 0 (zero) - OBTS will rectify/populate as needed::R
            End If
            ' A null date arrives as DBNull, which FormatField renders as six spaces.
            sbRecord.Append(FormatField(prow.Item(22), 6, "R", " ", "MMddyy")) '22::160-165::Arrest Date:Date:Arrest/incident date (for criminal cases with charges) format MMDDYY::R
            sbRecord.Append(FormatField(prow.Item(23), 6, "R", " ", "MMddyy")) '23::166-171::Offense Date:Date:Offense date (required for INS) format MMDDYY::R
            sbRecord.Append(FormatField(prow.Item(24), 6, "R", " ", "MMddyy")) '24::172-177::Capias Date:Date:Date warrant issued format MMDDYY::R
            sbRecord.Append(FormatField(prow.Item(25), 6, "R", " ", "MMddyy")) '25::178-183::Rearrest Date:Date:Text data: format MMDDYY::R
            ' This eight-space filler is part of the fixed layout; changing its width shifts
            ' every later field.
            sbRecord.Append(Space(8)) '26::184-191::Blank:Space:Must be filled with spaces::R
            sbRecord.Append(FormatField(prow.Item(26), 1, "R", " ")) '27::190-190::Initial Charge Status:String:A=Active, I= Inactive, Indictment or Information, C=Child in Need of Supervision, B=Transfer to Another Court::R
            sbRecord.Append(FormatField(prow.Item(27), 10, "R", " ")) '28::191-200::Re-Arrest OBTS Number:String:A pre-printed ten-digit number (on pre-printed forms)::R
            sbRecord.Append(FormatField(prow.Item(28), 1, "R", " ")) '29::201-201::Initial Charge Level:String:F-Felony, M-Misdemeanor, I-Infraction (Traffic forms only), B=Blank (Traffic Only), DP-Designated Proceeding, CS-Civil Commitment - Sexual Predator, CM-Civil Commitment - Sexually Violent Predator, CV-Civil Violation (Non LRS Cases)::R
            sbRecord.Append(FormatField(prow.Item(29), 1, "R", " ")) '30::202-202::Initial Charge Degree:String:A=First, B-Second, C-Third, H-Felony Highest, J-Felony Lower, U-Unspecified Violation, 0-No Degree, Blank=Undetermined::R
            sbRecord.Append(FormatField(prow.Item(30), 1, "R", " ")) '31::203-203::Initial General Offender Character:String:P=Person, O=Property, D=Drug, T=Traffic, N=Non-Traffic::R
            ' For initial charge level C or L, the whole 11-character chapter, section and
            ' subsection area is filled with 8s or 9s, and statute columns 31 to 33 are not
            ' read.
            Select Case prow.Item(28).ToString
                Case "C"
                    sbRecord.Append("88888888888") '32::204-214::Initial Statute Chapter:Number:Three-number Chapter number that apply's to the arrest statute with leading zeros::L=0
                Case "L"
                    sbRecord.Append("99999999999") '32::204-214::Initial Statute Chapter:Number:Three-number Chapter number that apply's to the arrest statute with leading zeros::L=0
                Case Else
                    sbRecord.Append(FormatStatuteNumber(prow.Item(31), prow.Item(32), prow.Item(33))) '32::204-214::Initial Statute Chapter:Number:Three-number Chapter number that apply's to the arrest statute with leading zeros::L=0
            End Select
            sbRecord.Append(FormatField(prow.Item(34), 1, "R", " ")) '35::215-215::Initial Offense Activity:String:A=Attempt, S=Solicit, C=Conspire, Q=Accessory, B=Before, A=After, M=Multiple, C=Concurrent, O=Omitted (for consolidation), U=Subsequent Conviction, U=Unspecified (Initial Charge Status not I)::R
            sbRecord.Append(FormatField(prow.Item(35), 1, "R", " ")) '36::216-216::Initial Drug Type:String:N=Non-controlled substance, C=Controlled substance, U=Trafficking Unspecified, M=Misdemeanor less than 4 Grams, F=Felony::R
            sbRecord.Append(FormatField(prow.Item(36), 4, "L", "0")) '37::217-220::Initial Charge Code:Number:Four-digit charge code assigned by Office of Court Administration (OCA) with leading zeros. (guidelines available at www.ocatexas.gov)::L=0
            sbRecord.Append(FormatField(prow.Item(37), 2, "L", "0")) '38::221-222::Initial Charge Weapons:Number:Two-digit code from Weapons Code Table (Appendix I) with leading zeros, 88 if unknown::L=0
            sbRecord.Append(FormatField(prow.Item(38), 1, "R", " ")) '39::223-223::Initial Charge Range:String:S=Single value, C=Compound Value::R
            If prow.Item(39).ToString.Trim.Length = 0 Then
                sbRecord.Append("000000") '40::224-229::Initial Charge Amount:Number:6-digit numeric value specified by range (i.e. 9999.99, 0999 9999, 099999 99, 000555 77, 000000 05, etc.)::L=0
            Else
                ' For a numeric value, the "000000" format zero-fills to six digits, so 55
                ' becomes "000055". A fractional value is rounded to a whole number, and more
                ' than six digits are cut to the leftmost six.
                sbRecord.Append(FormatField(prow.Item(39), 6, "R", "0", "000000")) '40::224-229::Initial Charge Amount:Number:6-digit numeric value specified by range (i.e. 9999.99, 0999 9999, 099999 99, 000555 77, 000000 05, etc.)::L=0
            End If
            sbRecord.Append(FormatField(prow.Item(40), 1, "R", " ")) '41::230-230::Initial Charge Unit:String:D=Drug Quantity G=Gasoline A=Alcoholic Beverage (w/ Spirits), B=Alcoholic Bevrage (w/o Spirits), I=Intoxicant, O=Open Container, R=Replicas, W=Water scooters, T=Tobacco products, P=Passengers, V=Value of Property:: Blank if Initial Charge amount is 0 (zero)::R
            ' Descriptions are cleaned first and then cut to 46 characters.
            sbRecord.Append(FormatField(ReformatChargeDescription(prow.Item(41).ToString), 46, "R", " ")) '42::231-276::Initial Statute Description:String:English description of the offense applying to the arresting statute::R
            sbRecord.Append(FormatField(prow.Item(42), 6, "R", " ", "MMddyy")) '43::277-282::Bond Hearing Date:Date:First appearance for Magistrate (therefore an accused initial appearance before a plea has been entered) format MMDDYY::R
            sbRecord.Append(FormatField(prow.Item(43), 6, "R", " ", "MMddyy")) '44::283-288::Adversary Prelim Hearing Date:Date:Probable cause or bind-over hearing date format MMDDYY::R
            sbRecord.Append(Space(8)) '45::289-296::Blank:Space:Must be filled with Spaces::R
            sbRecord.Append(FormatField(prow.Item(44), 1, "R", " ")) '46::297-297::Prosecutor Charge Status:String:A=Active, I=Inactive, N-No Prosecutor Charge (File), Y=Hold (TRAFFIC ONLY), D=Deferred Adjudication, F-Formal Indictment/Information, C = Child in Need of Supervision (CINS), B-Transfer to another court/INS, G=Transfer to adult court from juvenile court, interstate transfers, T=Transfer to juvenile court from adult court, O=Other::R
            sbRecord.Append(FormatField(prow.Item(45), 1, "R", " ")) '47::298-298::Prosecutor Charge Level:String:F-Felony, M-Misdemeanor, I-Infraction (Traffic forms only), B=Blank (Traffic Only), DP-Designated Proceeding, CS-Civil Commitment - Sexual Predator, CM-Civil Commitment - Sexually Violent Predator, CV-Civil Violation (Non LRS Cases)::R
            sbRecord.Append(FormatField(prow.Item(46), 1, "R", " ")) '48::299-299::Prosecutor Charge Degree:String:A=First, B-Second, C-Third, H-Felony Highest, J-Felony Lower, U-Unspecified Violation, 0-No Degree, Blank=Undetermined::R
            sbRecord.Append(FormatField(prow.Item(47), 1, "R", " ")) '49::300-300::Offender General Character:String:P=Person, O=Property, D=Drug, T=Traffic, N=Not traffic::R
            ' Prosecutor charge level C or L fills the 11-character statute area with 8s or
            ' 9s, the same rule as the initial charge; the court charge below follows it too.
            Select Case prow.Item(45).ToString
                Case "C"
                    sbRecord.Append("88888888888") '50::301-311::Prosecutor Statute Chapter:Number:Three-number Chapter number that apply's to the prosecuted charge statute with leading zeros::L=0
                Case "L"
                    sbRecord.Append("99999999999") '50::301-311::Prosecutor Statute Chapter:Number:Three-number Chapter number that apply's to the prosecuted charge statute with leading zeros::L=0
                Case Else
                    sbRecord.Append(FormatStatuteNumber(prow.Item(48), prow.Item(49), prow.Item(50))) '50::301-311::Prosecutor Statute Chapter:Number:Three-number Chapter number that apply's to the prosecuted charge statute with leading zeros::L=0
            End Select
            sbRecord.Append(FormatField(prow.Item(51), 1, "R", " ")) '53::312-312::Prosecutor Offense Activity:String:A=Attempt, S=Solicit, C=Conspire, Q=Accessory, B=Before, A=After, M=Multiple, C=Concurrent, O=Omitted (for consolidation)::R
            sbRecord.Append(FormatField(prow.Item(52), 1, "R", " ")) '54::313-313::Prosecutor Drug Type:String:N=Non-controlled substance, C=Controlled substance, U=Trafficking Unspecified, M=Misdemeanor less than 4 Grams, F=Felony::R
            sbRecord.Append(FormatField(prow.Item(53), 4, "L", "0")) '55::314-317::Prosecutor Charge Code:Number:Four-digit charge code as assigned by Office of Court Administration (OCA) with leading zeros. (guidelines available at www.ocatexas.gov)::L=0
            sbRecord.Append(FormatField(prow.Item(54), 2, "L", "0")) '56::318-319::Prosecutor Charge Weapons:Number:Two-digit code from the Weapons Code Table (Appendix I) with leading zeros, 88 if unknown::L=0
            sbRecord.Append(FormatField(prow.Item(55), 1, "R", " ")) '57::320-320::Prosecutor Charge Range:String:S=Single value, C=Compound Value::R
            ' This check does not trim, so a null amount gives "000000" but a whitespace-only
            ' string is formatted instead.
            If prow.Item(56).ToString.Length = 0 Then
                sbRecord.Append("000000") '58::321-326::Prosecutor Charge Amount:Number:6-digit numeric value specified by range (i.e. 9999.99, 0999 9999, 099999 99, 000555 77, 000000 05)::L=0
            Else
                sbRecord.Append(FormatField(prow.Item(56), 6, "L", "0", "000000")) '58::321-326::Prosecutor Charge Amount:Number:6-digit numeric value specified by range (i.e. 9999.99, 0999 9999, 099999 99, 000555 77, 000000 05)::L=0
            End If
            sbRecord.Append(FormatField(prow.Item(57), 1, "R", " ")) '59::327-327::Prosecutor Charge Unit:String:D=Drug Quantity, G=Gasoline, A=Alcoholic Beverage (w/Spirits), B=Alcoholic Beverage (w/o Spirits), I=Intoxicant, O=Open Container, R=Replicas, W=Water scooters, T=Tobacco product, P=Passengers, V=Value of Property; Blank if Prosecutor Charge Amount is 0 (zero)::R
            sbRecord.Append(FormatField(ReformatChargeDescription(prow.Item(58).ToString), 46, "R", " ")) '60::328-373::Prosecutor Statute Description:String:English description of the offense applying to the prosecuted statute::R
            sbRecord.Append(FormatField(prow.Item(59), 6, "R", " ", "MMddyy")) '61::374-379::Prosecutor File Date:Date:Format MMDDYY::R
            sbRecord.Append(FormatField(prow.Item(60), 6, "R", " ", "MMddyy")) '62::380-385::Prosecutor Final Decision Date:Date:Format MMDDYY::R
            sbRecord.Append(FormatField(prow.Item(61), 1, "R", " ")) '63::386-386::Prosecutor Final Action Code:String:A=Plead Guilty Plea bargain, B=Nolle Presequi, C=Withdrawal of Charges by Victim, D=Dismissal, E=General Referral, F=Pled guilty - case in DPP court, G=Plead Not Guilty - referred to juvenile court, H=Complaint-Child in Need of Supervision, I=INS Referral, J=Stipulated Submission to Evidence, K=Transfer to Other County, L=Non-Suit, M=Guilty Plea, open punishment, N=Transfer to Diversion Programs, O=Other forms of final prosecution action, P=Indicates Child age 17 is charged as a Juvenile, Q=Pled Guilty in Truancy Violation, R=Allowed to Plea as a Minor to an Alcohol/Tobacco Offense, S=Bound Over from Another Court, Z=Any forms of Final Prosecution Action for Civil Prosecution Proceedings (i.e. designated proceedings, civil commitments (sexual predator and sexually violent predator) and civill violations (non-LRS cases))::R
            sbRecord.Append(FormatField(prow.Item(62), 1, "R", " ")) '64::387-387::Type of Counsel:String:B=Blank 9 (Blank = not applicable (i.e. waived), H-Court Appointed Attorney (Habeas corpus appeal), Q=Court Appointed Attorney (Still Represented), R=Court Appointed Attorney (Represented by a public defender), Y=Court Appointed Attorney (Represented by the court), 0 (zero)=Unknown::R
            sbRecord.Append(Space(8)) '65::388-395::Blank:Space:Must be filled with Spaces
            sbRecord.Append(FormatField(prow.Item(63), 1, "R", " ")) '66::396-396::Court Charge Status:String:A=Active, I=Inactive, N-No Prosecutor Charge (File), Y=Hold (TRAFFIC ONLY), D=Deferred Adjudication, F-Formal Indictment/Information, C = Child in Need of Supervision (CINS), B-Transfer to another court/INS, G=Transfer to adult court from juvenile court, interstate transfers, T=Transfer to juvenile court from adult court, O=Other::R
            sbRecord.Append(FormatField(prow.Item(64), 1, "R", " ")) '67::397-397::Court Charge Level:String:F-Felony, M-Misdemeanor, I-Infraction (Traffic forms only), B=Blank (Traffic Only), DP-Designated Proceeding, CS-Civil Commitment - Sexual Predator, CM-Civil Commitment - Sexually Violent Predator, CV-Civil Violation (Non LRS Cases)::R
            sbRecord.Append(FormatField(prow.Item(65), 1, "R", " ")) '68::398-398::Court Charge Degree:String:A=First, B-Second, C-Third, H-Felony Highest, J-Felony Lower, U-Unspecified Violation, 0-No Degree, Blank=Undetermined::R
            sbRecord.Append(FormatField(prow.Item(66), 1, "R", " ")) '69::399-399::General Offender Character:String:P=Person, O=Property, D=Drug, T=Traffic, N=Not traffic::R
            Select Case prow.Item(64).ToString
                Case "C"
                    sbRecord.Append("88888888888") '70::400-410::Court Statute Chapter:Number:Three-number Chapter number that apply's to the court charge Statute with leading zeros::L=0
                Case "L"
                    sbRecord.Append("99999999999") '70::400-410::Court Statute Chapter:Number:Three-number Chapter number that apply's to the court charge Statute with leading zeros::L=0
                Case Else
                    sbRecord.Append(FormatStatuteNumber(prow.Item(67), prow.Item(68), prow.Item(69))) '70::400-410::Court Statute Chapter:Number:Three-number Chapter number that apply's to the court charge Statute with leading zeros::L=0
            End Select
            sbRecord.Append(FormatField(prow.Item(70), 1, "R", " ")) '73::411-411::Court Offense Activity:String:A=Attempt, S=Solicit, C=Conspire, Q=Accessory, B=Before, A=After, M=Multiple, C=Concurrent, O=Omitted (for consolidation), U=Subsequent Conviction::R
            sbRecord.Append(FormatField(prow.Item(71), 1, "R", " ")) '74::412-412::Court Drug Type:String:N=Non-controlled substance, C=Controlled substance, U=Trafficking Unspecified, M=Misdemeanor less than 4 Grams, F=Felony::R
            sbRecord.Append(FormatField(prow.Item(72), 4, "L", "0")) '75::413-416::Court Charge Code:Number:Four-digit charge code as assigned by Office of Court Administration (OCA) with leading zeros. (guidelines available at www.ocatexas.gov)::L=0
            sbRecord.Append(FormatField(prow.Item(73), 2, "L", "0")) '76::417-418::Court Charge Weapons:String:Two-digit code from Weapons Code Table (Appendix I) with leading zeros, 88 Unknown::L=0
            sbRecord.Append(FormatField(prow.Item(74), 1, "R", " ")) '77::419-419::Court Charge Range:String:S=Single Value, C=Compound Value::R
            If prow.Item(75).ToString.Length = 0 Then
                sbRecord.Append("000000") '78::420-425::Court Charge Amount:Number:6-digit numeric value specific by range (i.e. 9999.99, 0999 9999, 099999 99, 000555 77, 000000 05)::L=0
            Else
                sbRecord.Append(FormatField(prow.Item(75), 6, "L", "0", "000000")) '78::420-425::Court Charge Amount:Number:6-digit numeric value specific by range (i.e. 9999.99, 0999 9999, 099999 99, 000555 77, 000000 05)::L=0
            End If
            sbRecord.Append(FormatField(prow.Item(76), 1, "R", " ")) '78::426-426::Court Charge Unit:String:D=Drug Quantity, G=Gasoline, A=Alcoholic Beverage (w/Spirits), B=Alcoholic Beverage (w/o Spirits), I=Intoxicant, O=Open Container, R=Replicas, W=Water scooters, T=Tobacco product, P=Passenger, V=Value of Property; Blank if Court Charge Appount is 0 (zero)::R
            sbRecord.Append(FormatField(ReformatChargeDescription(prow.Item(77).ToString), 46, "R", " ")) '80::427-472::Court Statute Description:String:English description of the offense applying to the court statute::R
            sbRecord.Append(FormatField(prow.Item(78), 6, "R", " ", "MMddyy")) '81::473-478::Court Decision Date:Date:Format MMDDYY::R
            sbRecord.Append(FormatField(prow.Item(79), 1, "R", " ")) '82::479-479::Court Action Taken:String:A=Total Restitution, B=Repayment, C=Reconciliation, D=Community control/Bed drop, E=Acquitted, F=Judgement Entered, G=Nolo Contendre Plea, H=Deferred Adjudication, I=Pled Guilty, J=Pled Not Guilty, K=Change of Plea to Not Guilty, M=Bound Over, N=Guilty Plea, judge only, O=Referral Order, P=Plea Rejected Find Guilty and Refer to Juvenile System, Q=Consent Decree, R=Referred to Treatment Alternative to Incarceration Program (TAIP), S=Parole Reinstated, T=Referral to County Driving Safety Course, U=Non Conviction Dispositions, V=INS Conviction, W=Taken under Advisement, X=Rule 11, Y=Forfeited, Z=Any forms of Final Prosecuting Action for Civil Prosecution Proceedings (i.e. designated proceedings, civil commitments (sexual predator and sexually violent predator) and civil violations (non-LRS cases))::R
            ' ToString turns a null name into an empty string, so the field becomes 30 spaces.
            sbRecord.Append(FormatField(prow.Item(80).ToString, 30, "R", " ")) '83::480-509::Defendant Attorney Name:String:Up to 30 characters indicating the name of the attorney representing the defendant, in one of the two formats:  Last Name, First Name, Middle Name;  Last Name First Name::R
            sbRecord.Append(FormatField(prow.Item(81).ToString, 30, "R", " ")) '84::510-539::Plaintiff Attorney Name:String:Up to 30 characters indicating the name of the attorney representing the state (plaintiff), in one of the two formats:  Last Name, First Name, Middle Name;  Last Name First Name::R
            sbRecord.Append(FormatField(prow.Item(82), 1, "R", " ")) '85::540-540::Type of Trial:String:J=Jury, B=Judge, Non-traffic court charges are entirely in Texas jury trial-Traffic court cases may be bench trial or Justice or Municipal Court of Record (JOR/MOR) appeal trial. Used only when there is no disposition date for the case charge or when an appeal trial depeing on state::R
            sbRecord.Append(FormatField(prow.Item(83), 1, "L", "0")) '86::541-541::capital PunishmentFinal Plea:Number:1 = yes (imposed), 0 = no (lower punishment imposed)::L=0
            sbRecord.Append(Space(8)) '87::542-549::Blank:Space:Must be filled with Spaces::R
            sbRecord.Append(FormatField(prow.Item(84), 6, "R", " ", "MMddyy")) '88::550-555::Sentence Imposed Date:Date:Format MMDDYY::R
            sbRecord.Append(FormatField(prow.Item(85), 6, "R", " ", "MMddyy")) '89::556-561:Sentence Effective Date:Date:Format MMDDYY::R
            sbRecord.Append(FormatField(prow.Item(86).ToString, 30, "R", " ")) '90::562-591::Judge Name:String:Up to 30 characters indicating the name of the judge imposing the sentence, in any of the other formats:  Last Name, First Name, Middle Name;  Last Name First Name::R
            ' Jurisdiction retained is a four-character year, zero-filled on the left.
            sbRecord.Append(FormatField(prow.Item(87), 4, "L", "0")) '91::592-595::Jurisdiction Retained:Date:Format CCYY::L=0
            sbRecord.Append(FormatField(prow.Item(88), 1, "R", " ")) '92::596-596::Sentence Status:String:A=Active, I=Inactive (consecutive, shock probation, judicial review), L=Shock Probation, J=Judicial Review, K=Re-offense (resentenced), N=Not to be Exported (initial), S=Suspension of Sentence, Z=Any forms of Final Prosecuting Action for Civil Prosecution Precedings (i.e. designated proceedings, civil commitments (sexual predator and sexually violent predator) and civil violations (non-LRS cases))::R
            sbRecord.Append(FormatField(prow.Item(89), 17, "R", " ")) '93::597-613::Court Docket Number:String:17 Max Docket number format assigned by the clerk with the path specified by OBTS Reporting Instructions (dates in the form of CCYYMMDD will be allowed following the OCA Case number)::R
            ' Terms are not capped: 1000 years in this 3-digit field is cut to its leftmost
            ' digits, "100".
            sbRecord.Append(FormatField(prow.Item(90), 3, "L", "0")) '94::614-616:min Confinement Imposed Years:Number:Three-digit number of years with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(91), 2, "L", "0")) '95::617-618::min Confinement Imposed Months:Number:Two-digit number of months with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(92), 2, "L", "0")) '96::619-620::min Confinement Imposed Days:Number:Two-digit number of days with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(93), 3, "L", "0")) '97::621-623::max Confinement Imposed Years:Number:Three-digit number of years with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(94), 2, "L", "0")) '98::624-625::max Confinement Imposed Months:Number:Two-digit number of months with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(95), 2, "L", "0")) '99::626-627::max Confinement Imposed Days:Number:Two-digit number of days with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(96), 1, "R", " ")) '100::628-628::Confinement Type Code:String:F=Fed (Texas assumes fines will not go to a prison), S=State::R
            sbRecord.Append(FormatField(prow.Item(97), 2, "L", "0")) '101::629-630::Confinement Suspended Years:Number:Two-digit number of years suspended, with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(98), 2, "L", "0")) '102::631-632::Confinement Suspended Months:Number:Two-digit number of months with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(99), 2, "L", "0")) '103::633-634::Confinement Suspended Days:Number:Two-digit number of days with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(100), 4, "L", "0")) '104::635-638::Credit Time Served Hours:Number:Four-digit number of hours for time served toward the offense with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(101), 3, "L", "0")) '105::639-641::Probation Length Years:Number:Two-digit number of years with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(102), 2, "L", "0")) '106::642-643::Probation Length Months:Number:Two-digit number of months with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(103), 2, "L", "0")) '107::644-645::Probation Length Days:Number:Two-digit number of days with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(104), 2, "L", "0")) '108::646-647::Community Control Years:Number:Two-digit number of years with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(105), 2, "L", "0")) '109::648-649::Community Control Months:Number:Two-digit number of months with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(106), 2, "L", "0")) '110::650-651::Community Control Days:Number:Two-digit number of days with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(107), 2, "L", "0")) '111::652-653::License Suspended Years:Number:Two-digit number of years the license is suspended with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(108), 2, "L", "0")) '112::654-655::License Suspended Months:Number:Two-digit number of months the license is suspended with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(109), 2, "L", "0")) '113::656-657::License Suspended Days:Number:Two-digit number of days the license is suspended with leading zeros::L=0
            ' Money fields use "#####0.00" with spaces padded on the left, so 1234.5 gives "
            ' 1234.50". A value of 1,000,000 or more formats to ten characters and loses its
            ' last digit: "1000000.00" becomes "1000000.0".
            sbRecord.Append(FormatField(prow.Item(110), 9, "L", " ", "#####0.00")) '114::658-666::Fine Amount:Number:Two-digit number of days the license is suspended with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(111), 9, "L", " ", "#####0.00")) '115::667-675::Court Cost Amount:Number:Nine-digit dollar amount of fine with leading zeros (i.e. 0001234.56)::L=0
            sbRecord.Append(FormatField(prow.Item(112), 9, "L", " ", "#####0.00")) '116::676-684::Restitution Amount:Number:Nine-digit dollar amount of restitution - (taxpayer pays up to maximum amount and therefore is not itemized like the fine and court cost)::L=0
            sbRecord.Append(FormatField(prow.Item(113), 1, "R", " ")) '117::685-685::Sentence Provision #1:String:B=Boot Camp, D=Drug Treatment, E=Early Parole, P=Alcohol/Drug Practice (Non-judicial commitment to Texas Youth Comission-PDP), S=Work Release, T=Sex Offender Program, Z=Any Forms of Final Prosecuting Action for Civil Prosecution Proceedings (Civil Commitments, Designated Proceedings, Civil Violations::R
            sbRecord.Append(FormatField(prow.Item(114), 1, "R", " ")) '118::686-686::Sentence Provision #2:String:B=Boot Camp, D=Drug Treatment, E=Early Parole, P=Alcohol/Drug Practice (Non-judicial commitment to Texas Youth Comission-PDP), S=Work Release, T=Sex Offender Program, Z=Any Forms of Final Prosecuting Action for Civil Prosecution Proceedings (Civil Commitments, Designated Proceedings, Civil Violations::R
            sbRecord.Append(FormatField(prow.Item(115), 1, "R", " ")) '119::687-687::Sentence Provision #3:String:(See Above)::R
            sbRecord.Append(FormatField(prow.Item(116), 1, "R", " ")) '120::688-688::Sentence Provision #4:String:(See Above)
            sbRecord.Append(FormatField(prow.Item(117), 1, "R", " ")) '121::689-689::Sentence Provision #5:String:(See Above)::R
            sbRecord.Append(FormatField(prow.Item(118), 1, "R", " ")) '122::690-690::Special Sentence Provision #1:String:H=HIV Testing, K=Child in Need of Supervision, M=Compulsive Gambling Treatment, P=Sex Offender - Mandatory Mental Illness as Determined by TX Penal Code - Chapter 46.13, S=Childs Safety Program (referred by Court, sentence provision), T=Treatment (referred by Court for residential treatment program for drugs/alcohol/mental illness, sentence provision), V=Victim Restitution (Victim Restitution Program), Z=Any forms of Final Prosecuting Action for Civil Prosecution Proceedings (Civil Commitments, Designated Proceeding, Civil Violations::R
            sbRecord.Append(FormatField(prow.Item(119), 1, "R", " ")) '123::691-691::Special Sentence Provision #2:String:(See Above)::R
            sbRecord.Append(FormatField(prow.Item(120), 1, "R", " ")) '124::692-692::Special Sentence Provision #3:String:(See Above)::R
            sbRecord.Append(FormatField(prow.Item(121), 1, "R", " ")) '126::694-694::Special Sentence Provision #4:String:(See Above)::R
            sbRecord.Append(FormatField(prow.Item(122), 1, "R", " ")) '127::695-695::Special Sentence Provision #5:String:(See Above)::R
            sbRecord.Append(FormatField(prow.Item(123), 1, "R", " ")) '128::696-696::Special Sentence Provision #6:String:(See Above)::R
            sbRecord.Append(FormatField(prow.Item(124), 1, "R", " ")) '129::697-697::Special Sentence Provision #7:String:(See Above)::R
            sbRecord.Append(FormatField(prow.Item(125), 3, "L", "0")) '130::698-700::Drug Trafficking Term Years:Number:Three-digit number of years with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(126), 2, "L", "0")) '131::701-702::Drug Trafficking Term Months:Number:Two-digit number of months with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(127), 2, "L", "0")) '132::703-704::Drug Trafficking Term Days:Number:Two-digit number of days with leading zeros::L=0
            ' The "00" format zero-fills numbers to two digits: 5 gives "05", while 123 gives
            ' "123", which is then cut to "12".
            sbRecord.Append(FormatField(prow.Item(128), 2, "L", "0", "00")) '133::705-706::Cost of Supervision Rate:Number:Two-digit number of days with leading zeros::L=0
            sbRecord.Append(FormatField(prow.Item(129), 2, "L", "0")) '134::707-708::County of Supervision:Number:Two-digit County number under which the TDC/TYC/Interstate Compact/TX Board of Parole has contracted for the supervision of a convicted offender (See Reporting Instructions Appendix for County codes, Foreign Country, and State codes)::L=0
            sbRecord.Append(Space(8)) '135::709-716::Blank:Space:Must be filled with blank spaces::R
            ' A blank reopen date, like the closed and appeal dates below, is sent as 888888;
            ' other blank date fields come out as six spaces.
            If prow.Item(130).ToString.Trim.Length = 0 Then
                sbRecord.Append("888888") '136::717-722::Re Open Date:Date:Format MMDDYY or 0000000::R
            Else
                sbRecord.Append(FormatField(prow.Item(130), 6, "R", " ", "MMddyy")) '136::717-722::Re Open Date:Date:Format MMDDYY or 0000000::R
            End If
            ' A blank reopen reason defaults to "N".
            If prow.Item(131).ToString.Trim.Length = 0 Then
                sbRecord.Append("N") '137::723-723::Re Open Reasone:String:M=Motion or Pardon, A=Appeal by Defendant, V=Reversal from Higher Court, S=Sell, N=Not Reopne - Original Code::R
            Else
                sbRecord.Append(FormatField(prow.Item(131), 1, "R", " ")) '137::723-723::Re Open Reasone:String:M=Motion or Pardon, A=Appeal by Defendant, V=Reversal from Higher Court, S=Sell, N=Not Reopne - Original Code::R
            End If
            If prow.Item(132).ToString.Trim.Length = 0 Then
                sbRecord.Append("888888") '138::724-729::Re Open ChargeclosedDate:Date:Format MMDDYY or 0000000::R
            Else
                sbRecord.Append(FormatField(prow.Item(132), 6, "R", " ", "MMddyy")) '138::724-729::Re Open ChargeclosedDate:Date:Format MMDDYY or 0000000::R
            End If
            If prow.Item(133).ToString.Trim.Length = 0 Then
                sbRecord.Append("888888") '139::730-735::Appeal Date:Date:Format MMDDYY or 000000::R
            Else
                sbRecord.Append(FormatField(prow.Item(133), 6, "R", " ", "MMddyy")) '139::730-735::Appeal Date:Date:Format MMDDYY or 000000::R
            End If
            ' Fixed trailer: 14 spaces, then the 20-character value from column 3, which is
            ' skipped in the normal field order, then CRLF.
            sbRecord.Append(Space(14)) 'Blank:Space:Must be filled with blank spaces.
            sbRecord.Append(FormatField(prow.Item(3), 20, "R", " ")) 'OCA Case Number::R
            sbRecord.Append(vbCrLf)
            msRecord = sbRecord.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes the record for the current row of the queued export reader, skipping adjacent
    ''' repeats of the same charge. It returns True whenever no exception is raised.
    ''' </summary>
    Public Overloads Function ExportReportData() As Boolean
        Dim sAction As String
        Dim iCaseChargeID As Int64

        Try
            ' Ordinals 5 and 3 of the queued export reader are read as the action and the case
            ' charge ID. GetInt32 requires that column to be a 32-bit integer, even though the
            ' value is held in an Int64 here.
            sAction = drExportReportData.GetString(5)
            iCaseChargeID = drExportReportData.GetInt32(3)

            ' Only the previous key and action are remembered, so a repeat is skipped only
            ' when it directly follows the same charge. A charge that reappears after other
            ' charges is exported again.
            If iCaseChargeID = miLastExportKeyID And sAction = msLastAction Then
                Return True
            ElseIf iCaseChargeID = miLastExportKeyID Then
                ' An UPDATE right after an INSERT of the same charge is not written again, but
                ' the remembered action becomes UPDATE, so further adjacent UPDATE rows for
                ' that charge are skipped too. Any other change of action for the same charge,
                ' such as INSERT after UPDATE, falls through and writes a second record.
                If sAction = "UPDATE" And msLastAction = "INSERT" Then
                    msLastAction = sAction
                    Return True
                End If
            End If

            ' tQuery's text must take @CaseChargeID and return its columns in OBTSFields
            ' order, since FormatOBTSRecord reads them by position.
            cmQuery = mpDB.GetCommand(tQuery.QueryText)
            cmQuery.Parameters.Add(mpDB.Param("@CaseChargeID", iCaseChargeID))
            dtExportReport = mpDB.ExecuteDataSet(cmQuery).Tables(0)

            ' When there is no detail row, nothing is written and the call still reports
            ' success.
            If dtExportReport.Rows.Count = 0 Then
                Return True
            End If

            ' Only the first row is formatted; any further rows for the same charge are
            ' ignored.
            row = dtExportReport.Rows.Item(0) 'only a single row should be found.

            Call FormatOBTSRecord(row)
            Call WriteRecord()
            ' The key and action are remembered only after a record is written. When the
            ' detail query returns no row, the next entry for that charge is queried again.
            miLastExportKeyID = iCaseChargeID
            msLastAction = sAction
            Return True
        Catch ex As Exception
            Throw
        Finally
            cmQuery.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Reads the flagged audit rows in the range and processes each one in CreateDate order. It
    ''' returns True once every row is handled, and errors propagate to the caller.
    ''' </summary>
    Public Overloads Function LoadExportReportData(ByVal psReportType As String) As Boolean
        Dim cmQuery As DbCommand = Nothing
        Dim drExportData As DbDataReader = Nothing
        Dim pAuditData As mAuditDataStructure = Nothing

        Try
            cmQuery = mpDB.GetCommand(QueryOBTSLoadExportReportData)

            ' .Date drops any time of day, so the window always starts at midnight of the from
            ' date.
            cmQuery.Parameters.Add(mpDB.Param("@FromDate", mdExportFromDate.Date.ToShortDateString))
            ' ThruDate is moved one day forward and every query compares with "<", so the
            ' whole last day is included. A range from day 1 to day 31 of a month selects
            ' times from midnight on day 1 up to, but not including, midnight starting the
            ' next month.
            cmQuery.Parameters.Add(mpDB.Param("@ThruDate", mdExportThruDate.Date.AddDays(1).ToShortDateString))

            drExportData = mpDB.GetDataReader(cmQuery)

            If drExportData.HasRows Then
                ' Each audit row is expanded into charge IDs immediately, while this reader is
                ' still open, because ProcessExportReportData runs its own query for every
                ' row.
                Do While drExportData.Read
                    pAuditData = ParseAuditData(drExportData)

                    Call ProcessExportReportData(psReportType, pAuditData)
                Loop
            End If

            Return True
        Catch ex As Exception
            Throw
        Finally
            If drExportData IsNot Nothing Then
                mpDB.CloseDataReader(drExportData, cmQuery)
            End If
            If cmQuery IsNot Nothing Then
                cmQuery.Dispose()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Maps one audit row to the charges it affects and queues each one. INSERT and UPDATE are
    ''' handled; DELETE and any other action queue nothing. A charge is queued only if it passes
    ''' the same date window and court type filter as AndCondition.
    ''' </summary>
    Protected Overrides Sub ProcessExportReportData(ByVal psReportType As String, ByVal pAuditData As Business.cExport.mAuditDataStructure)
        Dim cmQuery As DbCommand = Nothing
        Dim dtQuery As DataTable = Nothing
        Dim drQuery As DbDataReader = Nothing

        Try
            Select Case pAuditData.sSourceTableName
                Case "tblCase"
                    'Look for case open and close dates in range
                    Select Case pAuditData.sAction.ToUpper
                        Case "INSERT", "UPDATE"
                            ' This is the case lookup joined with the AndCondition filter. One
                            ' case can yield several charges, and each one is queued
                            ' separately.
                            cmQuery = mpDB.GetCommand(("SELECT cc.CaseChargeID FROM tblCaseCharge cc WITH (NOLOCK) " & _
                                                       "INNER JOIN tblCase c WITH (NOLOCK) ON c.CaseID=cc.CaseID " & _
                                                       "INNER JOIN tblCourtType ct WITH (NOLOCK) ON c.CourtTypeID=ct.CourtTypeID " & _
                                                       "WHERE cc.CaseID=@CaseID " & _
                                                       "AND (c.CaseOpenDate >= @FromDate AND c.CaseOpenDate < @ThruDate " & _
                                                       "OR c.CaseCloseDate >= @FromDate AND c.CaseCloseDate < @ThruDate " & _
                                                       "OR cc.ReOpenDate >= @FromDate AND cc.ReOpenDate < @ThruDate " & _
                                                       "OR cc.ReOpenedChargeClosedDate >= @FromDate AND cc.ReOpenedChargeClosedDate < @ThruDate " & _
                                                       "OR cc.ProsecutorFinalDecisionDate >= @FromDate AND cc.ProsecutorFinalDecisionDate < @ThruDate " & _
                                                       "OR cc.CourtDecisionDate >= @FromDate AND cc.CourtDecisionDate < @ThruDate " & _
                                                       "OR cc.CreateDate >= @FromDate AND cc.CreateDate < @ThruDate " & _
                                                       "OR cc.ModifyDate >= @FromDate AND cc.ModifyDate < @ThruDate) " & _
                                                       "AND ct.CourtType IN ('CF','MO','MM')"))

                            ' For tblCase audits the source row is the case, so its ID is the
                            ' case ID.
                            cmQuery.Parameters.Add(mpDB.Param("@CaseID", pAuditData.iSourceTableID))
                            cmQuery.Parameters.Add(mpDB.Param("@FromDate", mdExportFromDate.Date.ToShortDateString))
                            cmQuery.Parameters.Add(mpDB.Param("@ThruDate", mdExportThruDate.Date.AddDays(1).ToShortDateString))

                            drQuery = mpDB.GetDataReader(cmQuery)

                            If drQuery.HasRows Then
                                Do While drQuery.Read()
                                    ' The last argument joins the source label and the audit
                                    ' ID with "|", for example "tblCase|1234" for audit 1234.
                                    Call AddExportReportData(OBTSReport, drQuery.GetInt32(0), String.Empty, pAuditData.sAction, pAuditData.dCreateDate, "tblCase|" & pAuditData.iAuditID.ToString)
                                Loop
                            End If

                            mpDB.CloseDataReader(drQuery, cmQuery)
                            cmQuery.Dispose()
                        ' Delete audits queue nothing for this table.
                        Case "DELETE"
                            'Not currently handled; any CaseCharges on the Case should have been Updated or Deleted making them eligible for export.
                        Case Else
                    End Select
                Case "tblCaseCharge"
                    'Look for case charge open and close dates in range
                    Select Case pAuditData.sAction.ToUpper
                        Case "INSERT", "UPDATE"
                            cmQuery = mpDB.GetCommand(("SELECT cc.CaseChargeID FROM tblCaseCharge cc WITH (NOLOCK) " & _
                                                       "INNER JOIN tblCase c WITH (NOLOCK) ON c.CaseID=cc.CaseID " & _
                                                       "INNER JOIN tblCourtType ct WITH (NOLOCK) ON c.CourtTypeID=ct.CourtTypeID " & _
                                                       "WHERE cc.CaseChargeID=@CaseChargeID " & _
                                                       "AND (c.CaseOpenDate >= @FromDate AND c.CaseOpenDate < @ThruDate " & _
                                                       "OR c.CaseCloseDate >= @FromDate AND c.CaseCloseDate < @ThruDate " & _
                                                       "OR cc.ReOpenDate >= @FromDate AND cc.ReOpenDate < @ThruDate " & _
                                                       "OR cc.ReOpenedChargeClosedDate >= @FromDate AND cc.ReOpenedChargeClosedDate < @ThruDate " & _
                                                       "OR cc.ProsecutorFinalDecisionDate >= @FromDate AND cc.ProsecutorFinalDecisionDate < @ThruDate " & _
                                                       "OR cc.CourtDecisionDate >= @FromDate AND cc.CourtDecisionDate < @ThruDate " & _
                                                       "OR cc.CreateDate >= @FromDate AND cc.CreateDate < @ThruDate " & _
                                                       "OR cc.ModifyDate >= @FromDate AND cc.ModifyDate < @ThruDate) " & _
                                                       "AND ct.CourtType IN ('CF','MO','MM')"))

                            cmQuery.Parameters.Add(mpDB.Param("@CaseChargeID", pAuditData.iSourceTableID))
                            cmQuery.Parameters.Add(mpDB.Param("@FromDate", mdExportFromDate.Date.ToShortDateString))
                            cmQuery.Parameters.Add(mpDB.Param("@ThruDate", mdExportThruDate.Date.AddDays(1).ToShortDateString))

                            drQuery = mpDB.GetDataReader(cmQuery)

                            If drQuery.HasRows Then
                                Do While drQuery.Read()
                                    Call AddExportReportData(OBTSReport, drQuery.GetInt32(0), String.Empty, pAuditData.sAction, pAuditData.dCreateDate, "tblCase|" & pAuditData.iAuditID.ToString)
                                Loop
                            End If

                            mpDB.CloseDataReader(drQuery, cmQuery)
                            cmQuery.Dispose()
                        Case "DELETE"
                            'Not currently handled; Either the CaseCharge would have been deleted or updated making them eligible for export.
                        Case Else
                    End Select
                Case "tblCaseParty"
                    'Look for case charge open and close dates in range
                    Select Case pAuditData.sAction.ToUpper
                        Case "INSERT", "UPDATE"
                            ' Defendant, attorney and judge links qualify, and only when the
                            ' linked party is active and not merged into another party.
                            cmQuery = mpDB.GetCommand(("SELECT cc.CaseChargeID FROM tblCaseCharge cc WITH (NOLOCK) " & _
                                                       "INNER JOIN tblCase c WITH (NOLOCK) ON c.CaseID=cc.CaseID " & _
                                                       "INNER JOIN tblCaseParty cp WITH (NOLOCK) ON c.CaseID=cp.CaseID " & _
                                                       "INNER JOIN tblParty p WITH (NOLOCK) ON cp.PartyID=p.PartyID " & _
                                                       "INNER JOIN tblCourtType ct WITH (NOLOCK) ON c.CourtTypeID=ct.CourtTypeID " & _
                                                       "WHERE cp.CasePartyID=@CasePartyID AND cp.CasePartyType IN ('DEF','ATT','JDG') AND p.MergedToPartyID=0 AND p.Active=1 " & _
                                                       "AND (c.CaseOpenDate >= @FromDate AND c.CaseOpenDate < @ThruDate " & _
                                                       "OR c.CaseCloseDate >= @FromDate AND c.CaseCloseDate < @ThruDate " & _
                                                       "OR cc.ReOpenDate >= @FromDate AND cc.ReOpenDate < @ThruDate " & _
                                                       "OR cc.ReOpenedChargeClosedDate >= @FromDate AND cc.ReOpenedChargeClosedDate < @ThruDate " & _
                                                       "OR cc.ProsecutorFinalDecisionDate >= @FromDate AND cc.ProsecutorFinalDecisionDate < @ThruDate " & _
                                                       "OR cc.CourtDecisionDate >= @FromDate AND cc.CourtDecisionDate < @ThruDate " & _
                                                       "OR cc.CreateDate >= @FromDate AND cc.CreateDate < @ThruDate " & _
                                                       "OR cc.ModifyDate >= @FromDate AND cc.ModifyDate < @ThruDate) " & _
                                                       "AND ct.CourtType IN ('CF','MO','MM')"))

                            cmQuery.Parameters.Add(mpDB.Param("@CasePartyID", pAuditData.iSourceTableID))
                            cmQuery.Parameters.Add(mpDB.Param("@FromDate", mdExportFromDate.Date.ToShortDateString))
                            cmQuery.Parameters.Add(mpDB.Param("@ThruDate", mdExportThruDate.Date.AddDays(1).ToShortDateString))

                            drQuery = mpDB.GetDataReader(cmQuery)

                            If drQuery.HasRows Then
                                Do While drQuery.Read()
                                    Call AddExportReportData(OBTSReport, drQuery.GetInt32(0), String.Empty, pAuditData.sAction, pAuditData.dCreateDate, "tblCaseParty|" & pAuditData.iAuditID.ToString)
                                Loop
                            End If

                            mpDB.CloseDataReader(drQuery, cmQuery)
                            cmQuery.Dispose()
                        Case "DELETE"
                            'Not currently handled; Either the CaseCharge would have been deleted or updated making them eligible for export.
                        Case Else
                    End Select
                Case "tblParty", "tblPartyName"
                    'Look for case charge open and close dates in range
                    Select Case pAuditData.sAction.ToUpper
                        Case "INSERT", "UPDATE"
                            ' Only defendant links count here, so a change to an attorney's or
                            ' judge's own party or name row queues nothing.
                            cmQuery = mpDB.GetCommand(("SELECT cc.CaseChargeID FROM tblCaseCharge cc WITH (NOLOCK) " & _
                                                       "INNER JOIN tblCase c WITH (NOLOCK) ON c.CaseID=cc.CaseID " & _
                                                       "INNER JOIN tblCaseParty cp WITH (NOLOCK) ON c.CaseID=cp.CaseID " & _
                                                       "INNER JOIN tblParty p WITH (NOLOCK) ON cp.PartyID=p.PartyID " & _
                                                       "INNER JOIN tblCourtType ct WITH (NOLOCK) ON c.CourtTypeID=ct.CourtTypeID " & _
                                                       "WHERE cp.PartyID=@PartyID AND cp.CasePartyType='DEF' AND p.MergedToPartyID=0 AND p.Active=1 " & _
                                                       "AND (c.CaseOpenDate >= @FromDate AND c.CaseOpenDate < @ThruDate " & _
                                                       "OR c.CaseCloseDate >= @FromDate AND c.CaseCloseDate < @ThruDate " & _
                                                       "OR cc.ReOpenDate >= @FromDate AND cc.ReOpenDate < @ThruDate " & _
                                                       "OR cc.ReOpenedChargeClosedDate >= @FromDate AND cc.ReOpenedChargeClosedDate < @ThruDate " & _
                                                       "OR cc.ProsecutorFinalDecisionDate >= @FromDate AND cc.ProsecutorFinalDecisionDate < @ThruDate " & _
                                                       "OR cc.CourtDecisionDate >= @FromDate AND cc.CourtDecisionDate < @ThruDate " & _
                                                       "OR cc.CreateDate >= @FromDate AND cc.CreateDate < @ThruDate " & _
                                                       "OR cc.ModifyDate >= @FromDate AND cc.ModifyDate < @ThruDate) " & _
                                                       "AND ct.CourtType IN ('CF','MO','MM')"))

                            ' A tblParty audit row is the party itself. For a tblPartyName
                            ' row, the parent ID is used as the party ID.
                            If pAuditData.sSourceTableName = "tblParty" Then
                                cmQuery.Parameters.Add(mpDB.Param("@PartyID", pAuditData.iSourceTableID))
                            Else
                                cmQuery.Parameters.Add(mpDB.Param("@PartyID", pAuditData.iParentTableID))
                            End If
                            cmQuery.Parameters.Add(mpDB.Param("@FromDate", mdExportFromDate.Date.ToShortDateString))
                            cmQuery.Parameters.Add(mpDB.Param("@ThruDate", mdExportThruDate.Date.AddDays(1).ToShortDateString))

                            drQuery = mpDB.GetDataReader(cmQuery)

                            If drQuery.HasRows Then
                                Do While drQuery.Read()
                                    Call AddExportReportData(OBTSReport, drQuery.GetInt32(0), String.Empty, pAuditData.sAction, pAuditData.dCreateDate, "tblParty|" & pAuditData.iAuditID.ToString)
                                Loop
                            End If

                            mpDB.CloseDataReader(drQuery, cmQuery)
                            cmQuery.Dispose()
                        Case "DELETE"
                            'Not currently handled; Either the CaseCharge would have been deleted or updated making them eligible for export.
                        Case Else
                    End Select
                Case "tblCaseProcessAction"
                    'Look for case charge open and close dates in range
                    Select Case pAuditData.sAction.ToUpper
                        Case "INSERT", "UPDATE"
                            ' Only process actions with an arrest date qualify, and the charge
                            ' must point at the action through cc.CaseProcessActionID.
                            cmQuery = mpDB.GetCommand(("SELECT cc.CaseChargeID FROM tblCaseCharge cc WITH (NOLOCK) " & _
                                                       "INNER JOIN tblCase c WITH (NOLOCK) ON c.CaseID=cc.CaseID " & _
                                                       "INNER JOIN tblCaseProcessAction cpa WITH (NOLOCK) ON cc.CaseProcessActionID=cpa.CaseProcessActionID " & _
                                                       "INNER JOIN tblCourtType ct WITH (NOLOCK) ON c.CourtTypeID=ct.CourtTypeID " & _
                                                       "WHERE cpa.CaseProcessActionID=@CaseProcessActionID AND cpa.ArrestDate IS NOT NULL " & _
                                                       "AND (c.CaseOpenDate >= @FromDate AND c.CaseOpenDate < @ThruDate " & _
                                                       "OR c.CaseCloseDate >= @FromDate AND c.CaseCloseDate < @ThruDate " & _
                                                       "OR cc.ReOpenDate >= @FromDate AND cc.ReOpenDate < @ThruDate " & _
                                                       "OR cc.ReOpenedChargeClosedDate >= @FromDate AND cc.ReOpenedChargeClosedDate < @ThruDate " & _
                                                       "OR cc.ProsecutorFinalDecisionDate >= @FromDate AND cc.ProsecutorFinalDecisionDate < @ThruDate " & _
                                                       "OR cc.CourtDecisionDate >= @FromDate AND cc.CourtDecisionDate < @ThruDate " & _
                                                       "OR cc.CreateDate >= @FromDate AND cc.CreateDate < @ThruDate " & _
                                                       "OR cc.ModifyDate >= @FromDate AND cc.ModifyDate < @ThruDate) " & _
                                                       "AND ct.CourtType IN ('CF','MO','MM')"))

                            cmQuery.Parameters.Add(mpDB.Param("@CaseProcessActionID", pAuditData.iSourceTableID))
                            cmQuery.Parameters.Add(mpDB.Param("@FromDate", mdExportFromDate.Date.ToShortDateString))
                            cmQuery.Parameters.Add(mpDB.Param("@ThruDate", mdExportThruDate.Date.AddDays(1).ToShortDateString))

                            drQuery = mpDB.GetDataReader(cmQuery)

                            If drQuery.HasRows Then
                                Do While drQuery.Read()
                                    Call AddExportReportData(OBTSReport, drQuery.GetInt32(0), String.Empty, pAuditData.sAction, pAuditData.dCreateDate, "tblCitation|" & pAuditData.iAuditID.ToString)
                                Loop
                            End If

                            mpDB.CloseDataReader(drQuery, cmQuery)
                            cmQuery.Dispose()
                        Case "DELETE"
                            'Not currently handled; Either the CaseCharge would have been deleted or updated making them eligible for export.
                        Case Else
                    End Select
            End Select
        Catch ex As Exception
            Throw
        Finally
            If drQuery IsNot Nothing AndAlso Not drQuery.IsClosed Then
                mpDB.CloseDataReader(drQuery, cmQuery)
            End If
            If cmQuery IsNot Nothing Then
                cmQuery.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Replaces every character that is not an ASCII letter, digit or space with a space, then
    ''' collapses runs of two or more whitespace characters into one. "POSS. C/S - PG1" becomes
    ''' "POSS C S PG1". Leading and trailing spaces are not trimmed, and a null input throws;
    ''' the callers here pass ToString results.
    ''' </summary>
    Private Shared Function ReformatChargeDescription(ByVal psInput As String) As String
        Dim sChargeDescription As String = String.Empty
        Dim sTemp As String = String.Empty

        Try
            sTemp = Regex.Replace(psInput, "[^a-zA-Z0-9 ]", " ")
            sChargeDescription = Regex.Replace(sTemp, "\s{2,}", " ")

            Return sChargeDescription
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Keeps digits only, so "12-34" becomes "1234". The caller then zero-fills on the left to
    ''' 9 ("000001234") and cuts anything longer to its first 9 digits.
    ''' </summary>
    Private Shared Function ReformatSSN(ByVal psSSN As String) As String
        Try
            Return Regex.Replace(psSSN, "[^0-9]", "")
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Drops every non-alphanumeric character, including spaces: "AB-12 34" becomes "AB1234",
    ''' which the caller right-pads to 12.
    ''' </summary>
    Private Shared Function ReformatArrestNumber(ByVal psArrestNumber As String) As String
        Try
            Return Regex.Replace(psArrestNumber, "[^a-zA-Z0-9]", "")
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Packs chapter, section and subsection into 11 characters: chapter zero-filled on the
    ''' left to 3, section and subsection zero-filled on the right to 4 each. Strings "49", "04"
    ''' and "1" give "049" &amp; "0400" &amp; "1000" = "04904001000". An Int32 section is also
    ''' padded on the right because the direction is explicit, so 4 becomes "4000".
    ''' </summary>
    Private Shared Function FormatStatuteNumber(ByVal poChapter As Object, ByVal poSection As Object, ByVal poSubSection As Object) As String
        Dim sTemp As String = String.Empty

        Try
            sTemp = FormatField(poChapter, 3, "L", "0") & FormatField(poSection, 4, "R", "0") & FormatField(poSubSection, 4, "R", "0")
            ' Eleven zeros, which is what three null parts give after zero padding, becomes
            ' eleven spaces, so a missing statute is sent blank rather than as zeros.
            If sTemp = "00000000000" Then
                sTemp = String.Empty.PadLeft(11, " "c)
            End If

            Return sTemp
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The name is the trimmed report type, the database's current date, then the from and thru
    ''' dates, each as MMddyyyy, joined as type+today_from_thru.txt. The thru date here is the
    ''' one chosen, not the day-after value used in the queries. msFilePath is joined without a
    ''' separator, so it must already end with one.
    ''' </summary>
    Public Overloads Function FormatFileName(ByVal psReportType As String) As Boolean
        Try
            msFileName = psReportType.Trim & mpDB.GetCurrentDateTime.ToString("MMddyyyy") & "_" & mdExportFromDate.ToString("MMddyyyy") & "_" & mdExportThruDate.ToString("MMddyyyy") & ".txt"
            msFileNameFullPath = msFilePath & msFileName

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Each member's value equals the column position FormatOBTSRecord reads for that field,
    ''' for example Gender = 11, InitialStatuteChapter = 31 and AppealDate = 133. Adding,
    ''' removing or reordering a member shifts every later value out of step with those indexes.
    ''' </summary>
    Public Enum OBTSFields
        MessageType
        OBTSNumber
        CaseNumber
        UniformCaseNumber
        InitialSequenceNumber
        NumberOfCounts
        CourtDesignator
        DispositionContributor
        DefendantName
        ArrestName
        DispositionName
        Gender
        Race
        DOB
        CountryOfBirth
        USCitizen
        SSN
        ArrestingCaseNumber
        StateIDNumber
        DOCNumber
        FBINumber
        ORINumber
        ArrestDate
        OffenseDate
        CapiasDate
        RearrestDate
        InitialChargeStatus
        ReArrestOBTSNumber
        InitialChargeLevel
        InitialChargeDegree
        InitialGeneralOffenseCharacter
        InitialStatuteChapter
        InitialStatuteSection
        InitialStatuteSubSection
        InitialOffenseActivity
        InitialDrugType
        InitialChargeCode
        InitialChargeWeapons
        InitialChargeRange
        InitialChargeAmount
        InitialChargeUnit
        InitialStatuteDescription
        BondHearingDate
        AdversaryPrelimHearingDate
        ProsecutorChargeStatus
        ProsecutorChargeLevel
        ProsecutorChargeDegree
        ProsecutorGeneralOffenseCharacter
        ProsecutorStatuteChapter
        ProsecutorStatuteSection
        ProsecutorStatuteSubSection
        ProsecutorOffenseActivity
        ProsecutorDrugType
        ProsecutorChargeCode
        ProsecutorChargeWeapons
        ProsecutorChargeRange
        ProsecutorChargeAmount
        ProsecutorChargeUnit
        ProsecutorStatuteDescription
        ProsecutorFileDate
        ProsecutorFinalDecisionDate
        ProsecutorFinalAction
        TypeOfCounsel
        CourtChargeStatus
        CourtChargeLevel
        CourtChargeDegree
        CourtGeneralOffenseCharacter
        CourtStatuteChapter
        CourtStatuteSection
        CourtStatuteSubSection
        CourtOffenseActivity
        CourtDrugType
        CourtChargeCode
        CourtChargeWeapons
        CourtChargeRange
        CourtChargeAmount
        CourtChargeUnit
        CourtStatuteDescription
        CourtDecisionDate
        CourtActionTaken
        DefendantAttorneyName
        PlaintiffAttorneyName
        TypeOfTrial
        CourtFinalPlea
        SentenceImposedDate
        SentenceEffectiveDate
        JudgeName
        JurisdictionRetained
        SentenceStatus
        CourtDocketNumber
        OBTSMinConfinementYears
        OBTSMinConfinementMonths
        OBTSMinConfinementDays
        OBTSMaxConfinementYears
        OBTSMaxConfinementMonths
        OBTSMaxConfinementDays
        ConfinementTypeCode
        OBTSSuspendConfinementYears
        OBTSSuspendConfinementMonths
        OBTSSuspendCOnfinementDays
        OBTSCreditTimeServedHours
        OBTSProbationLengthYears
        OBTSProbationLengthMonths
        OBTSProbationLengthDays
        OBTSCommunityControlYears
        OBTSCommunityControlMonths
        OBTSCommunityControlDays
        OBTSLicenseSuspendedYears
        OBTSLicenseSuspendedMonths
        OBTSLicenseSuspendedDays
        FineAmount
        CourtCostAmount
        RestitutionAmount
        SentenceProvision1
        SentenceProvision2
        SentenceProvision3
        SentenceProvision4
        SentenceProvision5
        SpecialSentenceProvision1
        SpecialSentenceProvision2
        SpecialSentenceProvision3
        SpecialSentenceProvision4
        SpecialSentenceProvision5
        SpecialSentenceProvision6
        SpecialSentenceProvision7
        OBTSDrugTraffickingTermYears
        OBTSDrugTraffickingTermMonths
        OBTSDrugTraffickingTermDays
        CostOfSupervisionRate
        CountyOfSupervision
        ReOpenDate
        ReOpenReason
        ReOpenedChargeClosedDate
        AppealDate
    End Enum
End Class
