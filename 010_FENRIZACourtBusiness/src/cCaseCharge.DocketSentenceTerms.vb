' Builds the docket report text for one charge's sentence: each read-only property turns one group
' of sentencing fields on this charge into CRLF-terminated text, or returns an empty string when
' that group has nothing to show. The properties share no state and need no call order; each reads
' the charge's fields, its three-digit zero-padded charge number and, where codes need
' descriptions, the Lookups and Counties collections reached through GlobalClass. When
' DocketSentencingChangesOnly is set, most properties print only if HasAnyOfFieldChanged reports a
' change among the fields they draw on. Term lengths print as years, then months, then days, and
' only the parts above zero appear.
Imports FENRIZA.Utilities
Imports FENRIZA.CaseConstants

Partial Public Class cCaseCharge
    Inherits cBaseCaseCharge
    Implements IMultiSelectChildren


#Region " Property definitions "

    ''' <summary>
    ''' Response to request for document rules report on the docket.
    ''' </summary>
    ''' <value>Sting containing a line of text with case charge information in it.</value>
    ''' <returns>A string containing response to a docket rules report request for the docket.</returns>
    Public ReadOnly Property Docket_Status As String
        Get
            ' Stays empty unless an action has been taken and a sentence status is set, so the
            ' caller gets an empty string rather than Nothing.
            Dim sbReturn As New System.Text.StringBuilder

            ' So, we return a string with data in it if the data is there and a blank string if not.

            If Me.CourtActionTaken.Length > 0 Then

                ' Pads the charge number to three digits, so charge 7 prints as 007; PadLeft never
                ' shortens, so 1234 stays 1234.
                Dim sChargeCount As String = Me.ChargeCount.ToString.PadLeft(3, Convert.ToChar("0"))

                ' The status text comes from the SentenceStatus lookup, keyed by the status
                ' number as text. The second line prints the related case number and charge
                ' count built below, leaving out either part that is not set.
                If Me.SentenceStatus > 0 Then
                    'We have a sentence status

                    sbReturn.Append(String.Format("DEFENDANT SENTENCED AS TO CHARGE: {0}{1}", sChargeCount, vbCrLf))

                    ' Built from up to two parts. Case number X with charge 2 gives "CASE# X
                    ' CHARGE 2", charge 2 alone gives "CHARGE 2", and neither set leaves it empty.
                    Dim sSentenceStatusFinder As String = String.Empty

                    ' A case number of zero length contributes nothing, and the charge part then
                    ' starts the text without a leading space.
                    If Me.SentenceStatusCaseNumber.Length > 0 Then
                        sSentenceStatusFinder = "CASE# " & Me.SentenceStatusCaseNumber
                    End If
                    ' A related charge count of zero or less is treated as not set.
                    If Me.SentenceStatusChargeCount > 0 Then
                        ' Adds a separating space only when the case number part is already
                        ' present.
                        If sSentenceStatusFinder.Length > 0 Then
                            sSentenceStatusFinder = sSentenceStatusFinder & " CHARGE " & Me.SentenceStatusChargeCount.ToString
                        Else
                            sSentenceStatusFinder = "CHARGE " & Me.SentenceStatusChargeCount.ToString
                        End If
                    End If

                    'This one here is the second part showing Case in addition to charge
                    sbReturn.Append(String.Format("CHRG {0} {1} W/ {2}{3}", sChargeCount, Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.SentenceStatus.ToString, "SentenceStatus").Description, sSentenceStatusFinder, vbCrLf))

                End If

            End If

            ' Either empty, or two CRLF-ended lines: the sentenced notice followed by the status
            ' line.
            Return sbReturn.ToString

        End Get
    End Property

    ''' <summary>
    ''' This will return community service information for the docket structure.
    ''' </summary>
    ''' <value>None needed.  Get only routine.</value>
    ''' <returns>String containing line of text for one charge in a sentence.</returns>
    Public ReadOnly Property Docket_CommunityService As String

        Get
            ' In a finding of delinqency, the court is able to order community service.  I assumed that the Hours of community service is 
            ' CommunityServiceHours, the counties hours is CostOfSupervisionRate and the county is supervised by CountyOfSupervision.

            Dim sbReturn As New System.Text.StringBuilder
            ' Stays True unless changes-only mode is on and none of this line's fields has
            ' changed.
            Dim bProceed As Boolean = True

            ' In changes-only mode the text is suppressed when none of the three listed fields has
            ' changed, even if all of them hold values; outside that mode only the values decide.
            If Me.DocketSentencingChangesOnly = True Then
                ' These field names match the three values the line below reports; a field added
                ' to the output must also be added here or a change to it alone will not print the
                ' line.
                If Not Me.HasAnyOfFieldChanged("CountyOfSupervision,CostOfSupervisionRate,CommunityServiceHours") Then
                    bProceed = False
                End If
            End If

            ' The all-three test below still applies after the change gate, so a changed but
            ' zeroed field prints nothing.
            If bProceed = True Then

                ' Same three-digit zero padding as the other docket lines, so every charge number
                ' lines up on the report.
                Dim sChargeCount As String = Me.ChargeCount.ToString.PadLeft(3, Convert.ToChar("0"))

                ' All three values must be above zero; a county of 0, a cost of 0 or zero hours
                ' suppresses the whole line rather than printing a partial one.
                If Me.CountyOfSupervision > 0 AndAlso Me.CostOfSupervisionRate > 0 AndAlso Me.CommunityServiceHours > 0 Then
                    ' Format with "N" prints the cost with grouping and two decimals, so 40 hours
                    ' and a cost of 1500 give "COMM SERVICE - 40 HOURS - <county name> COUNTY -
                    ' COST $1,500.00 - CHRG 001" under a culture that uses commas and periods.
                    sbReturn.Append(String.Format("COMM SERVICE - {0} HOURS - {1} COUNTY - COST ${2} - CHRG {3}{4}", Me.CommunityServiceHours.ToString, Me.ParentCase.GlobalClass.Counties.GetByCountyID(Me.CountyOfSupervision).CountyName, Format(Me.CostOfSupervisionRate, "N"), sChargeCount, vbCrLf))
                End If

            End If

            ' Empty when gated out or when any of the three values is missing.
            Return sbReturn.ToString

        End Get

    End Property

    ''' <summary>
    ''' This will return community control information for the docket structure.
    ''' </summary>
    ''' <value>None needed.  Get only routine.</value>
    ''' <returns>String containing line of text for one charge in a sentence.</returns>
    Public ReadOnly Property Docket_CommunityControl As String

        Get

            ' Unlike the other terms, this text is written with AppendLine on a format that
            ' already ends in vbCrLf.
            Dim sbReturn As New System.Text.StringBuilder
            ' Padded before the change gate, but only used if the gate and value checks pass.
            Dim sChargeCount As String = Me.ChargeCount.ToString.PadLeft(3, Convert.ToChar("0"))

            ' Same changes-only gate as the other docket lines, here over the three community
            ' control term fields.
            Dim bProceed As Boolean = True

            If Me.DocketSentencingChangesOnly = True Then
                ' Only the years, months and days fields are checked; this line has no code field.
                If Not Me.HasAnyOfFieldChanged("CommunityControlYears,CommunityControlMonths,CommunityControlDays") Then
                    bProceed = False
                End If
            End If

            If bProceed = True Then

                ' Each piece is either empty or a number followed by its unit and a trailing
                ' space, so they can be joined directly.
                Dim sDays, sMonths, sYears As String

                ' At least one of the three parts must be above zero; all zero prints nothing.
                If Me.CommunityControlYears > 0 OrElse Me.CommunityControlMonths > 0 OrElse Me.CommunityControlDays > 0 Then

                    ' IIf evaluates both branches and returns Object, hence the ToString; Replace
                    ' drops a ".00" so a value printing as 6.00 becomes "6 DAYS ".
                    sDays = IIf(Me.CommunityControlDays > 0, Me.CommunityControlDays.ToString & " DAYS ", "").ToString.Replace(".00", "")
                    sMonths = IIf(Me.CommunityControlMonths > 0, Me.CommunityControlMonths.ToString & " MONTHS ", "").ToString.Replace(".00", "")
                    sYears = IIf(Me.CommunityControlYears > 0, Me.CommunityControlYears.ToString & " YEARS ", "").ToString.Replace(".00", "")

                    ' Joined in years, months, days order: 1 year and 6 months gives "COMM CONTROL
                    ' - FOR 1 YEARS 6 MONTHS  - CHRG 001", with a double space left by the
                    ' trailing space of the last piece.
                    sbReturn.AppendLine(String.Format("COMM CONTROL - FOR {0} - CHRG {1}{2}", sYears & sMonths & sDays, sChargeCount, vbCrLf))

                End If

            End If

            ' Empty when gated out or when no term part is above zero.
            Return sbReturn.ToString

        End Get

    End Property


    ''' <summary>
    ''' This will return ConfinementMax information for the docket structure.
    ''' </summary>
    ''' <value>None needed.  Get only routine.</value>
    ''' <returns>String containing line of text for one charge in a sentence.</returns>
    Public ReadOnly Property Docket_ConfinementMax As String
        Get

            ' The builder stays empty in every branch that finds no matching case, which makes the
            ' property return an empty string.
            Dim sbReturn As New System.Text.StringBuilder
            ' Term pieces are only assigned inside the value check below and are only read there.
            Dim sDays, sMonths, sYears As String

            ' Three-digit zero-padded charge number shared by every branch of the maximum text.
            Dim sChargeCount As String = Me.ChargeCount.ToString.PadLeft(3, Convert.ToChar("0"))

            ' Cleared only when changes-only mode is on and none of the five listed fields has
            ' changed.
            Dim bProceed As Boolean = True

            If Me.DocketSentencingChangesOnly = True Then
                ' The confinement type code is in this list, so changing only the type still
                ' reprints the maximum line.
                If Not Me.HasAnyOfFieldChanged("MaxConfinementDays,MaxConfinementMonths,MaxConfinementYears,MaxConfinementCode,ConfinementTypeCode") Then
                    bProceed = False
                End If
            End If

            ' The gate controls whether the value check below runs at all.
            If bProceed = True Then
                ' Or evaluates every operand; the line is attempted when any term part, the
                ' maximum code or the confinement type code is set.
                If Me.MaxConfinementDays > 0 Or _
                Me.MaxConfinementMonths > 0 Or _
                Me.MaxConfinementYears > 0 Or _
                Me.MaxConfinementCode.Length > 0 Or _
                Me.ConfinementTypeCode.Length > 0 Then

                    ' Term pieces use the same trailing-space and ".00" stripping scheme as the
                    ' other docket lines.
                    sDays = IIf(Me.MaxConfinementDays > 0, Me.MaxConfinementDays.ToString & " DAYS ", "").ToString.Replace(".00", "")
                    sMonths = IIf(Me.MaxConfinementMonths > 0, Me.MaxConfinementMonths.ToString & " MONTHS ", "").ToString.Replace(".00", "")
                    sYears = IIf(Me.MaxConfinementYears > 0, Me.MaxConfinementYears.ToString & " YEARS ", "").ToString.Replace(".00", "")

                    ' The lookup category switches to JuvenileCommitment when the court type's
                    ' sentencing format is juvenile in any letter case. Without a parent case,
                    ' court type or presentation, the ConfinementType category is used.
                    Dim sConfinementType As String = "ConfinementType"
                    ' Each link is checked before SentencingFormat is read, so a charge with no
                    ' parent case keeps the default ConfinementType category.
                    If Me.ParentCase IsNot Nothing AndAlso Me.ParentCase.CourtType IsNot Nothing AndAlso Me.ParentCase.CourtType.CourtTypePresentation IsNot Nothing Then
                        ' ToLower makes the match ignore letter case, so "Juvenile" and "JUVENILE"
                        ' both switch the category.
                        If Me.ParentCase.CourtType.CourtTypePresentation.SentencingFormat.ToLower = "juvenile" Then
                            sConfinementType = "JuvenileCommitment"
                        End If
                    End If

                    ' With a type code, every branch needs the type found in the chosen lookup
                    ' category; if it is not found, nothing is printed, even for LIF or DEA.
                    If Me.ConfinementTypeCode.Length > 0 Then
                        ' String.Compare with True ignores case, so "lif" also prints the life
                        ' text; the lookup is repeated to fetch the description once it is known
                        ' to exist.
                        If String.Compare(Me.MaxConfinementCode, "LIF", True) = 0 AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType) IsNot Nothing Then

                            ' For example a type whose description is D with code LIF gives "MAX
                            ' CONF - D FOR LIFE - CHRG 001".
                            sbReturn.Append(String.Format("MAX CONF - {0} FOR LIFE - CHRG {1}{2}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType).Description, sChargeCount, vbCrLf))

                        ElseIf String.Compare(Me.MaxConfinementCode, "DEA", True) = 0 AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType) IsNot Nothing Then

                            ' Death uses the type description with the fixed word DEATH and no
                            ' term.
                            sbReturn.Append(String.Format("MAX CONF - {0} DEATH - CHRG {1}{2}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType).Description, sChargeCount, vbCrLf))

                        ElseIf String.Compare(Me.MaxConfinementCode, "19", True) = 0 AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType) IsNot Nothing Then

                            ' Code 19 prints the fixed 19TH wording instead of the term.
                            sbReturn.Append(String.Format("MAX CONF - {0} 19TH - CHRG {1}{2}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType).Description, sChargeCount, vbCrLf))


                        ElseIf String.Compare(Me.MaxConfinementCode, "21", True) = 0 AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType) IsNot Nothing Then
                            ' Code 21 prints the fixed 21ST wording instead of the term.
                            sbReturn.Append(String.Format("MAX CONF - {0} 21ST - CHRG {1}{2}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType).Description, sChargeCount, vbCrLf))
                        Else
                            ' Any other code, including an empty one, needs at least one term part
                            ' above zero and a found type; otherwise nothing is appended.
                            If sDays.Length > 0 OrElse sMonths.Length > 0 OrElse sYears.Length > 0 Then
                                ' Guards the Description read on the next line.
                                If Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType) IsNot Nothing Then
                                    ' For example type description D with 2 years gives "MAX CONF
                                    ' - D FOR 2 YEARS  - CHRG 001".
                                    sbReturn.Append(String.Format("MAX CONF - {0} FOR {1} - CHRG {2}{3}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType).Description, sYears & sMonths & sDays, sChargeCount, vbCrLf))
                                End If
                            End If
                        End If
                    Else
                        ' Without a type code the special codes print fixed text and need no
                        ' lookup.
                        If String.Compare(Me.MaxConfinementCode, "LIF", True) = 0 Then
                            ' Life wording, with no type description and no term.
                            sbReturn.Append(String.Format("MAX CONF - FOR LIFE - CHRG {0}{1}", sChargeCount, vbCrLf))
                        ElseIf String.Compare(Me.MaxConfinementCode, "DEA", True) = 0 Then
                            ' Death wording, with no type description and no term.
                            sbReturn.Append(String.Format("MAX CONF - DEATH - CHRG {0}{1}", sChargeCount, vbCrLf))
                        ElseIf String.Compare(Me.MaxConfinementCode, "19", True) = 0 Then
                            ' Fixed 19TH wording, no term.
                            sbReturn.Append(String.Format("MAX CONF - 19TH - CHRG {0}{1}", sChargeCount, vbCrLf))
                        ElseIf String.Compare(Me.MaxConfinementCode, "21", True) = 0 Then
                            ' Fixed 21ST wording, no term.
                            sbReturn.Append(String.Format("MAX CONF - 21ST - CHRG {0}{1}", sChargeCount, vbCrLf))
                        Else
                            ' Appends without checking the term, so a maximum code other than the
                            ' four handled ones and no term parts gives "MAX CONF - FOR  - CHRG
                            ' 001".
                            sbReturn.Append(String.Format("MAX CONF - FOR {0} - CHRG {1}{2}", sYears & sMonths & sDays, sChargeCount, vbCrLf))
                        End If
                    End If


                End If
            End If

            ' Empty when gated out, when nothing is set, or when a type code is set but not found
            ' in its lookup category.
            Return sbReturn.ToString
        End Get
    End Property


    ''' <summary>
    ''' This will return ConfinementMin information for the docket structure.
    ''' </summary>
    ''' <value>None needed.  Get only routine.</value>
    ''' <returns>String containing line of text for one charge in a sentence.</returns>
    Public ReadOnly Property Docket_ConfinementMin As String
        Get

            ' Holds the minimum confinement text, or stays empty when no branch matches.
            Dim sbReturn As New System.Text.StringBuilder
            ' Term pieces are filled only once the value check passes.
            Dim sDays, sMonths, sYears As String

            ' Three-digit zero-padded charge number for this line.
            Dim sChargeCount As String = Me.ChargeCount.ToString.PadLeft(3, Convert.ToChar("0"))

            ' Cleared only when changes-only mode is on and none of the four listed fields has
            ' changed.
            Dim bProceed As Boolean = True

            If Me.DocketSentencingChangesOnly = True Then
                ' Unlike the maximum line, ConfinementTypeCode is not listed, so in changes-only
                ' mode a change to the type alone does not reprint this line.
                If Not Me.HasAnyOfFieldChanged("MinConfinementDays,MinConfinementMonths,MinConfinementYears,MinConfinementCode") Then
                    bProceed = False
                End If
            End If

            ' The value check below runs only when the gate allows.
            If bProceed = True Then
                ' The type code is not part of this test, so a type code with no minimum term or
                ' code prints nothing.
                If Me.MinConfinementDays > 0 OrElse _
                    Me.MinConfinementMonths > 0 OrElse _
                    Me.MinConfinementYears > 0 OrElse _
                    Me.MinConfinementCode.Length > 0 Then


                    ' Same trailing-space and ".00" stripping scheme as the maximum line.
                    sDays = IIf(Me.MinConfinementDays > 0, Me.MinConfinementDays.ToString & " DAYS ", "").ToString.Replace(".00", "")
                    sMonths = IIf(Me.MinConfinementMonths > 0, Me.MinConfinementMonths.ToString & " MONTHS ", "").ToString.Replace(".00", "")
                    sYears = IIf(Me.MinConfinementYears > 0, Me.MinConfinementYears.ToString & " YEARS ", "").ToString.Replace(".00", "")

                    ' Chosen exactly as for the maximum line: JuvenileCommitment when the court
                    ' type's sentencing format is juvenile, otherwise ConfinementType.
                    Dim sConfinementType As String = "ConfinementType"
                    ' Checks each link in turn so a missing parent case, court type or
                    ' presentation leaves the default category.
                    If Me.ParentCase IsNot Nothing AndAlso Me.ParentCase.CourtType IsNot Nothing AndAlso Me.ParentCase.CourtType.CourtTypePresentation IsNot Nothing Then
                        ' Case-insensitive test through ToLower.
                        If Me.ParentCase.CourtType.CourtTypePresentation.SentencingFormat.ToLower = "juvenile" Then
                            sConfinementType = "JuvenileCommitment"
                        End If
                    End If

                    ' The minimum line handles only LIF and DEA as special codes; 19 and 21 fall
                    ' through to the term text.
                    If Me.ConfinementTypeCode.Length > 0 Then
                        ' Needs the type found in its category; the lookup runs again on the next
                        ' line to read the description.
                        If String.Compare(Me.MinConfinementCode, "LIF", True) = 0 AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType) IsNot Nothing Then
                            ' Life wording with the type description and no term.
                            sbReturn.Append(String.Format("MIN CONF - {0} FOR LIFE - CHRG {1}{2}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType).Description, sChargeCount, vbCrLf))
                        ElseIf String.Compare(Me.MinConfinementCode, "DEA", True) = 0 AndAlso Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType) IsNot Nothing Then
                            ' Death wording with the type description and no term.
                            sbReturn.Append(String.Format("MIN CONF - {0} DEATH - CHRG {1}{2}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType).Description, sChargeCount, vbCrLf))
                        Else
                            ' Without a special code, a term part above zero is required,
                            ' otherwise nothing is appended.
                            If sDays.Length > 0 OrElse sMonths.Length > 0 OrElse sYears.Length > 0 Then
                                ' Guards the Description read on the next line.
                                If Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType) IsNot Nothing Then
                                    ' For example type description D with 90 days gives "MIN CONF
                                    ' - D FOR 90 DAYS  - CHRG 001".
                                    sbReturn.Append(String.Format("MIN CONF - {0} FOR {1} - CHRG {2}{3}", Me.GlobalClass.Lookups.GetByCode(Me.ConfinementTypeCode, sConfinementType).Description, sYears & sMonths & sDays, sChargeCount, vbCrLf))
                                End If
                            End If
                        End If
                    Else
                        ' Without a type code, LIF and DEA print fixed wording with no lookup.
                        If String.Compare(Me.MinConfinementCode, "LIF", True) = 0 Then
                            ' Life wording, no type description.
                            sbReturn.Append(String.Format("MIN CONF - FOR LIFE - CHRG {0}{1}", sChargeCount, vbCrLf))
                        ElseIf String.Compare(Me.MinConfinementCode, "DEA", True) = 0 Then
                            ' Death wording, no type description.
                            sbReturn.Append(String.Format("MIN CONF - DEATH - CHRG {0}{1}", sChargeCount, vbCrLf))
                        Else
                            ' Appends even when the term is empty, so a code such as 19 with no
                            ' term parts gives "MIN CONF - FOR  - CHRG 001".
                            sbReturn.Append(String.Format("MIN CONF - FOR {0} - CHRG {1}{2}", sYears & sMonths & sDays, sChargeCount, vbCrLf))
                        End If
                    End If

                End If
            End If

            ' Empty when gated out, when nothing is set, or when the type code is not found in its
            ' category.
            Return sbReturn.ToString
        End Get
    End Property

    ''' <summary>
    ''' This is the tring used on the docket report when the  client has been granted credit for time served on the case.
    ''' This comes from the sentance window on the case.
    ''' </summary>
    ''' <value>String that is not used.</value>
    ''' <returns>String with credit time served if found or empty string if nothing is found.</returns>
    Public ReadOnly Property Docket_CreditTimeServed As String
        Get
            ' Built in up to four pieces, each appended only when its data is present.
            Dim sbReturn As New System.Text.StringBuilder
            ' Term pieces are assigned only inside the value check below.
            Dim sDays, sMonths, sYears As String

            ' Three-digit zero-padded charge number for the closing CHRG piece.
            Dim sChargeCount As String = Me.ChargeCount.ToString.PadLeft(3, Convert.ToChar("0"))

            ' Cleared only when changes-only mode is on and none of the four listed fields has
            ' changed.
            Dim bProceed As Boolean = True

            If Me.DocketSentencingChangesOnly = True Then
                ' Lists the three term fields and the code, which are all the fields this line
                ' prints.
                If Not Me.HasAnyOfFieldChanged("CreditTimeServedDays,CreditTimeServedMonths,CreditTimeServedYears,CreditTimeServedCode") Then
                    bProceed = False
                End If
            End If

            ' The value check runs only when the gate allows.
            If bProceed = True Then
                ' Any term part above zero or a non-empty code starts the line.
                If Me.CreditTimeServedDays > 0 OrElse _
                    Me.CreditTimeServedMonths > 0 OrElse _
                    Me.CreditTimeServedYears > 0 OrElse _
                    Me.CreditTimeServedCode.Length > 0 Then

                    ' Same trailing-space and ".00" stripping scheme as the other term lines.
                    sDays = IIf(Me.CreditTimeServedDays > 0, Me.CreditTimeServedDays.ToString & " DAYS ", "").ToString.Replace(".00", "")
                    sMonths = IIf(Me.CreditTimeServedMonths > 0, Me.CreditTimeServedMonths.ToString & " MONTHS ", "").ToString.Replace(".00", "")
                    sYears = IIf(Me.CreditTimeServedYears > 0, Me.CreditTimeServedYears.ToString & " YEARS ", "").ToString.Replace(".00", "")

                    ' Fixed opening text; the optional pieces after it each begin with "- ".
                    sbReturn.Append("CREDIT FOR TIME SERVED ")

                    ' The code is printed as stored, with no lookup.
                    If Me.CreditTimeServedCode.Length > 0 Then
                        sbReturn.Append(String.Format("- {0} ", Me.CreditTimeServedCode))
                    End If

                    ' Re-tests the term so a code-only credit does not print an empty "- " piece.
                    If Me.CreditTimeServedDays > 0 OrElse _
                        Me.CreditTimeServedMonths > 0 OrElse _
                        Me.CreditTimeServedYears > 0 Then


                        ' The term piece ends with its own trailing space, so 30 days with no code
                        ' gives "CREDIT FOR TIME SERVED - 30 DAYS  - CHRG 001".
                        sbReturn.Append(String.Format("- {0} ", sYears & sMonths & sDays))
                    End If

                    ' Always closes the line with the charge number once the value check has
                    ' passed.
                    sbReturn.Append(String.Format("- CHRG {0}{1}", sChargeCount, vbCrLf))

                End If
            End If
            ' Empty when gated out or when neither a term nor a code is set.
            Return sbReturn.ToString
        End Get
    End Property

    ''' <summary>
    ''' This is the tring used on the docket report when the client has been given 
    ''' restricted or suspended drivers license by the court.
    ''' </summary>
    ''' <value>String that is not used.</value>
    ''' <returns>String with suspendedinformation if found or empty string if nothing is found.</returns>
    Public ReadOnly Property Docket_LicenseRestricted As String
        Get
            ' Holds the restricted licence text, or stays empty.
            Dim sbReturn As New System.Text.StringBuilder
            ' Term pieces are filled only inside the value check.
            Dim sDays, sMonths, sYears As String

            ' Three-digit zero-padded charge number for this line.
            Dim sChargeCount As String = Me.ChargeCount.ToString.PadLeft(3, Convert.ToChar("0"))

            ' Cleared only when changes-only mode is on and none of the four listed fields has
            ' changed.
            Dim bProceed As Boolean = True

            If Me.DocketSentencingChangesOnly = True Then
                ' The restriction code is listed with the three term fields because it changes the
                ' printed text.
                If Not Me.HasAnyOfFieldChanged("LicenseRestrictedDays,LicenseRestrictedMonths,LicenseRestrictedYears,LicenseRestrictedCode") Then
                    bProceed = False
                End If
            End If

            ' The value check runs only when the gate allows.
            If bProceed = True Then
                ' Any term part or a non-empty code prints the line; a code alone prints with an
                ' empty term.
                If Me.LicenseRestrictedDays > 0 OrElse _
                    Me.LicenseRestrictedMonths > 0 OrElse _
                    Me.LicenseRestrictedYears > 0 OrElse _
                    Me.LicenseRestrictedCode.Length > 0 Then

                    ' Same trailing-space and ".00" stripping scheme as the other term lines.
                    sDays = IIf(Me.LicenseRestrictedDays > 0, Me.LicenseRestrictedDays.ToString & " DAYS ", "").ToString.Replace(".00", "")
                    sMonths = IIf(Me.LicenseRestrictedMonths > 0, Me.LicenseRestrictedMonths.ToString & " MONTHS ", "").ToString.Replace(".00", "")
                    sYears = IIf(Me.LicenseRestrictedYears > 0, Me.LicenseRestrictedYears.ToString & " YEARS ", "").ToString.Replace(".00", "")

                    ' Stays empty when no restriction code is set, which drops the parenthesised
                    ' part.
                    Dim sRestrictionReason As String = String.Empty

                    ' Any non-empty code gives the same reason text; the code's own value is not
                    ' read.
                    If Me.LicenseRestrictedCode.Length > 0 Then
                        ' Fixed reason text for every code value.
                        sRestrictionReason = "INTERLOCK DEVICE"
                    End If

                    ' The IIf supplies either " (reason) " or a single space, so 1 year with a
                    ' code gives "DL RESTRICTED (INTERLOCK DEVICE) FOR 1 YEARS  - CHRG 001" and
                    ' without one "DL RESTRICTED FOR 1 YEARS  - CHRG 001".
                    sbReturn.Append(String.Format("DL RESTRICTED{0}FOR {1} - CHRG {2}{3}", IIf(sRestrictionReason.Length > 0, " (" & sRestrictionReason & ") ", " ").ToString, sYears & sMonths & sDays, sChargeCount, vbCrLf))

                End If
            End If

            ' Empty when gated out or when neither a term nor a code is set.
            Return sbReturn.ToString
        End Get
    End Property

    ''' <summary>
    ''' This is the tring used on the docket report when the client has been given 
    ''' suspended drivers license by the court.
    ''' </summary>
    ''' <value>String that is not used.</value>
    ''' <returns>String with suspendedinformation if found or empty string if nothing is found.</returns>
    Public ReadOnly Property Docket_LicenseSuspended As String
        Get
            ' Holds the suspended licence text, or stays empty for the NA code.
            Dim sbReturn As New System.Text.StringBuilder
            ' Term pieces are used only by the Case Else branch below.
            Dim sDays, sMonths, sYears As String

            ' Three-digit zero-padded charge number for this line.
            Dim sChargeCount As String = Me.ChargeCount.ToString.PadLeft(3, Convert.ToChar("0"))

            ' Cleared only when changes-only mode is on and none of the four listed fields has
            ' changed.
            Dim bProceed As Boolean = True

            If Me.DocketSentencingChangesOnly = True Then
                ' The code is listed because it chooses which wording is printed.
                If Not Me.HasAnyOfFieldChanged("LicenseSuspendedDays,LicenseSuspendedMonths,LicenseSuspendedYears,LicenseSuspendedCode") Then
                    bProceed = False
                End If
            End If

            ' The value check runs only when the gate allows.
            If bProceed = True Then
                ' Any term part or a non-empty code enters the code selection.
                If Me.LicenseSuspendedDays > 0 OrElse _
                    Me.LicenseSuspendedMonths > 0 OrElse _
                    Me.LicenseSuspendedYears > 0 OrElse _
                    Me.LicenseSuspendedCode.Length > 0 Then

                    ' Computed for every code, though only the Case Else branch prints them.
                    sDays = IIf(Me.LicenseSuspendedDays > 0, Me.LicenseSuspendedDays.ToString & " DAYS ", "").ToString.Replace(".00", "")
                    sMonths = IIf(Me.LicenseSuspendedMonths > 0, Me.LicenseSuspendedMonths.ToString & " MONTHS ", "").ToString.Replace(".00", "")
                    sYears = IIf(Me.LicenseSuspendedYears > 0, Me.LicenseSuspendedYears.ToString & " YEARS ", "").ToString.Replace(".00", "")

                    ''LicenseSuspendedDays  	LicenseSuspendedCode 	        LicenseSuspendedDescription
                    ''    180               	LIF 	                        Lifetime
                    ''    180               	SR  	                        Special Restricted
                    ''    180               	RES 	                        Restricted
                    ''    180                   UNK 	                        Unknown
                    ''    180                   19 	                        Until 19th Birthday
                    ''    180                   21 	                        Until 21st Birthday

                    Select Case Me.LicenseSuspendedCode

                        ' Select Case matches the code exactly as stored; no upper-casing is done
                        ' first.
                        Case "LIF"

                            ' Life wording ignores any term values.
                            sbReturn.Append(String.Format("DL SUSPENDED - FOR LIFE - CHRG {0}{1}", sChargeCount, vbCrLf))

                        ' Fixed 19th birthday wording, term ignored.
                        Case "19"

                            ' Prints the fixed wording; any stored term is not shown.
                            sbReturn.Append(String.Format("DL SUSPENDED - UNTIL 19TH BIRTHDAY - CHRG {0}{1}", sChargeCount, vbCrLf))

                        ' Fixed 21st birthday wording, term ignored.
                        Case "21"

                            ' Prints the fixed wording; any stored term is not shown.
                            sbReturn.Append(String.Format("DL SUSPENDED - UNTIL 21ST BIRTHDAY - CHRG {0}{1}", sChargeCount, vbCrLf))
                        ' UNK prints the unknown wording instead of the term.
                        Case "UNK"

                            ' Fixed unknown wording, term ignored.
                            sbReturn.Append(String.Format("DL SUSPENDED - FOR UNKNOWN - CHRG {0}{1}", sChargeCount, vbCrLf))
                        ' NA suppresses the line even when a term is stored.
                        Case "NA"
                            ' do nothing

                        Case Else
                            ' SR, RES, an empty code and any unlisted code print the term; the {0}
                            ' slot is filled with an empty string, so 180 days gives "DL SUSPENDED
                            ' - FOR 180 DAYS  - CHRG 001".
                            sbReturn.Append(String.Format("DL SUSPENDED {0}- FOR {1} - CHRG {2}{3}", "", sYears & sMonths & sDays, sChargeCount, vbCrLf))

                    End Select

                End If
            End If

            ' Empty when gated out, when nothing is set, or for the NA code.
            Return sbReturn.ToString
        End Get
    End Property

    ''' <summary>
    ''' This will return drug trafficking term information for the docket structure.
    ''' </summary>
    ''' <value>None needed.  Get only routine.</value>
    ''' <returns>String containing line of text for one charge in a sentence.</returns>
    Public ReadOnly Property Docket_DrugTerm As String
        Get
            ' Holds the drug term text, or stays empty.
            Dim sbReturn As New System.Text.StringBuilder
            ' Term pieces are filled only inside the value check.
            Dim sDays, sMonths, sYears As String

            ' Three-digit zero-padded charge number for this line.
            Dim sChargeCount As String = Me.ChargeCount.ToString.PadLeft(3, Convert.ToChar("0"))

            ' Cleared only when changes-only mode is on and none of the three term fields has
            ' changed.
            Dim bProceed As Boolean = True

            If Me.DocketSentencingChangesOnly = True Then
                ' Only the three term fields are checked; this line has no code field.
                If Not Me.HasAnyOfFieldChanged("DrugTraffickingTermDays,DrugTraffickingTermMonths,DrugTraffickingTermYears") Then
                    bProceed = False
                End If
            End If

            ' The value check runs only when the gate allows.
            If bProceed = True Then
                ' At least one term part above zero is required, so the term text below is never
                ' empty.
                If Me.DrugTraffickingTermDays > 0 OrElse Me.DrugTraffickingTermMonths > 0 OrElse Me.DrugTraffickingTermYears > 0 Then
                    ' Same trailing-space and ".00" stripping scheme as the other term lines.
                    sDays = IIf(Me.DrugTraffickingTermDays > 0, Me.DrugTraffickingTermDays.ToString & " DAYS ", "").ToString.Replace(".00", "")
                    sMonths = IIf(Me.DrugTraffickingTermMonths > 0, Me.DrugTraffickingTermMonths.ToString & " MONTHS ", "").ToString.Replace(".00", "")
                    sYears = IIf(Me.DrugTraffickingTermYears > 0, Me.DrugTraffickingTermYears.ToString & " YEARS ", "").ToString.Replace(".00", "")

                    'DRUG TERM - 5 MONTHS - CHRG 001 

                    sbReturn.Append(String.Format("DRUG TERM - {0} - CHRG {1}{2}", sYears & sMonths & sDays, sChargeCount, vbCrLf))
                End If
            End If

            ' Empty when gated out or when all three term parts are zero.
            Return sbReturn.ToString
        End Get
    End Property

    ''' <summary>
    ''' This will return probation information for the docket structure.
    ''' </summary>
    ''' <value>None needed.  Get only routine.</value>
    ''' <returns>String containing line of text for one charge in a sentence.</returns>
    Public ReadOnly Property Docket_Probation As String
        Get
            ' Holds the probation text, or stays empty when no branch matches.
            Dim sbReturn As New System.Text.StringBuilder
            ' Term pieces are filled only inside the value check.
            Dim sDays, sMonths, sYears As String

            ' Three-digit zero-padded charge number for this line.
            Dim sChargeCount As String = Me.ChargeCount.ToString.PadLeft(3, Convert.ToChar("0"))

            ' Cleared only when changes-only mode is on and none of the five listed fields has
            ' changed.
            Dim bProceed As Boolean = True

            If Me.DocketSentencingChangesOnly = True Then
                ' Both the length code and the type code are listed, since each one changes the
                ' printed wording.
                If Not Me.HasAnyOfFieldChanged("ProbationLengthDays,ProbationLengthMonths,ProbationLengthYears,ProbationLengthCode,ProbationTypeCode") Then
                    bProceed = False
                End If
            End If

            ' The value check runs only when the gate allows.
            If bProceed = True Then

                ' Or evaluates every operand; any term part, length code or type code attempts the
                ' line.
                If Me.ProbationLengthDays > 0 Or _
                        Me.ProbationLengthMonths > 0 Or _
                        Me.ProbationLengthYears > 0 Or _
                        Me.ProbationLengthCode.Length > 0 Or _
                        Me.ProbationTypeCode.Length > 0 Then

                    ' Same trailing-space and ".00" stripping scheme as the other term lines.
                    sDays = IIf(Me.ProbationLengthDays > 0, Me.ProbationLengthDays.ToString & " DAYS ", "").ToString.Replace(".00", "")
                    sMonths = IIf(Me.ProbationLengthMonths > 0, Me.ProbationLengthMonths.ToString & " MONTHS ", "").ToString.Replace(".00", "")
                    sYears = IIf(Me.ProbationLengthYears > 0, Me.ProbationLengthYears.ToString & " YEARS ", "").ToString.Replace(".00", "")

                    ' JuvenileProbation replaces the default ProbationType category under a
                    ' juvenile sentencing format, in any letter case.
                    Dim sProbationType As String = "ProbationType"
                    ' Checks each link so that a missing parent case, court type or presentation
                    ' keeps the default category.
                    If Me.ParentCase IsNot Nothing AndAlso Me.ParentCase.CourtType IsNot Nothing AndAlso Me.ParentCase.CourtType.CourtTypePresentation IsNot Nothing Then
                        If Me.ParentCase.CourtType.CourtTypePresentation.SentencingFormat.ToLower = "juvenile" Then
                            sProbationType = "JuvenileProbation"
                        End If
                    End If

                    ' With a type code, every branch needs the type found in its category; if it
                    ' is not found, nothing is printed.
                    If Me.ProbationTypeCode.Length > 0 Then
                        ' This lookup goes through the parent case's GlobalClass, while the
                        ' confinement lines use the charge's own GlobalClass.
                        If String.Compare(Me.ProbationLengthCode, "LIF", True) = 0 AndAlso Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, sProbationType) IsNot Nothing Then

                            ' The description is followed by the length code in parentheses, so
                            ' description D with code LIF gives "PROBATION - D (LIF) - FOR LIFE -
                            ' CHRG 001".
                            sbReturn.Append(String.Format("PROBATION - {0} - FOR LIFE - CHRG {1}{2}", Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, sProbationType).Description & " (" & Me.ProbationLengthCode & ")", sChargeCount, vbCrLf))

                        ElseIf String.Compare(Me.ProbationLengthCode, "19", True) = 0 AndAlso Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, sProbationType) IsNot Nothing Then

                            ' 19th birthday wording, with the type description and the code in
                            ' parentheses.
                            sbReturn.Append(String.Format("PROBATION - {0} - UNTIL 19TH BIRTHDAY - CHRG {1}{2}", Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, sProbationType).Description & " (" & Me.ProbationLengthCode & ")", sChargeCount, vbCrLf))

                        ElseIf String.Compare(Me.ProbationLengthCode, "21", True) = 0 AndAlso Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, sProbationType) IsNot Nothing Then

                            ' 21st birthday wording, with the type description and the code in
                            ' parentheses.
                            sbReturn.Append(String.Format("PROBATION - {0} - UNTIL 21ST BIRTHDAY - CHRG {1}{2}", Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, sProbationType).Description & " (" & Me.ProbationLengthCode & ")", sChargeCount, vbCrLf))

                        Else
                            ' Unlike the confinement lines, no term is required here, so an empty
                            ' length code and no term print "D () - FOR  - CHRG".
                            If Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, sProbationType) IsNot Nothing Then
                                ' For example description D, length code empty and 2 years gives
                                ' "PROBATION - D () - FOR 2 YEARS  - CHRG 001".
                                sbReturn.Append(String.Format("PROBATION - {0} - FOR {1} - CHRG {2}{3}", Me.ParentCase.GlobalClass.Lookups.GetByCode(Me.ProbationTypeCode, sProbationType).Description & " (" & Me.ProbationLengthCode & ")", sYears & sMonths & sDays, sChargeCount, vbCrLf))
                            End If
                        End If
                    Else
                        ' Without a type code, the length code chooses fixed wording with no
                        ' lookup.
                        If String.Compare(Me.ProbationLengthCode, "LIF", True) = 0 Then
                            ' The {0} slot is filled with an empty string, leaving "PROBATION -
                            ' FOR LIFE".
                            sbReturn.Append(String.Format("PROBATION {0}- FOR LIFE - CHRG {1}{2}", String.Empty, sChargeCount, vbCrLf))
                        ElseIf String.Compare(Me.ProbationLengthCode, "19", True) = 0 Then
                            ' Fixed 19th birthday wording, no type description.
                            sbReturn.Append(String.Format("PROBATION {0}- UNTIL 19TH BIRTHDAY - CHRG {1}{2}", String.Empty, sChargeCount, vbCrLf))

                        ElseIf String.Compare(Me.ProbationLengthCode, "21", True) = 0 Then
                            ' Fixed 21st birthday wording, no type description.
                            sbReturn.Append(String.Format("PROBATION {0}- UNTIL 21ST BIRTHDAY - CHRG {1}{2}", String.Empty, sChargeCount, vbCrLf))
                        Else
                            ' Any other length code needs a term part above zero, otherwise
                            ' nothing is appended.
                            If sDays.Length > 0 OrElse sMonths.Length > 0 OrElse sYears.Length > 0 Then
                                ' For example 6 months gives "PROBATION - FOR 6 MONTHS  - CHRG
                                ' 001".
                                sbReturn.Append(String.Format("PROBATION {0}- FOR {1} - CHRG {2}{3}", String.Empty, sYears & sMonths & sDays, sChargeCount, vbCrLf))
                            End If
                        End If
                    End If

                End If
            End If
            ' Empty when gated out, when nothing is set, or when a type code is not found in its
            ' category.
            Return sbReturn.ToString
        End Get
    End Property

    ''' <summary>
    ''' This will return suspended information for the docket structure.
    ''' </summary>
    ''' <value>None needed.  Get only routine.</value>
    ''' <returns>String containing line of text for one charge in a sentence.</returns>
    Public ReadOnly Property Docket_Suspended As String
        Get
            ' Holds the suspended confinement text, or stays empty.
            Dim sbReturn As New System.Text.StringBuilder
            ' Term pieces are filled only inside the value check.
            Dim sDays, sMonths, sYears As String

            ' Three-digit zero-padded charge number for this line.
            Dim sChargeCount As String = Me.ChargeCount.ToString.PadLeft(3, Convert.ToChar("0"))

            ' Cleared only when changes-only mode is on and none of the three term fields has
            ' changed.
            Dim bProceed As Boolean = True

            If Me.DocketSentencingChangesOnly = True Then
                ' Only the three term fields are checked; this line has no code field.
                If Not Me.HasAnyOfFieldChanged("SuspendConfinementDays,SuspendConfinementMonths,SuspendConfinementYears") Then
                    bProceed = False
                End If
            End If

            ' The value check runs only when the gate allows.
            If bProceed = True Then
                ' At least one term part above zero is required, so the printed term is never
                ' empty.
                If Me.SuspendConfinementDays > 0 OrElse _
                    Me.SuspendConfinementMonths > 0 OrElse _
                    Me.SuspendConfinementYears > 0 Then

                    ' Same trailing-space and ".00" stripping scheme as the other term lines.
                    sDays = IIf(Me.SuspendConfinementDays > 0, Me.SuspendConfinementDays.ToString & " DAYS ", "").ToString.Replace(".00", "")
                    sMonths = IIf(Me.SuspendConfinementMonths > 0, Me.SuspendConfinementMonths.ToString & " MONTHS ", "").ToString.Replace(".00", "")
                    sYears = IIf(Me.SuspendConfinementYears > 0, Me.SuspendConfinementYears.ToString & " YEARS ", "").ToString.Replace(".00", "")

                    ' For example 1 year and 30 days gives "SUSPENDED - 1 YEARS 30 DAYS  - CHRG
                    ' 001".
                    sbReturn.Append(String.Format("SUSPENDED - {0} - CHRG {1}{2}", sYears & sMonths & sDays, sChargeCount, vbCrLf))
                End If
            End If

            ' Empty when gated out or when all three term parts are zero.
            Return sbReturn.ToString
        End Get
    End Property

#End Region


End Class 'cCaseCharge
