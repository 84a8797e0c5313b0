' Builds the sentencing text that goes onto the docket for a single charge, as part of the partial
' cCaseCharge class. GetDocketTextForSentencing reads the charge's sentencing fields section by
' section in a fixed order: status, supervision, community control, maximum and minimum
' confinement, credit for time served, licence restriction and suspension, drug term, probation,
' suspended confinement, provisions, failure term and community service. Each section appends a
' line to one StringBuilder when its fields hold data. When DocketSentencingChangesOnly is set, a
' section is also skipped unless HasAnyOfFieldChanged or HasFieldChanged reports one of its named
' fields as changed. Coded values are turned into wording through the Lookups tables reached from
' GlobalClass, and juvenile cases switch the confinement and probation wording to their own
' tables.
#Region " Imports "

Imports System.Data.SqlClient
Imports System.Text
Imports FENRIZA.BMDataLayer
Imports FENRIZA.BMDatabaseFunctions
Imports FENRIZA.BMSharedInterfaces
Imports FENRIZA.CourtConstants.MasterConstants
Imports FENRIZA.JavaScript
Imports FENRIZA.BMInterfaces.ReturnObjects

#End Region

Partial Public Class cCaseCharge
    Inherits cBaseCaseCharge
    Implements IMultiSelectChildren

#Region " Declarations "

#End Region

#Region " Exposed Methods & Properties "

#End Region

#Region " Business Object Methods & Properties "

#End Region

#Region " Underlying Base Class Methods & Properties "

#End Region

#Region " Support Classes "

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Returns an empty string whenever CourtActionTaken is empty, because every section sits
    ''' inside that one check. Otherwise the result joins every section line that passed its gates,
    ''' in the order the blocks appear below. Lines end with vbNewLine, except the community control
    ''' line, which is ended by AppendLine.
    ''' </summary>
    Private Function GetDocketTextForSentencing() As String

        ' One builder collects every section, so the order of the blocks below is the order of
        ' lines in the returned text.
        Dim myValue As New StringBuilder

        ' CourtActionTaken is only tested for length here and is never printed. Any non-empty
        ' value lets the sections run.
        If Not Me.CourtActionTaken.Length.Equals(0) Then

            Dim stChargeCount As String
            ' These three strings are scratch space shared by every duration section. Each section
            ' assigns all three before reading them, so no value carries over from an earlier
            ' section.
            Dim tYears As String
            Dim tMonths As String
            Dim tDays As String

            ' Pads the charge count to at least three digits, so 7 becomes "007" and 12 becomes
            ' "012". A count of 1234 stays "1234", because PadLeft never truncates. This string is
            ' stamped on every section line.
            stChargeCount = Me.ChargeCount.ToString.PadLeft(3, Convert.ToChar("0"))

            ' The header and status lines appear only for a positive SentenceStatus. With zero or
            ' a negative value, the text starts with whichever later section has data.
            If SentenceStatus > 0 Then

                myValue.Append(String.Format("DEFENDANT SENTENCED AS TO CHARGE: {0}{1}", stChargeCount, vbNewLine))

                ' _SSCN is the reference printed after "W/" on the status line. It is "CASE#
                ' <number>" when SentenceStatusCaseNumber is set, "CHARGE <n>" when
                ' SentenceStatusChargeCount is positive, and "CASE# <number> CHARGE <n>" when both
                ' are set. When neither is set it stays empty, and the status line then ends in
                ' "W/ ".
                Dim _SSCN As String = String.Empty
                If Not Me.SentenceStatusCaseNumber.Length.Equals(0) Then
                    _SSCN = String.Format("CASE# {0}", SentenceStatusCaseNumber)
                End If
                If Me.SentenceStatusChargeCount > 0 Then
                    If _SSCN.Length > 0 Then
                        _SSCN = String.Format("{0} CHARGE {1}", _SSCN, SentenceStatusChargeCount.ToString)
                    Else
                        _SSCN = String.Format("CHARGE {0}", SentenceStatusChargeCount.ToString)
                    End If
                End If

                ' The status line is written only when the numeric status, turned into its
                ' text code, is found in the SentenceStatus table. Otherwise only the header
                ' line above appears. The line prints the case number and charge count built
                ' above, leaving out either part that is not set.
                If ParentCase.GlobalClass.Lookups.GetByCode(SentenceStatus.ToString, "SentenceStatus") IsNot Nothing Then
                    ' The lookup is repeated here to read Description. The IsNot Nothing test on
                    ' the line above is what keeps this dereference from failing.
                    myValue.Append(String.Format("CHRG {0} {1} W/ {2}{3}", stChargeCount, ParentCase.GlobalClass.Lookups.GetByCode(SentenceStatus.ToString, "SentenceStatus").Description, _SSCN, vbNewLine))
                End If

            End If

            'COMMSUPERVISION
            '  COMM COMM SERVICE - 10.00 HOURS - SAMPLE COUNTY - COST $1,000.00 - CHRG 001

            Dim _writeDocketCommSupervision As Boolean = True
            ' In changes-only mode this section is dropped unless one of the three names in the
            ' comma-separated list is reported changed. The list names exactly the fields this
            ' line prints, so a field added to the line needs its name added here to keep the gate
            ' in step.
            If DocketSentencingChangesOnly Then
                If Not HasAnyOfFieldChanged("CountyOfSupervision,CostOfSupervisionRate,CommunityServiceHours") Then
                    _writeDocketCommSupervision = False
                End If
            End If
            If _writeDocketCommSupervision Then
                ' All three values must be positive. If any one is zero, no supervision line is
                ' written, although CommunityServiceHours can still print on its own in the final
                ' section. When this line does print, the same hours value appears again in that
                ' final section. The cost is formatted with "N", so 1000 prints as 1,000.00 under
                ' a culture with comma grouping and two decimals.
                If CountyOfSupervision > 0 AndAlso CostOfSupervisionRate > 0 AndAlso CommunityServiceHours > 0 Then
                    ' The county name is read directly from the object GetByCountyID returns, with
                    ' no Nothing check of its own.
                    myValue.Append(String.Format("COMM SERVICE - {0} HOURS - {1} COUNTY - COST ${2} - CHRG {3}{4}", CommunityServiceHours.ToString, ParentCase.GlobalClass.Counties.GetByCountyID(CountyOfSupervision).CountyName, Format(CostOfSupervisionRate, "N"), stChargeCount, vbNewLine))
                End If
            End If

            'COMM CONTROL
            ' COMM COMM CONTROL - FOR 00 YRS 01 MTH 001 DYS - CHRG 001
            Dim _writeDocketCommControl As Boolean = True
            ' The change list covers the three community control parts, which are the only fields
            ' this line reads.
            If DocketSentencingChangesOnly Then
                If Not HasAnyOfFieldChanged("CommunityControlYears,CommunityControlMonths,CommunityControlDays") Then
                    _writeDocketCommControl = False
                End If
            End If
            If _writeDocketCommControl Then
                ' Any single positive part is enough to write the line. Parts that are zero are
                ' left out of the phrase. For example, years 0, months 1 and days 14 give "1
                ' MONTHS 14 DAYS ", which is printed in years-months-days order even though days
                ' are built first.
                If Me.CommunityControlYears > 0 OrElse Me.CommunityControlMonths > 0 OrElse Me.CommunityControlDays > 0 Then

                    ' IIf evaluates both branches and returns Object, hence the ToString. The
                    ' Replace removes ".00" from a value shown with two decimals, so 3.00 becomes
                    ' "3". Each part keeps a trailing space, which is why the finished line has
                    ' two spaces before " - CHRG".
                    tDays = IIf(Me.CommunityControlDays > 0, (Me.CommunityControlDays.ToString + " DAYS "), "").ToString.Replace(".00", "")
                    tMonths = IIf(Me.CommunityControlMonths > 0, (Me.CommunityControlMonths.ToString + " MONTHS "), "").ToString.Replace(".00", "")
                    tYears = IIf(Me.CommunityControlYears > 0, (Me.CommunityControlYears.ToString + " YEARS "), "").ToString.Replace(".00", "")
                    ' This is the one line ended with AppendLine, which uses Environment.NewLine
                    ' rather than vbNewLine. With the example above it reads "COMM CONTROL - FOR 1
                    ' MONTHS 14 DAYS  - CHRG 001".
                    myValue.AppendLine(String.Format("COMM CONTROL - FOR {0} - CHRG {1}", (tYears + tMonths + tDays), stChargeCount))
                End If
            End If

            'MAXCONFINEMENT
            ' COMM MAX CONF - FOR 00 YRS 00 MTH 000 DYS - CHRG 001
            ' COMM MAX CONF - FOR LIFE - CHRG 001
            Dim _writeDocketMaxConfinement As Boolean = True
            ' The change list here includes both ConfinementTypeCode and MaxConfinementCode, since
            ' both shape the wording of the maximum line.
            If DocketSentencingChangesOnly Then
                If Not HasAnyOfFieldChanged("MaxConfinementDays,MaxConfinementMonths,MaxConfinementYears,ConfinementTypeCode,MaxConfinementCode") Then
                    _writeDocketMaxConfinement = False
                End If
            End If
            If _writeDocketMaxConfinement Then
                ' The section is entered when any duration part is positive or either code is
                ' non-empty. A ConfinementTypeCode on its own therefore opens both this section
                ' and the minimum section below. Or is used rather than OrElse, so every operand
                ' is evaluated, and both codes are read for Length whatever the durations are.
                If MaxConfinementDays > 0 Or MaxConfinementMonths > 0 Or MaxConfinementYears > 0 _
                        Or MaxConfinementCode.Length > 0 Or ConfinementTypeCode.Length > 0 Then

                    tDays = IIf(Me.MaxConfinementDays > 0, (Me.MaxConfinementDays.ToString + " DAYS "), "").ToString.Replace(".00", "")
                    tMonths = IIf(Me.MaxConfinementMonths > 0, (Me.MaxConfinementMonths.ToString + " MONTHS "), "").ToString.Replace(".00", "")
                    tYears = IIf(Me.MaxConfinementYears > 0, (Me.MaxConfinementYears.ToString + " YEARS "), "").ToString.Replace(".00", "")

                    ' lt names the lookup table for the confinement description. It defaults to
                    ' ConfinementType and switches to JuvenileCommitment only when
                    ' SentencingFormat, lowercased, equals "juvenile" exactly. "Juvenile" matches,
                    ' but "Juvenile Court" does not. ParentCase, CourtType and
                    ' CourtTypePresentation are each tested for Nothing first, so a case without
                    ' them keeps the default table.
                    Dim lt As String = "ConfinementType"

                    'If we are dealing with a JUVENILE case, set the lookup table to load
                    'descriptions from.
                    If Me.ParentCase IsNot Nothing Then
                        If Me.ParentCase.CourtType IsNot Nothing Then
                            If Me.ParentCase.CourtType.CourtTypePresentation IsNot Nothing Then
                                If Me.ParentCase.CourtType.CourtTypePresentation.SentencingFormat.ToLower = "juvenile" Then
                                    lt = "JuvenileCommitment"
                                End If
                            End If
                        End If
                    End If

                    ' With a type code, every branch prints the looked-up description and requires
                    ' the lookup to succeed. The special codes are compared ignoring case, so
                    ' "lif" and "LIF" both give the life wording. If the type code is not in the
                    ' table, every condition fails in turn and no maximum line is written at all,
                    ' even for LIF or DEA.
                    If ConfinementTypeCode.Length > 0 Then

                        If String.Compare(MaxConfinementCode, "LIF", True) = 0 AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt) IsNot Nothing Then
                            myValue.Append(String.Format("MAX CONF - {0} FOR LIFE - CHRG {1}{2}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt).Description, stChargeCount, vbNewLine))
                        ElseIf String.Compare(MaxConfinementCode, "DEA", True) = 0 AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt) IsNot Nothing Then
                            myValue.Append(String.Format("MAX CONF - {0} DEATH - CHRG {1}{2}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt).Description, stChargeCount, vbNewLine))
                        ElseIf String.Compare(MaxConfinementCode, "19", True) = 0 AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt) IsNot Nothing Then
                            myValue.Append(String.Format("MAX CONF - {0} 19TH - CHRG {1}{2}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt).Description, stChargeCount, vbNewLine))
                        ElseIf String.Compare(MaxConfinementCode, "21", True) = 0 AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt) IsNot Nothing Then
                            myValue.Append(String.Format("MAX CONF - {0} 21ST - CHRG {1}{2}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt).Description, stChargeCount, vbNewLine))
                        Else
                            ' For an empty or unlisted MaxConfinementCode, the term is printed
                            ' only when at least one duration part exists. For example, years 2
                            ' gives "MAX CONF - <description> FOR 2 YEARS  - CHRG 001".
                            If (tDays.Length > 0 OrElse tMonths.Length > 0 OrElse tYears.Length > 0) AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt) IsNot Nothing Then
                                myValue.Append(String.Format("MAX CONF - {0} FOR {1} - CHRG {2}{3}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt).Description, tYears + tMonths + tDays, stChargeCount, vbNewLine))
                            End If
                        End If

                    Else 'No ConfinementCode Type

                        ' Without a type code no lookup is made, and the special codes print fixed
                        ' wording with no description.
                        If String.Compare(MaxConfinementCode, "LIF", True) = 0 Then
                            myValue.Append(String.Format("MAX CONF - FOR LIFE - CHRG {0}{1}", stChargeCount, vbNewLine))
                        ElseIf String.Compare(MaxConfinementCode, "DEA", True) = 0 Then
                            myValue.Append(String.Format("MAX CONF - DEATH - CHRG {0}{1}", stChargeCount, vbNewLine))
                        ElseIf String.Compare(MaxConfinementCode, "19", True) = 0 Then
                            myValue.Append(String.Format("MAX CONF - 19TH - CHRG {0}{1}", stChargeCount, vbNewLine))
                        ElseIf String.Compare(MaxConfinementCode, "21", True) = 0 Then
                            myValue.Append(String.Format("MAX CONF - 21ST - CHRG {0}{1}", stChargeCount, vbNewLine))
                        Else
                            ' This fallback has no duration check. A section entered only because
                            ' MaxConfinementCode holds an unlisted value prints "MAX CONF - FOR  -
                            ' CHRG 001", with an empty term.
                            myValue.Append(String.Format("MAX CONF - FOR {0} - CHRG {1}{2}", tYears + tMonths + tDays, stChargeCount, vbNewLine))
                        End If

                    End If

                End If
            End If

            'MINCONFINEMENT
            '  COMM MIN CONF - FOR 00 YRS 00 MTH 000 DYS - CHRG 001
            '  COMM MIN CONF - FOR LIFE - CHRG 001
            Dim _writeDocketMinConfinement As Boolean = True
            If DocketSentencingChangesOnly Then
                ' This list leaves out ConfinementTypeCode, which the section below reads. In
                ' changes-only mode, a change to the type code alone brings back the maximum line
                ' but not the minimum line.
                If Not HasAnyOfFieldChanged("MinConfinementDays,MinConfinementMonths,MinConfinementYears,MinConfinementCode") Then
                    _writeDocketMinConfinement = False
                End If
            End If
            If _writeDocketMinConfinement Then
                ' Same entry rule as the maximum section. With a type code but no minimum
                ' durations and no minimum code, the branches below write nothing.
                If MinConfinementDays > 0 Or MinConfinementMonths > 0 Or MinConfinementYears > 0 _
                        Or MinConfinementCode.Length > 0 Or ConfinementTypeCode.Length > 0 Then

                    tDays = IIf(Me.MinConfinementDays > 0, (Me.MinConfinementDays.ToString + " DAYS "), "").ToString.Replace(".00", "")
                    tMonths = IIf(Me.MinConfinementMonths > 0, (Me.MinConfinementMonths.ToString + " MONTHS "), "").ToString.Replace(".00", "")
                    tYears = IIf(Me.MinConfinementYears > 0, (Me.MinConfinementYears.ToString + " YEARS "), "").ToString.Replace(".00", "")

                    Dim lt As String = "ConfinementType"

                    'If we are dealing with a JUVENILE case, set the lookup table to load
                    'descriptions from.
                    If Me.ParentCase IsNot Nothing Then
                        If Me.ParentCase.CourtType IsNot Nothing Then
                            If Me.ParentCase.CourtType.CourtTypePresentation IsNot Nothing Then
                                If Me.ParentCase.CourtType.CourtTypePresentation.SentencingFormat.ToLower = "juvenile" Then
                                    lt = "JuvenileCommitment"
                                End If
                            End If
                        End If
                    End If

                    ' Only LIF and DEA are special for the minimum. A "19" or "21" in
                    ' MinConfinementCode falls through to the duration branches. In the type-code
                    ' branch that needs at least one duration part; without a type code it prints
                    ' regardless.
                    If ConfinementTypeCode.Length > 0 Then

                        If String.Compare(MinConfinementCode, "LIF", True) = 0 AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt) IsNot Nothing Then
                            myValue.Append(String.Format("MIN CONF - {0} FOR LIFE - CHRG {1}{2}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt).Description, stChargeCount, vbNewLine))
                        ElseIf String.Compare(MinConfinementCode, "DEA", True) = 0 AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt) IsNot Nothing Then
                            myValue.Append(String.Format("MIN CONF - {0} DEATH - CHRG {1}{2}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt).Description, stChargeCount, vbNewLine))
                        Else
                            If (tDays.Length > 0 OrElse tMonths.Length > 0 OrElse tYears.Length > 0) AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt) IsNot Nothing Then
                                myValue.Append(String.Format("MIN CONF - {0} FOR {1} - CHRG {2}{3}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, lt).Description, tYears + tMonths + tDays, stChargeCount, vbNewLine))
                            End If
                        End If

                    Else 'No ConfinementTypeCode

                        If String.Compare(MinConfinementCode, "LIF", True) = 0 Then
                            myValue.Append(String.Format("MIN CONF - FOR LIFE - CHRG {0}{1}", stChargeCount, vbNewLine))
                        ElseIf String.Compare(MinConfinementCode, "DEA", True) = 0 Then
                            myValue.Append(String.Format("MIN CONF - DEATH - CHRG {0}{1}", stChargeCount, vbNewLine))
                        Else
                            ' Like the maximum fallback, this prints even when all three parts are
                            ' empty, giving "MIN CONF - FOR  - CHRG 001".
                            myValue.Append(String.Format("MIN CONF - FOR {0} - CHRG {1}{2}", tYears + tMonths + tDays, stChargeCount, vbNewLine))
                        End If

                    End If

                End If
            End If

            'CREDITTIMESERVED
            ' COMM CREDIT FOR TIME SERVED - FOR 00 YRS 01 MTH 014 DYS - CHRG 001

            Dim _writeDocketCreditTimeServed As Boolean = True
            If DocketSentencingChangesOnly Then
                If Not HasAnyOfFieldChanged("CreditTimeServedDays,CreditTimeServedMonths,CreditTimeServedYears,CreditTimeServedCode") Then
                    _writeDocketCreditTimeServed = False
                End If
            End If
            If _writeDocketCreditTimeServed Then
                ' The section is entered on any positive part or a non-empty CreditTimeServedCode.
                ' The line is then built in pieces, so each piece appears only when it has data.
                If Me.CreditTimeServedDays > 0 OrElse Me.CreditTimeServedMonths > 0 OrElse Me.CreditTimeServedYears > 0 OrElse Me.CreditTimeServedCode.Length > 0 Then

                    tDays = IIf(Me.CreditTimeServedDays > 0, (Me.CreditTimeServedDays.ToString + " DAYS "), "").ToString.Replace(".00", "")
                    tMonths = IIf(Me.CreditTimeServedMonths > 0, (Me.CreditTimeServedMonths.ToString + " MONTHS "), "").ToString.Replace(".00", "")
                    tYears = IIf(Me.CreditTimeServedYears > 0, (Me.CreditTimeServedYears.ToString + " YEARS "), "").ToString.Replace(".00", "")
                    myValue.Append("CREDIT FOR TIME SERVED ")
                    If CreditTimeServedCode.Length > 0 Then
                        ' The code is printed as stored, with no lookup. Months 1 and days 14 with
                        ' no code give "CREDIT FOR TIME SERVED - 1 MONTHS 14 DAYS  - CHRG 001". A
                        ' code alone gives "CREDIT FOR TIME SERVED - <code> - CHRG 001".
                        myValue.Append(String.Format("- {0} ", Me.CreditTimeServedCode))
                    End If
                    ' The same numeric test that built tYears, tMonths and tDays decides whether
                    ' the term piece is added, so a code-only entry carries no empty "FOR" piece.
                    If Me.CreditTimeServedDays > 0 OrElse Me.CreditTimeServedMonths > 0 OrElse Me.CreditTimeServedYears > 0 Then
                        myValue.Append(String.Format("- {0} ", tYears + tMonths + tDays))
                    End If
                    myValue.Append(String.Format("- CHRG {0}{1}", stChargeCount, vbNewLine))

                End If
            End If

            'LICENSERESTRICTED
            '   More restrictions here than for suspensions but displaying will be a little simpler.  The guy we report to only uses the code, we don't get to define language in the sentencing manager
            'COMM DL RESTRICTED - FOR 00 YRS 01 MTH 014 DYS - CHRG 001
            Dim _writeDocketDLRestricted As Boolean = True
            If DocketSentencingChangesOnly Then
                If Not HasAnyOfFieldChanged("LicenseRestrictedDays,LicenseRestrictedMonths,LicenseRestrictedYears,LicenseRestrictedCode") Then
                    _writeDocketDLRestricted = False
                End If
            End If
            If _writeDocketDLRestricted Then
                ' Any positive part or a non-empty LicenseRestrictedCode writes the line. A code
                ' with no durations still prints, with an empty term.
                If Me.LicenseRestrictedDays > 0 OrElse Me.LicenseRestrictedMonths > 0 OrElse Me.LicenseRestrictedYears > 0 OrElse Me.LicenseRestrictedCode.Length > 0 Then

                    tDays = IIf(Me.LicenseRestrictedDays > 0, (Me.LicenseRestrictedDays.ToString + " DAYS "), "").ToString.Replace(".00", "")
                    tMonths = IIf(Me.LicenseRestrictedMonths > 0, (Me.LicenseRestrictedMonths.ToString + " MONTHS "), "").ToString.Replace(".00", "")
                    tYears = IIf(Me.LicenseRestrictedYears > 0, (Me.LicenseRestrictedYears.ToString + " YEARS "), "").ToString.Replace(".00", "")

                    Dim al As String = String.Empty
                    If Me.LicenseRestrictedCode.Length > 0 Then
                        ' The wording depends only on whether LicenseRestrictedCode is non-empty,
                        ' not on its value. Every non-empty code adds the same "INTERLOCK DEVICE"
                        ' text.
                        al = "INTERLOCK DEVICE"
                    End If
                    ' {2} fills the gap after "DL RESTRICTED": " (INTERLOCK DEVICE) " when a code
                    ' is set, else a single space. Days 30 with a code give "DL RESTRICTED
                    ' (INTERLOCK DEVICE) FOR 30 DAYS  - CHRG 001". Days 30 without a code give "DL
                    ' RESTRICTED FOR 30 DAYS  - CHRG 001".
                    myValue.Append(String.Format("DL RESTRICTED{2}FOR {0} - CHRG {1}{3}", tYears + tMonths + tDays, stChargeCount, IIf(al.Length > 0, " (" & al & ") ", " ").ToString, vbNewLine))

                End If
            End If
            'LICENSESUSPENDED
            'There can be SuspensionMonths/Days/Years but the clients only use the "Suspension Code" to display the customized text.  We don't get to write custom tags on the sentencing so they will use whatever they choose.
            'COMM DL SUSPENDED - FOR 00 YRS 01 MTH 014 DYS - CHRG 001
            Dim _writeDocketLicenseSuspended As Boolean = True
            If DocketSentencingChangesOnly Then
                If Not HasAnyOfFieldChanged("LicenseSuspendedDays,LicenseSuspendedMonths,LicenseSuspendedYears,LicenseSuspendedCode") Then
                    _writeDocketLicenseSuspended = False
                End If
            End If
            If _writeDocketLicenseSuspended Then
                ' Any positive part or a non-empty LicenseSuspendedCode opens the section. Which
                ' line is written, if any, is decided by the code below.
                If Me.LicenseSuspendedDays > 0 OrElse Me.LicenseSuspendedMonths > 0 OrElse Me.LicenseSuspendedYears > 0 OrElse Me.LicenseSuspendedCode.Length > 0 Then

                    tDays = IIf(Me.LicenseSuspendedDays > 0, (Me.LicenseSuspendedDays.ToString & " DAYS "), "").ToString.Replace(".00", "")
                    tMonths = IIf(Me.LicenseSuspendedMonths > 0, (Me.LicenseSuspendedMonths.ToString + " MONTHS "), "").ToString.Replace(".00", "")
                    tYears = IIf(Me.LicenseSuspendedYears > 0, (Me.LicenseSuspendedYears.ToString + " YEARS "), "").ToString.Replace(".00", "")

                    ' Select Case compares using the file's Option Compare setting, whereas the
                    ' String.Compare(..., True) calls elsewhere always ignore case. The listed
                    ' codes print fixed wording and ignore any duration parts. "NA" writes
                    ' nothing. Every other value, including an empty code, prints the duration
                    ' form.
                    Select Case Me.LicenseSuspendedCode
                        Case "LIF"
                            myValue.Append(String.Format("DL SUSPENDED - FOR LIFE - CHRG {0}{1}", stChargeCount, vbNewLine))
                        Case "19"
                            myValue.Append(String.Format("DL SUSPENDED - UNTIL 19TH BIRTHDAY - CHRG {0}{1}", stChargeCount, vbNewLine))
                        Case "21"
                            myValue.Append(String.Format("DL SUSPENDED - UNTIL 21ST BIRTHDAY - CHRG {0}{1}", stChargeCount, vbNewLine))
                        Case "UNK"
                            myValue.Append(String.Format("DL SUSPENDED - FOR UNKNOWN - CHRG {0}{1}", stChargeCount, vbNewLine))
                        Case "NA"
                            'Don't assume length when using NA and we don't name it. If they choose text they can name it right. NA means they want something else completely.  This could mean it would still be written in elsewhere, like why the court didn't suspend a license with the collected points.
                        Case Else
                            ' {2} is always the empty string, so the text reads "DL SUSPENDED -
                            ' FOR ...". Days 90 alone give "DL SUSPENDED - FOR 90 DAYS  - CHRG
                            ' 001". An unlisted non-empty code with no durations prints an empty
                            ' term.
                            myValue.Append(String.Format("DL SUSPENDED {2}- FOR {0} - CHRG {1}{3}", tYears + tMonths + tDays, stChargeCount, "", vbNewLine))
                    End Select
                End If
            End If
            'DRUGTRAFFICKING
            'COMM DRUG TERM - FOR 00 YRS 01 MTH 014 DYS - CHRG 001
            Dim _writeDocketDrugTrafficking As Boolean = True
            If DocketSentencingChangesOnly Then
                If Not HasAnyOfFieldChanged("DrugTraffickingTermDays,DrugTraffickingTermMonths,DrugTraffickingTermYears") Then
                    _writeDocketDrugTrafficking = False
                End If
            End If
            If _writeDocketDrugTrafficking Then
                ' The drug term has no code field, so only the three duration parts can open this
                ' section.
                If Me.DrugTraffickingTermDays > 0 OrElse Me.DrugTraffickingTermMonths > 0 OrElse Me.DrugTraffickingTermYears > 0 Then

                    tDays = IIf(Me.DrugTraffickingTermDays > 0, (Me.DrugTraffickingTermDays.ToString + " DAYS "), "").ToString.Replace(".00", "")
                    tMonths = IIf(Me.DrugTraffickingTermMonths > 0, (Me.DrugTraffickingTermMonths.ToString + " MONTHS "), "").ToString.Replace(".00", "")
                    tYears = IIf(Me.DrugTraffickingTermYears > 0, (Me.DrugTraffickingTermYears.ToString + " YEARS "), "").ToString.Replace(".00", "")
                    ' This line has no "FOR" before the term. For example, years 2 give "DRUG TERM
                    ' - 2 YEARS  - CHRG 001".
                    myValue.Append(String.Format("DRUG TERM - {0} - CHRG {1}{2}", tYears + tMonths + tDays, stChargeCount, vbNewLine))

                End If
            End If
            'PROBATIONLENGTH

            '   COMM PROBATION - OUTPATIENT DRUG TREAT (CCC) - FOR 00 YRS 01 MTH 014 DYS - CHRG 001
            '   COMM PROBATION - OUTPATIENT DRUG TREAT (CCC) - FOR LIFE - CHRG 001
            Dim _writeDocketProbation As Boolean = True
            If DocketSentencingChangesOnly Then
                ' The change list includes both probation codes alongside the three length parts,
                ' matching every field the section reads.
                If Not HasAnyOfFieldChanged("ProbationLengthDays,ProbationLengthMonths,ProbationLengthYears,ProbationTypeCode,ProbationLengthCode") Then
                    _writeDocketProbation = False
                End If
            End If
            If _writeDocketProbation Then
                ' Or evaluates every operand. A ProbationTypeCode with no length data still enters
                ' the section, and the typed branch below can then print.
                If Me.ProbationLengthDays > 0 Or Me.ProbationLengthMonths > 0 Or Me.ProbationLengthYears > 0 _
                    Or Me.ProbationLengthCode.Length > 0 Or Me.ProbationTypeCode.Length > 0 Then

                    tDays = IIf(Me.ProbationLengthDays > 0, (Me.ProbationLengthDays.ToString + " DAYS "), "").ToString.Replace(".00", "")
                    tMonths = IIf(Me.ProbationLengthMonths > 0, (Me.ProbationLengthMonths.ToString + " MONTHS "), "").ToString.Replace(".00", "")
                    tYears = IIf(Me.ProbationLengthYears > 0, (Me.ProbationLengthYears.ToString + " YEARS "), "").ToString.Replace(".00", "")

                    ' dt selects the probation lookup table: ProbationType by default, or
                    ' JuvenileProbation under the same lowercase "juvenile" test the confinement
                    ' sections use.
                    Dim dt As String = "ProbationType"

                    'If we are dealing with a JUVENILE case, set the lookup table to load
                    'descriptions from.
                    If Me.ParentCase IsNot Nothing Then
                        ' This chain guards ParentCase, CourtType and CourtTypePresentation.
                        ' SentencingFormat is read directly once CourtTypePresentation
                        ' exists.
                        If Me.ParentCase.CourtType IsNot Nothing _
                                AndAlso Me.ParentCase.CourtType.CourtTypePresentation IsNot Nothing _
                                AndAlso Me.ParentCase.CourtType.CourtTypePresentation.SentencingFormat.ToLower() = "juvenile" Then
                            dt = "JuvenileProbation"
                        End If
                    End If

                    ' With a type code, every branch needs the type code to be found in dt. The
                    ' description is followed by the length code in parentheses, so an empty
                    ' ProbationLengthCode yields "<description> ()". The special length codes are
                    ' compared ignoring case.
                    If ProbationTypeCode.Length > 0 Then

                        If String.Compare(ProbationLengthCode, "LIF", True) = 0 AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, dt) IsNot Nothing Then
                            myValue.Append(String.Format("PROBATION - {0} - FOR LIFE - CHRG {1}{2}", Me.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, dt).Description & " (" & Me.ProbationLengthCode & ")", stChargeCount, vbNewLine))

                        ElseIf String.Compare(ProbationLengthCode, "19", True) = 0 AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, dt) IsNot Nothing Then
                            myValue.Append(String.Format("PROBATION - {0} - UNTIL 19TH BIRTHDAY - CHRG {1}{2}", Me.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, dt).Description & " (" & Me.ProbationLengthCode & ")", stChargeCount, vbNewLine))
                        ElseIf String.Compare(ProbationLengthCode, "21", True) = 0 AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, dt) IsNot Nothing Then
                            myValue.Append(String.Format("PROBATION - {0} - UNTIL 21ST BIRTHDAY - CHRG {1}{2}", Me.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, dt).Description & " (" & Me.ProbationLengthCode & ")", stChargeCount, vbNewLine))
                        Else
                            ' For any other length code, the line is written whenever the lookup
                            ' succeeds, even with no durations, which leaves "FOR  - CHRG". For
                            ' example, years 1 and months 6 with no length code give "PROBATION -
                            ' <description> () - FOR 1 YEARS 6 MONTHS  - CHRG 001".
                            If Me.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, dt) IsNot Nothing Then
                                myValue.Append(String.Format("PROBATION - {0} - FOR {1} - CHRG {2}{3}", Me.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, dt).Description & " (" & Me.ProbationLengthCode & ")", tYears + tMonths + tDays, stChargeCount, vbNewLine))
                            End If
                        End If

                    Else

                        ' Without a type code, {0} is always String.Empty, so the lines read like
                        ' "PROBATION - FOR LIFE - CHRG 001" and print no description.
                        If String.Compare(ProbationLengthCode, "LIF", True) = 0 Then
                            myValue.Append(String.Format("PROBATION {0}- FOR LIFE - CHRG {1}{2}", String.Empty, stChargeCount, vbNewLine))
                        ElseIf String.Compare(ProbationLengthCode, "19", True) = 0 Then
                            myValue.Append(String.Format("PROBATION {0}- UNTIL 19TH BIRTHDAY - CHRG {1}{2}", String.Empty, stChargeCount, vbNewLine))
                        ElseIf String.Compare(ProbationLengthCode, "21", True) = 0 Then
                            myValue.Append(String.Format("PROBATION {0}- UNTIL 21ST BIRTHDAY - CHRG {1}{2}", String.Empty, stChargeCount, vbNewLine))
                        Else
                            ' Unlike the typed branch, this one requires at least one duration
                            ' part. An unlisted length code with no durations therefore writes
                            ' nothing.
                            If tDays.Length > 0 OrElse tMonths.Length > 0 OrElse tYears.Length > 0 Then
                                myValue.Append(String.Format("PROBATION {0}- FOR {1} - CHRG {2}{3}", String.Empty, tYears + tMonths + tDays, stChargeCount, vbNewLine))
                            End If
                        End If

                    End If

                End If
            End If
            'SENTENCESUSPENDED
            '   COMM SUSPENDED - FOR 00 YRS 01 MTH 014 DYS - CHRG 001
            Dim _writeSentenceSuspended As Boolean = True
            If DocketSentencingChangesOnly Then
                If Not HasAnyOfFieldChanged("SuspendConfinementDays,SuspendConfinementMonths,SuspendConfinementYears") Then
                    _writeSentenceSuspended = False
                End If
            End If
            If _writeSentenceSuspended Then
                ' Only the three suspended-confinement parts open this section; there is no code
                ' field.
                If Me.SuspendConfinementDays > 0 OrElse Me.SuspendConfinementMonths > 0 OrElse Me.SuspendConfinementYears > 0 Then
                    tDays = IIf(Me.SuspendConfinementDays > 0, (Me.SuspendConfinementDays.ToString + " DAYS "), "").ToString.Replace(".00", "")
                    tMonths = IIf(Me.SuspendConfinementMonths > 0, (Me.SuspendConfinementMonths.ToString + " MONTHS "), "").ToString.Replace(".00", "")
                    tYears = IIf(Me.SuspendConfinementYears > 0, (Me.SuspendConfinementYears.ToString + " YEARS "), "").ToString.Replace(".00", "")
                    ' For example, months 6 give "SUSPENDED - 6 MONTHS  - CHRG 001".
                    myValue.Append(String.Format("SUSPENDED - {0} - CHRG {1}{2}", tYears + tMonths + tDays, stChargeCount, vbNewLine))

                End If
            End If
            'SentenceProvision1
            Dim _writeSentenceProvision As Boolean = True
            ' One template serves all twelve provision slots, both ordinary and special, so the
            ' printed wording does not tell them apart. Only the lookup table differs.
            Dim sSentenceProvisionText As String = "SENTENCE PROVISION - {0} - CHRG {1}{2}"
            ' Each provision slot has its own single-field change check through HasFieldChanged.
            If DocketSentencingChangesOnly Then
                If Not HasFieldChanged("SentenceProvision1") Then
                    _writeSentenceProvision = False
                End If
            End If
            If _writeSentenceProvision Then
                ' A slot prints only when its code is non-empty and found in SentenceProvision. An
                ' unknown code is skipped without output. Slots are checked independently, so
                ' slots 1 and 3 can both print while slot 2 is empty.
                If Not Me.SentenceProvision1.Length.Equals(0) AndAlso Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SentenceProvision1, "SentenceProvision") IsNot Nothing Then
                    myValue.Append(String.Format(sSentenceProvisionText, Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SentenceProvision1, "SentenceProvision").Description, stChargeCount, vbNewLine))
                End If
            End If
            'SentenceProvision2
            _writeSentenceProvision = True
            ' The shared flag was reset to True just above, so the previous slot's result never
            ' suppresses this one. The same reset precedes every later slot.
            If DocketSentencingChangesOnly Then
                If Not HasFieldChanged("SentenceProvision2") Then
                    _writeSentenceProvision = False
                End If
            End If
            If _writeSentenceProvision Then
                ' Same rule as slot 1: a non-empty code that is found in SentenceProvision.
                If Not Me.SentenceProvision2.Length.Equals(0) AndAlso Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SentenceProvision2, "SentenceProvision") IsNot Nothing Then
                    myValue.Append(String.Format(sSentenceProvisionText, Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SentenceProvision2, "SentenceProvision").Description, stChargeCount, vbNewLine))
                End If
            End If
            'SentenceProvision3
            _writeSentenceProvision = True
            If DocketSentencingChangesOnly Then
                If Not HasFieldChanged("SentenceProvision3") Then
                    _writeSentenceProvision = False
                End If
            End If
            If _writeSentenceProvision Then
                ' Same rule as slot 1, applied to SentenceProvision3.
                If Not Me.SentenceProvision3.Length.Equals(0) AndAlso Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SentenceProvision3, "SentenceProvision") IsNot Nothing Then
                    myValue.Append(String.Format(sSentenceProvisionText, Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SentenceProvision3, "SentenceProvision").Description, stChargeCount, vbNewLine))
                End If
            End If
            'SentenceProvision4
            _writeSentenceProvision = True
            If DocketSentencingChangesOnly Then
                If Not HasFieldChanged("SentenceProvision4") Then
                    _writeSentenceProvision = False
                End If
            End If
            If _writeSentenceProvision Then
                ' Same rule as slot 1, applied to SentenceProvision4.
                If Not Me.SentenceProvision4.Length.Equals(0) AndAlso Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SentenceProvision4, "SentenceProvision") IsNot Nothing Then
                    myValue.Append(String.Format(sSentenceProvisionText, Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SentenceProvision4, "SentenceProvision").Description, stChargeCount, vbNewLine))
                End If
            End If
            'SentenceProvision5
            _writeSentenceProvision = True
            If DocketSentencingChangesOnly Then
                If Not HasFieldChanged("SentenceProvision5") Then
                    _writeSentenceProvision = False
                End If
            End If
            If _writeSentenceProvision Then
                ' Same rule as slot 1, applied to SentenceProvision5.
                If Not Me.SentenceProvision5.Length.Equals(0) AndAlso Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SentenceProvision5, "SentenceProvision") IsNot Nothing Then
                    myValue.Append(String.Format(sSentenceProvisionText, Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SentenceProvision5, "SentenceProvision").Description, stChargeCount, vbNewLine))
                End If
            End If
            'SpecialSentenceProvision1
            Dim _writeSpecialSentenceProvision As Boolean = True
            ' Special provisions use their own flag, again gated one field at a time.
            If DocketSentencingChangesOnly Then
                If Not HasFieldChanged("SpecialSentenceProvision1") Then
                    _writeSpecialSentenceProvision = False
                End If
            End If
            If _writeSpecialSentenceProvision Then
                ' Special provisions are looked up in the SpecialSentenceProvision table but
                ' written with the ordinary provision template.
                If Not Me.SpecialSentenceProvision1.Length.Equals(0) AndAlso Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SpecialSentenceProvision1, "SpecialSentenceProvision") IsNot Nothing Then
                    myValue.Append(String.Format(sSentenceProvisionText, Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SpecialSentenceProvision1, "SpecialSentenceProvision").Description, stChargeCount, vbNewLine))
                End If
            End If
            'SpecialSentenceProvision2
            _writeSpecialSentenceProvision = True
            If DocketSentencingChangesOnly Then
                If Not HasFieldChanged("SpecialSentenceProvision2") Then
                    _writeSpecialSentenceProvision = False
                End If
            End If
            If _writeSpecialSentenceProvision Then
                ' Same rule as special slot 1, applied to SpecialSentenceProvision2.
                If Not Me.SpecialSentenceProvision2.Length.Equals(0) AndAlso Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SpecialSentenceProvision2, "SpecialSentenceProvision") IsNot Nothing Then
                    myValue.Append(String.Format(sSentenceProvisionText, Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SpecialSentenceProvision2, "SpecialSentenceProvision").Description, stChargeCount, vbNewLine))
                End If
            End If
            'SpecialSentenceProvision3
            _writeSpecialSentenceProvision = True
            If DocketSentencingChangesOnly Then
                If Not HasFieldChanged("SpecialSentenceProvision3") Then
                    _writeSpecialSentenceProvision = False
                End If
            End If
            If _writeSpecialSentenceProvision Then
                ' Same rule as special slot 1, applied to SpecialSentenceProvision3.
                If Not Me.SpecialSentenceProvision3.Length.Equals(0) AndAlso Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SpecialSentenceProvision3, "SpecialSentenceProvision") IsNot Nothing Then
                    myValue.Append(String.Format(sSentenceProvisionText, Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SpecialSentenceProvision3, "SpecialSentenceProvision").Description, stChargeCount, vbNewLine))
                End If
            End If
            'SpecialSentenceProvision4
            _writeSpecialSentenceProvision = True
            If DocketSentencingChangesOnly Then
                If Not HasFieldChanged("SpecialSentenceProvision4") Then
                    _writeSpecialSentenceProvision = False
                End If
            End If
            If _writeSpecialSentenceProvision Then
                ' Same rule as special slot 1, applied to SpecialSentenceProvision4.
                If Not Me.SpecialSentenceProvision4.Length.Equals(0) AndAlso Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SpecialSentenceProvision4, "SpecialSentenceProvision") IsNot Nothing Then
                    myValue.Append(String.Format(sSentenceProvisionText, Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SpecialSentenceProvision4, "SpecialSentenceProvision").Description, stChargeCount, vbNewLine))
                End If
            End If
            'SpecialSentenceProvision5
            _writeSpecialSentenceProvision = True
            If DocketSentencingChangesOnly Then
                If Not HasFieldChanged("SpecialSentenceProvision5") Then
                    _writeSpecialSentenceProvision = False
                End If
            End If
            If _writeSpecialSentenceProvision Then
                ' Same rule as special slot 1, applied to SpecialSentenceProvision5.
                If Not Me.SpecialSentenceProvision5.Length.Equals(0) AndAlso Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SpecialSentenceProvision5, "SpecialSentenceProvision") IsNot Nothing Then
                    myValue.Append(String.Format(sSentenceProvisionText, Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SpecialSentenceProvision5, "SpecialSentenceProvision").Description, stChargeCount, vbNewLine))
                End If
            End If
            'SpecialSentenceProvision6
            _writeSpecialSentenceProvision = True
            If DocketSentencingChangesOnly Then
                If Not HasFieldChanged("SpecialSentenceProvision6") Then
                    _writeSpecialSentenceProvision = False
                End If
            End If
            If _writeSpecialSentenceProvision Then
                ' Same rule as special slot 1, applied to SpecialSentenceProvision6.
                If Not Me.SpecialSentenceProvision6.Length.Equals(0) AndAlso Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SpecialSentenceProvision6, "SpecialSentenceProvision") IsNot Nothing Then
                    myValue.Append(String.Format(sSentenceProvisionText, Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SpecialSentenceProvision6, "SpecialSentenceProvision").Description, stChargeCount, vbNewLine))
                End If
            End If
            'SpecialSentenceProvision7
            _writeSpecialSentenceProvision = True
            If DocketSentencingChangesOnly Then
                If Not HasFieldChanged("SpecialSentenceProvision7") Then
                    _writeSpecialSentenceProvision = False
                End If
            End If
            If _writeSpecialSentenceProvision Then
                ' Same rule as special slot 1, applied to SpecialSentenceProvision7.
                If Not Me.SpecialSentenceProvision7.Length.Equals(0) AndAlso Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SpecialSentenceProvision7, "SpecialSentenceProvision") IsNot Nothing Then
                    myValue.Append(String.Format(sSentenceProvisionText, Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SpecialSentenceProvision7, "SpecialSentenceProvision").Description, stChargeCount, vbNewLine))
                End If
            End If
            'FAILURETERM
            'COMM FAILURE TERMS - 365 DAYS WITH 14 DAYS CREDIT TIME SERVED - CHRG 001
            Dim _writeDocketFailureTerm As Boolean = True
            ' A change to either the failure days or the credit days brings this line back in
            ' changes-only mode.
            If DocketSentencingChangesOnly Then
                If Not HasAnyOfFieldChanged("FailureTermDays,FailureTermCreditTimeServed") Then
                    _writeDocketFailureTerm = False
                End If
            End If
            If _writeDocketFailureTerm Then
                ' Only FailureTermDays opens the section. A credit value with zero failure days
                ' prints nothing.
                If Me.FailureTermDays > 0 Then
                    Dim sTempText As String = String.Empty
                    If Me.FailureTermCreditTimeServed > 0 Then
                        sTempText = String.Format("WITH {0} DAYS CREDIT TIME SERVED", Me.FailureTermCreditTimeServed)
                    End If
                    ' This template puts the padded count after a bare dash with no "CHRG". For
                    ' example, 365 and 14 give "FAILURE TERMS - 365 DAYS WITH 14 DAYS CREDIT TIME
                    ' SERVED - 001". With no credit, the empty {1} leaves two spaces: "FAILURE
                    ' TERMS - 365 DAYS  - 001".
                    myValue.Append(String.Format("FAILURE TERMS - {0} DAYS {1} - {2}{3}", Me.FailureTermDays.ToString, sTempText, stChargeCount, vbNewLine))
                End If
            End If
            'COMMSERVICE
            'COMM COMMUNITY SERVICE - 10.00 HOURS - CHRG 001"
            Dim _writeDocketCommunityService As Boolean = True
            ' Only CommunityServiceHours is checked. Since it also feeds the supervision line, a
            ' change to the hours alone can bring back both lines when county and cost are also
            ' set.
            If DocketSentencingChangesOnly Then
                If Not HasFieldChanged("CommunityServiceHours") Then
                    _writeDocketCommunityService = False
                End If
            End If
            If _writeDocketCommunityService Then
                ' This prints whenever the hours are positive, regardless of the supervision
                ' county and cost.
                If CommunityServiceHours > 0 Then
                    'Community service hours on the docket is for those hours of SENTENCE COMMUNITY SERVICE.  Supervision
                    'community service hours get written with the supervision.
                    myValue.Append(String.Format("COMMUNITY SERVICE - {0} HOURS - CHRG {1}{2}", Me.CommunityServiceHours.ToString, stChargeCount, vbNewLine))
                End If
            End If

        End If

        ' If no section wrote anything, this returns an empty string even though CourtActionTaken
        ' was set.
        Return myValue.ToString
    End Function
#End Region

#Region " Public Methods "

#End Region

End Class
