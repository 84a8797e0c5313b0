' Decides whether a case may elect driving school or a civil hearing, whether its fines were or
' can be reduced or dismissed, and applies automatic disposition rules. AutoDisposeCase is the
' entry point. It resolves a disposition type string through GetAutoDispositionTypeString and
' confirms with ShouldAutoDispose that a matching rule exists in AutoDispositions, taken from the
' case type or else the court type. It then saves and refreshes the case and runs the charge,
' court-type and compliance passes before a final save. The type string is shared by reference, so
' a paid fine found on a reduced or dismissed fee can change the rules that later charges and the
' compliance pass use. Each matching rule fills a charge, event, process-action or fee field,
' usually only when that field is blank or zero, or runs a report.
Imports System.ComponentModel
Imports System.Web.UI.WebControls
Imports ElvaRo
Imports ElvaRo.Enumerations

Partial Public Class cCase
    Inherits cBaseCase


#Region "School Methods"
    ''' <summary>
    ''' Returns the latest creation date, date part only, among compliances whose type equals the
    ''' fine-school code. The code defaults to "FS" when the lookup is missing and is trimmed when
    ''' found. With no matching compliance the DateTime default is returned.
    ''' </summary>
    Public Function ElectedDrivingSchoolDate() As DateTime
        Dim dtElected As DateTime = Nothing
        Dim sFS As String = "FS"
        If GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", "fineschool") IsNot Nothing Then sFS = GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", "fineschool").Code.Trim()

        For Each cp As cCaseCompliance In CaseCompliances
            If cp.ComplianceType = sFS Then
                ' The running value starts at DateTime.MinValue, so any real creation date
                ' replaces it; later dates then win.
                If cp.CreateDate.Date > dtElected.Date Then dtElected = cp.CreateDate.Date
            End If
        Next
        Return dtElected
    End Function

    ''' <summary>
    ''' True as soon as any fee's charge has a current statute offering a reduced fee distinct from
    ''' its normal fee. A ReducedFeeID of 0 means no reduced fee. Fees without a charge or statute
    ''' are skipped.
    ''' </summary>
    Public Function FineCanBeReduced() As Boolean
        For Each cf As cCaseFee In CaseFees
            If cf.CaseCharge IsNot Nothing AndAlso cf.CaseCharge.CurrentPhaseStatute IsNot Nothing Then
                For Each stof As cStatuteFee In cf.CaseCharge.CurrentPhaseStatute.StatuteFees
                    If stof.ReducedFeeID > 0 AndAlso stof.FeeID <> stof.ReducedFeeID Then Return True
                Next
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Unlike FineCanBeReduced, this checks whether a fee already on the case is the reduced fee of
    ''' some charge's statute. Every charge is paired with every case fee, so a fee can match
    ''' another charge's statute. Example: statute FeeID 5, ReducedFeeID 7; a case fee with FeeID 7
    ''' gives True, but if ReducedFeeID were 5, holding fee 5 would not count.
    ''' </summary>
    Public Function FineIsReduced() As Boolean

        Dim tcc As cCaseCharge = Nothing
        For i As Integer = CaseCharges.Count - 1 To 0 Step -1
            tcc = CaseCharges.Items(i)
            Dim tcf As cCaseFee = Nothing
            If tcc.CurrentPhaseStatute IsNot Nothing Then
                For icf As Integer = CaseFees.Count - 1 To 0 Step -1
                    tcf = CaseFees.Items(icf)
                    For Each istf As cStatuteFee In tcc.CurrentPhaseStatute.StatuteFees
                        If tcf.FeeID = istf.ReducedFeeID AndAlso istf.FeeID <> istf.ReducedFeeID Then Return True
                    Next

                Next
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when any charged fee's current statute has a statute fee with a non-zero
    ''' DismissalFeeID. Both branches of the MuniSystem/AllowSchool test return True, so only the
    ''' dismissal fee ID decides the result.
    ''' </summary>
    Public Function FineCanBeDismissed() As Boolean
        For Each cf As cCaseFee In CaseFees
            If cf.CaseCharge IsNot Nothing AndAlso cf.CaseCharge.CurrentPhaseStatute IsNot Nothing Then
                For Each stof As cStatuteFee In cf.CaseCharge.CurrentPhaseStatute.StatuteFees
                    If stof.DismissalFeeID <> 0 Then
                        If GlobalClass.Settings.MuniSystem AndAlso Not cf.CaseCharge.CurrentPhaseStatute.AllowSchool Then
                            Return True
                        Else
                            Return True
                        End If
                    End If
                Next
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Same charge-by-fee pairing as FineIsReduced, but a case fee only has to equal
    ''' DismissalFeeID. Unlike the reduced check, no inequality with the statute's base FeeID is
    ''' required.
    ''' </summary>
    Public Function FineIsDismissed() As Boolean
        Dim tcc As cCaseCharge = Nothing
        For i As Integer = CaseCharges.Count - 1 To 0 Step -1
            tcc = CaseCharges.Items(i)
            Dim tcf As cCaseFee = Nothing
            If tcc.CurrentPhaseStatute IsNot Nothing Then
                For icf As Integer = CaseFees.Count - 1 To 0 Step -1
                    tcf = CaseFees.Items(icf)
                    For Each istf As cStatuteFee In tcc.CurrentPhaseStatute.StatuteFees
                        If tcf.FeeID = istf.DismissalFeeID Then Return True
                    Next

                Next
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when any compliance type equals the fine-school code, ignoring case. Unlike
    ''' ElectedDrivingSchoolDate, the looked-up code is not trimmed here.
    ''' </summary>
    Public Function ElectedTrafficSchool() As Boolean

        Dim sFS As String = "FS"
        Dim lkFS As cLookup = GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", "fineschool")
        If lkFS IsNot Nothing Then sFS = lkFS.Code

        For Each cp As cCaseCompliance In CaseCompliances
            If String.Compare(cp.ComplianceType, sFS, True) = 0 Then Return True
        Next
        Return False
    End Function


    ''' <summary>
    ''' Function used to determine if the offense allows the driver to elect to attend school.
    ''' </summary>
    ''' <code>
    ''' If oCase.CanElectDrivingSchool() Then
    '''     oCaseEvent.CaseEventTypeID = oCase.ElectionEventTypeID 'This sets the Case Event Type to the proper selection for electing driving school.
    '''     'Populate any other fields here.
    '''     
    ''' </code>
    ''' <history>
    '''     Modified to: 
    '''         Process each case charge current phase statute to see if school is allowed. 
    '''         Check if the citation actual speed is less than the disallow school overage setting or 30 if setting is not set.
    '''         Check if the first defendants party record driver license class is CDL and return false if so.
    ''' </history>
    Public Function CanElectDrivingSchool(Optional ByVal FromBCCS As Boolean = False) As Boolean
        ' A case with no charges can never elect school.
        If CaseCharges.Count = 0 Then Return False
        '***** Process the Case Charge current phase statutes to see if the offense allows driving school ***** '
        For Each tcc As cCaseCharge In CaseCharges
            If tcc.CurrentPhaseStatute IsNot Nothing Then
                ' One charge whose statute disallows school blocks the whole case. Charges without
                ' a current phase statute are not examined at all.
                If Not tcc.CurrentPhaseStatute.AllowSchool Then Return False
                '***** Check if ability to attend driving school is based on the actual speed of the citation ***** '
                If tcc.Citation IsNot Nothing Then
                    ' Default speed-over-limit threshold, used when the statute's
                    ' DisallowSchoolOverageAmount is 0.
                    Dim iDisallowOverage As Integer = 30
                    '***** Check if the current phase statutes has a differnt disallow school overage setting ***** '
                    If tcc.CurrentPhaseStatute.DisallowSchoolOverageAmount <> 0 Then iDisallowOverage = tcc.CurrentPhaseStatute.DisallowSchoolOverageAmount
                    ' Only a positive threshold is applied, so a negative statute amount turns the
                    ' speed test off. Example: posted 55, actual 85, threshold 30 gives 30 >= 30
                    ' and school is refused; actual 84 passes.
                    If iDisallowOverage > 0 Then
                        If tcc.Citation.ActualSpeed - tcc.Citation.PostedSpeed >= iDisallowOverage Then Return False
                    End If
                End If
            End If
        Next
        '***** Check if the first defendants party record driver license class is CDL ***** '
        If FirstDefendant IsNot Nothing AndAlso FirstDefendant.Party IsNot Nothing Then
            ' The party's license class code is mapped through the DriverLicenseType lookup. A
            ' lookup key of "cdl", in any case, refuses school.
            Dim tlk As cLookup = GlobalClass.Lookups.GetByLookupGroupCode("DriverLicenseType", FirstDefendant.Party.DriversLicenseClass)
            If tlk IsNot Nothing AndAlso tlk.LookupKey.ToLower = "cdl" Then Return False
        End If

        ' if we get here, then the offense will allow the driver to attend school, subject to other validations done in the bccs
        If FromBCCS Then
            ' Extra conditions applied only for FromBCCS callers. Any one of these refuses school:
            ' an existing school election, court action on any charge, a clearance-type
            ' compliance, a fee on a payment plan, or money already paid toward assessed fees.
            If Not String.IsNullOrEmpty(Me.SchoolElection) Then Return False
            If AnyCaseChargesHaveCourtActionTaken() Then Return False
            If HasD6() Then Return False
            If CaseFees.Where(Function(x) x.PaymentPlanID > 0).ToList.Count > 0 Then Return False
            If CaseFees.GetTotalAssessedAmountPaid > 0 Then Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' True when any charge has a non-empty CourtActionTaken value.
    ''' </summary>
    Public Function AnyCaseChargesHaveCourtActionTaken() As Boolean
        For Each cc As cCaseCharge In CaseCharges
            If Not String.IsNullOrEmpty(cc.CourtActionTaken) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when any compliance's action is a clearance type, the same kind the compliance pass of
    ''' AutoDisposeCase completes.
    ''' </summary>
    Public Function HasD6() As Boolean
        Return (Me.CaseCompliances.Any(Function(x) x.ComplianceActionIsClearanceType) = True)
    End Function

    ''' <summary>
    ''' Requires a charge whose current statute has CaseEventRequired equal to 0, plus a rule whose
    ''' type equals CIVILHEARINGELECTED once spaces are removed, ignoring case. The rule search does
    ''' not depend on which charge qualified.
    ''' </summary>
    Public Function CanElectCivilHearing() As Boolean
        Dim tcc As cCaseCharge = Nothing
        Dim tad As cAutoDisposition = Nothing
        For i As Integer = CaseCharges.Count - 1 To 0 Step -1
            tcc = CaseCharges.Items(i)
            If tcc IsNot Nothing AndAlso tcc.CurrentPhaseStatute IsNot Nothing Then
                If tcc.CurrentPhaseStatute.CaseEventRequired = 0 Then
                    If AutoDispositions.Count > 0 Then
                        For j As Integer = AutoDispositions.Count - 1 To 0 Step -1
                            tad = AutoDispositions.Items(j)
                            ' Removing spaces lets a rule typed "Civil Hearing Elected" match.
                            If String.Equals(tad.AutoDispositionType.Replace(" ", ""), "CIVILHEARINGELECTED", StringComparison.CurrentCultureIgnoreCase) Then Return True
                        Next
                    End If
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when at least one rule in AutoDispositions has the given type, compared
    ''' case-insensitively.
    ''' </summary>
    Public Function ShouldAutoDispose(Optional ByVal sautoDispositionType As String = Nothing) As Boolean

        ' With no argument, the type comes from the school election. Passing Nothing through means
        ' no explicit override is applied.
        If sautoDispositionType Is Nothing Then sautoDispositionType = Me.GetAutoDispositionTypeString(sautoDispositionType)

        Dim amounts As Integer
        '***** Process the auto dispositions for a match to the auto disposition type ***** '
        amounts = Me.AutoDispositions.
                Where(Function(x) x.AutoDispositionType.ToUpper = sautoDispositionType.ToUpper).
                Count
        If amounts = 0 Then Return False

        Return True

    End Function

    ''' <summary>
    ''' RequireFeesPaid stops processing while fees are outstanding. fromWeb suppresses reports and
    ''' form printing. A non-empty autoDispositionType overrides the derived type. listCasechargeIDs
    ''' limits which charges are processed.
    ''' </summary>
    Public Sub AutoDisposeCase(Optional ByVal RequireFeesPaid As Boolean = True, Optional ByVal fromWeb As Boolean = False, Optional ByVal autoDispositionType As String = "", Optional listCasechargeIDs As List(Of Integer) = Nothing)
        ' Nothing happens when neither the case type nor the court type supplies rules.
        If AutoDispositions Is Nothing OrElse AutoDispositions.Count <= 0 Then Return

        Dim autoDispositionString = GetAutoDispositionTypeString(autoDispositionType)

        ' Both a matching rule and the current user's "AutoDisposeCase" right are required.
        If Not ShouldAutoDispose(autoDispositionString) OrElse Not GlobalClass.Database.CurrentUser.Rights.CanAccess("AutoDisposeCase") Then Return

        ' Stored state is saved and reloaded first, so the rule passes below read current charges,
        ' fees, events and compliances.
        Save()
        Refresh()

        '***** Set the auto disposed flag and then process the auto dispositions for a match to the auto disposition type ***** '
        Dim tAutoDisposition As cAutoDisposition = Nothing
        ' The flag is set before the outstanding-fee check. If that check returns early, this
        ' method does not save the flag.
        AutoDisposed = True

        If RequireFeesPaid Then
            ' An unpaid balance stops disposition for every type except FAILEDSCHOOL, which
            ' proceeds despite outstanding fees. The comparison is exact and case-sensitive.
            If CaseFees.GetTotalAssessedAmountOutstanding > 0 AndAlso autoDispositionString <> "FAILEDSCHOOL" Then Return
        End If

        ' Both autoDispositionString and tAutoDisposition are passed ByRef. A REDUCED or DISMISSED
        ' change made during the charge pass therefore reaches the later passes, and
        ' tAutoDisposition arrives holding the last rule the charge pass examined.
        ProcessCaseChargesForAutoDispose(autoDispositionString, listCasechargeIDs, tAutoDisposition, fromWeb, autoDispositionType)
        ProcessCourtTypeAutoDispositions(tAutoDisposition, autoDispositionString, Me)
        ' The compliance pass uses the type string as the charge pass left it.
        ProcessCaseCompliancesForAutoDispose(fromWeb, autoDispositionString)
        Save()
    End Sub

    ''' <summary>
    ''' Maps the school election to a type. A lookup key of "schoolelect" gives SCHOOLELECT,
    ''' "schoolcomplete" gives SCHOOLCOMPLETE, and any other known election gives FAILEDSCHOOL. An
    ''' empty or unknown election gives PAIDFINE. A non-empty argument overrides all of these.
    ''' </summary>
    Private Function GetAutoDispositionTypeString(autoDispositionType As String) As String
        Dim autoDispositionString = "PAIDFINE"
        If Me.SchoolElection <> String.Empty AndAlso GlobalClass.Lookups.GetByLookupGroupCode("SchoolElection", Me.SchoolElection) IsNot Nothing Then
            If GlobalClass.Lookups.GetByLookupGroupCode("SchoolElection", Me.SchoolElection).LookupKey = "schoolelect" Then
                autoDispositionString = "SCHOOLELECT"
            ElseIf GlobalClass.Lookups.GetByLookupGroupCode("SchoolElection", Me.SchoolElection).LookupKey = "schoolcomplete" Then
                autoDispositionString = "SCHOOLCOMPLETE"
            Else
                autoDispositionString = "FAILEDSCHOOL"
            End If
        End If

        If Not String.IsNullOrEmpty(autoDispositionType) Then
            autoDispositionString = autoDispositionType
        End If

        Return autoDispositionString
    End Function

    ''' <summary>
    ''' Charges are processed first to last over one shared type string. A type change made while
    ''' processing one charge applies to every charge after it.
    ''' </summary>
    Private Sub ProcessCaseChargesForAutoDispose(ByRef sAutoDispositionType As String,
        listCaseChargeIDs As List(Of Integer), ByRef autoDisposition As cAutoDisposition, fromWeb As Boolean, selectedAutoDispositionType As String)

        Dim tCaseCharge As cCaseCharge = Nothing

        For i As Integer = 0 To CaseCharges.Count - 1
            tCaseCharge = CaseCharges.ElementAt(i)
            ProcessCaseChargeForAutoDispose(tCaseCharge, listCaseChargeIDs, sAutoDispositionType, autoDisposition, fromWeb, selectedAutoDispositionType)
        Next

    End Sub

    ''' <summary>
    ''' The case type's rules are used when the case has a case type with at least one rule.
    ''' Otherwise the court type's rules are used. Returns Nothing when neither exists.
    ''' </summary>
    Public ReadOnly Property AutoDispositions As cAutoDispositions
        Get
            If CaseTypeID > 0 AndAlso CaseType IsNot Nothing AndAlso CaseType.AutoDispositions.Count > 0 Then
                Return CaseType.AutoDispositions
            ElseIf CourtType IsNot Nothing Then
                Return CourtType.AutoDispositions
            End If
            Return Nothing
        End Get
    End Property


    Private Sub ProcessCaseChargeForAutoDispose(tCaseCharge As cCaseCharge, listCasechargeIDs As List(Of Integer), ByRef sAutoDispositionType As String,
        ByRef tAutoDisposition As cAutoDisposition, fromWeb As Boolean, selectedAutoDispositionType As String)

        ' A charge missing from a supplied ID list is skipped entirely, including the party-name
        ' assignment and save at the end.
        If listCasechargeIDs IsNot Nothing Then
            If Not listCasechargeIDs.Contains(tCaseCharge.CaseChargeID) Then
                Exit Sub
            End If
        End If

        '***** Check for reduced fee waived by the official ***** '
        If sAutoDispositionType = "PAIDFINE" Then
            ' Only for PAIDFINE: every case fee is inspected, not just this charge's, and a
            ' reduced or dismissed fee can change the type.
            Dim wCaseFee As cCaseFee = Nothing
            Dim bWaived As Boolean = False
            For j As Integer = 0 To CaseFees.Count - 1
                wCaseFee = CaseFees.ElementAt(j)
                If wCaseFee.WaivedAmount = 0 AndAlso wCaseFee.CaseChargeID > 0 Then
                    bWaived = True
                    Exit For
                End If
            Next

            Dim caseFee As cCaseFee = Nothing
            Dim tcCaseCharge As cCaseCharge = Nothing
            For i As Integer = 0 To CaseFees.Count - 1
                caseFee = CaseFees.ElementAt(i)

                ' Each call may replace sAutoDispositionType with REDUCED, DISMISSED or a
                ' statute-defined type.
                ProcessCaseFeeForAutoDispose(caseFee, sAutoDispositionType)
            Next
        End If

        ' An explicit caller type overrides whatever the fee scan chose, so reduced or dismissed
        ' detection only takes effect when no type was passed. The result is then stored on the
        ' case's AutoDispositionType.
        If Not String.IsNullOrEmpty(selectedAutoDispositionType) Then sAutoDispositionType = selectedAutoDispositionType
        '***** Set the Case Charge Auto Disposition Type per the court setting ***** '
        AutoDispositionType = sAutoDispositionType
        '***** Process the auto dispositions for a match to the auto disposition type ***** '
        For j As Integer = 0 To AutoDispositions.Count - 1
            ' Each rule whose type matches, ignoring case, and whose conditional compares pass for
            ' this charge and case is applied. tAutoDisposition ends holding the last rule in the
            ' list whether or not it matched.
            tAutoDisposition = AutoDispositions.ElementAt(j)
            If tAutoDisposition.AutoDispositionType.ToUpper = sAutoDispositionType.ToUpper Then
                If tAutoDisposition.CheckConditionalCompares(tCaseCharge, Me) Then
                    ' FieldTableName selects the target: charge, events, process actions or fees,
                    ' or a report action.
                    Select Case tAutoDisposition.FieldTableName
                        Case "tblCaseCharge"
                            Select Case tAutoDisposition.FieldValue
                                Case "Today"
                                    ' "Today" fills the named charge date only when it is empty.
                                    ' The DirectCast requires the field to hold a DateTime, and a
                                    ' failed assignment is ignored.
                                    If DirectCast(tCaseCharge.FieldByName(tAutoDisposition.FieldName), DateTime) = Nothing Then
                                        Try
                                            tCaseCharge.FieldByName(tAutoDisposition.FieldName) = GlobalClass.Database.GetCurrentDateTime().Date
                                        Catch

                                        End Try
                                    End If
                                Case "Now"
                                    ' "Now" fills an empty charge date with the current date and
                                    ' time.
                                    If ElvaRo.Conversion.CDateFromObj(tCaseCharge.FieldByName(tAutoDisposition.FieldName)) = Nothing Then tCaseCharge.FieldByName(tAutoDisposition.FieldName) = GlobalClass.Database.GetCurrentDateTime()

                                Case Else
                                    ' Any other value is written when the field is empty or "0",
                                    ' or currently holds "FS". Any other existing value is kept.
                                    If Not (tCaseCharge.FieldByName(tAutoDisposition.FieldName).ToString() <> String.Empty AndAlso tCaseCharge.FieldByName(tAutoDisposition.FieldName).ToString <> "0") OrElse tCaseCharge.FieldByName(tAutoDisposition.FieldName).ToString = "FS" Then
                                        tCaseCharge.FieldByName(tAutoDisposition.FieldName) = tAutoDisposition.FieldValue
                                    End If
                            End Select
                        Case "tblCaseEvent"
                            ' For types without "SCHOOL", every case event is filled under the
                            ' same blank-or-zero rules and saved.
                            If Not sAutoDispositionType.Contains("SCHOOL") Then
                                Dim tCaseEvent As cCaseEvent = Nothing
                                For iCaseEvent As Integer = 0 To CaseEvents.Count - 1
                                    tCaseEvent = CaseEvents.ElementAt(iCaseEvent)
                                    Select Case tAutoDisposition.FieldValue
                                        Case "Today"
                                            If ElvaRo.Conversion.CDateFromObj(tCaseEvent.FieldByName(tAutoDisposition.FieldName)) = Nothing Then tCaseEvent.FieldByName(tAutoDisposition.FieldName) = GlobalClass.Database.GetCurrentDateTime().Date

                                        Case "Now"
                                            If ElvaRo.Conversion.CDateFromObj(tCaseEvent.FieldByName(tAutoDisposition.FieldName)) = Nothing Then tCaseEvent.FieldByName(tAutoDisposition.FieldName) = GlobalClass.Database.GetCurrentDateTime()
                                        Case Else
                                            ' Trimmed empty or "0" counts as blank here, so
                                            ' whitespace-only values get replaced.
                                            If tCaseEvent.FieldByName(tAutoDisposition.FieldName).ToString.Trim.Length() = 0 OrElse tCaseEvent.FieldByName(tAutoDisposition.FieldName).ToString.Trim() = "0" Then tCaseEvent.FieldByName(tAutoDisposition.FieldName) = tAutoDisposition.FieldValue
                                    End Select
                                    tCaseEvent.Save()
                                Next
                            Else
                                ' For school types, events are sorted by start time, and
                                ' driving-school and compliance events are left untouched.
                                CaseEvents.Sort("CaseStartDateTime")
                                Dim cevent As cCaseEvent = Nothing
                                For iCaseEvent As Integer = 0 To CaseEvents.Count - 1
                                    cevent = CaseEvents.ElementAt(iCaseEvent)
                                    ' Event types not found in GlobalClass.EventTypes are not
                                    ' skipped and are filled like other events.
                                    If GlobalClass.EventTypes.Contains(cevent.CaseEventTypeID) AndAlso String.Equals(GlobalClass.EventTypes.Item(cevent.CaseEventTypeID).EventTypeKey, "drivingschool") Then Continue For
                                    If GlobalClass.EventTypes.Contains(cevent.CaseEventTypeID) AndAlso String.Equals(GlobalClass.EventTypes.Item(cevent.CaseEventTypeID).EventTypeKey, "compliance") Then Continue For
                                    Select Case tAutoDisposition.FieldValue
                                        Case "Today"
                                            If ElvaRo.Conversion.CDateFromObj(cevent.FieldByName(tAutoDisposition.FieldName)) = Nothing Then cevent.FieldByName(tAutoDisposition.FieldName) = GlobalClass.Database.GetCurrentDateTime().Date

                                        Case "Now"
                                            If ElvaRo.Conversion.CDateFromObj(cevent.FieldByName(tAutoDisposition.FieldName)) = Nothing Then cevent.FieldByName(tAutoDisposition.FieldName) = GlobalClass.Database.GetCurrentDateTime()
                                        Case Else
                                            If cevent.FieldByName(tAutoDisposition.FieldName).ToString.Trim.Length() = 0 OrElse cevent.FieldByName(tAutoDisposition.FieldName).ToString.Trim() = "0" Then cevent.FieldByName(tAutoDisposition.FieldName) = tAutoDisposition.FieldValue
                                    End Select
                                    cevent.Save()
                                Next
                            End If
                        ' Every active process action gets the value, overwriting whatever is
                        ' there, and is saved. The case itself is then marked inactive and saved.
                        Case "tblCaseProcessAction"
                            Dim cCasePView As cCaseProcessAction = Nothing
                            For iCaseView As Integer = 0 To CaseProcessActions.Count - 1
                                cCasePView = CaseProcessActions.ElementAt(iCaseView)
                                If cCasePView.ActiveProcess Then
                                    cCasePView.FieldByName(tAutoDisposition.FieldName) = tAutoDisposition.FieldValue
                                    cCasePView.Save()
                                End If
                            Next
                            If Me.ActiveProcess Then
                                Me.ActiveProcess = False
                                Me.Save()
                            End If
                        Case "RunReport"
                            ' Reports are skipped for web callers. The final argument is True only
                            ' for the print variant.
                            If Not fromWeb Then RunReportForAutoDisposition(tAutoDisposition, tCaseCharge, False)
                        Case "RunReportPrint"
                            If Not fromWeb Then RunReportForAutoDisposition(tAutoDisposition, tCaseCharge, True)

                        Case "tblCaseFee"
                            Select Case tAutoDisposition.FieldName

                                ' FieldValue is used as the waive reason. With a charge list, only
                                ' this charge's assessed fees with a balance are waived. Otherwise
                                ' all such fees on the case are waived.
                                Case "WaivedReason"
                                    If CaseFees IsNot Nothing Then
                                        Dim fee As cCaseFee = Nothing
                                        For fe As Integer = 0 To CaseFees.Count - 1
                                            fee = CaseFees.ElementAt(fe)
                                            If listCasechargeIDs IsNot Nothing Then
                                                If fee.CaseChargeID = tCaseCharge.ID AndAlso fee.Assessed AndAlso fee.AmountOutstanding > 0 Then fee.WaiveAllDisbursements(tAutoDisposition.FieldValue, False, True)
                                            Else
                                                If fee.Assessed AndAlso fee.AmountOutstanding > 0 Then fee.WaiveAllDisbursements(tAutoDisposition.FieldValue, False, True)
                                            End If
                                        Next

                                    End If
                                ' Waives every assessed fee with a balance, ignoring any charge
                                ' list.
                                Case "WaivedReasonAll"
                                    If CaseFees IsNot Nothing Then
                                        Dim fee As cCaseFee = Nothing
                                        For fe As Integer = 0 To CaseFees.Count - 1
                                            fee = CaseFees.ElementAt(fe)
                                            If fee.Assessed AndAlso fee.AmountOutstanding > 0 Then fee.WaiveAllDisbursements(tAutoDisposition.FieldValue, False, True)
                                        Next

                                    End If
                                ' FieldValue is a fee code. A new case fee is created and saved
                                ' each time this rule applies, which can be once per processed
                                ' charge.
                                Case "AddFee"
                                    If CaseFees IsNot Nothing Then
                                        If GlobalClass.Fees.GetByFeeCode(tAutoDisposition.FieldValue) IsNot Nothing Then
                                            Dim tcf As cCaseFee = CaseFees.CreateNew
                                            tcf.FeeID = GlobalClass.Fees.GetByFeeCode(tAutoDisposition.FieldValue).FeeID
                                            tcf.Save()
                                        End If
                                    End If
                            End Select
                    End Select
                End If
            End If
        Next

        ' After the rules, the charge's disposition party name is set to the first defendant's
        ' defendant-type name when one exists. The charge is saved even if no rule matched.
        If FirstDefendant IsNot Nothing AndAlso FirstDefendant.Party IsNot Nothing AndAlso FirstDefendant.Party.PartyNames.GetByPartyNameType(BLL.PartyNameType.Defendant) IsNot Nothing Then
            tCaseCharge.DispositionPartyNameID = FirstDefendant.Party.PartyNames.GetByPartyNameType(BLL.PartyNameType.Defendant).PartyNameID
        End If
        tCaseCharge.Save()

    End Sub

    ''' <summary>
    ''' For an unwaived fee tied to a charge, scans that charge's current statute fees. If the fee
    ''' is a distinct reduced fee, the type becomes the statute's reduced type or REDUCED; a
    ''' distinct dismissal fee gives the dismissal type or DISMISSED. Example: statute FeeID 5,
    ''' ReducedFeeID 7, case fee 7 unwaived gives REDUCED.
    ''' </summary>
    Private Sub ProcessCaseFeeForAutoDispose(caseFee As cCaseFee, ByRef sAutoDispositionType As String)


        Dim tcCaseCharge As cCaseCharge = Nothing

        If caseFee.CaseChargeID > 0 Then
            If caseFee.CaseCharge IsNot Nothing Then

                tcCaseCharge = caseFee.CaseCharge

                If caseFee.WaivedAmount = Decimal.Zero AndAlso tcCaseCharge.CurrentPhaseStatute IsNot Nothing Then
                    Dim stFee As cStatuteFee = Nothing
                    For j As Integer = 0 To tcCaseCharge.CurrentPhaseStatute.StatuteFees.Count - 1
                        stFee = tcCaseCharge.CurrentPhaseStatute.StatuteFees.ElementAt(j)
                        If caseFee.FeeID = stFee.ReducedFeeID AndAlso stFee.ReducedFeeID <> stFee.FeeID AndAlso caseFee.WaivedAmount = Decimal.Zero Then
                            '**************************************************************************** '
                            '  Reduced at some point.
                            '**************************************************************************** '
                            If stFee.ReducedFeeAutoDispositionType = String.Empty Then
                                sAutoDispositionType = "REDUCED"
                            Else
                                sAutoDispositionType = stFee.ReducedFeeAutoDispositionType
                            End If
                            Exit For
                        ElseIf caseFee.FeeID = stFee.DismissalFeeID AndAlso stFee.DismissalFeeID <> stFee.FeeID AndAlso caseFee.WaivedAmount = Decimal.Zero Then
                            '**************************************************************************** '
                            '  Dismissed at some point. 
                            '**************************************************************************** '
                            If stFee.DismissalFeeAutoDispositionType = String.Empty Then
                                sAutoDispositionType = "DISMISSED"
                            Else
                                sAutoDispositionType = stFee.DismissalFeeAutoDispositionType
                            End If
                            Exit For
                        Else
                            ' Once the type has left PAIDFINE, the first non-matching statute fee
                            ' ends the scan. A later matching fee could otherwise overwrite the
                            ' earlier choice.
                            If Not String.Equals(sAutoDispositionType, "PAIDFINE", StringComparison.CurrentCultureIgnoreCase) Then
                                Exit For
                            End If
                        End If

                    Next
                End If
            End If
        End If

        If Not String.Equals(sAutoDispositionType, "PAIDFINE", StringComparison.CurrentCultureIgnoreCase) Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Compliances are visited from last to first, each with the type left by the charge pass.
    ''' </summary>
    Private Sub ProcessCaseCompliancesForAutoDispose(fromweb As Boolean, ByRef sAutoDispositionType As String)

        Dim caseCompliance As cCaseCompliance = Nothing

        For i As Integer = CaseCompliances.Count - 1 To 0 Step -1
            caseCompliance = CaseCompliances.Items(i)
            ProcessCaseComplianceForAutoDispose(caseCompliance, sAutoDispositionType, fromweb)
        Next

    End Sub

    ''' <summary>
    ''' Skipped for any type containing "FAILED". An incomplete clearance-type compliance not on
    ''' hold is completed with the current time and saved, and the clearance form prints unless the
    ''' call came from the web. A clearance compliance with a TCATSD6 added or removed action,
    ''' completed on the same day it was last modified, gets the form printed again.
    ''' </summary>
    Private Sub ProcessCaseComplianceForAutoDispose(caseCompliance As cCaseCompliance, ByRef sAutoDispositionType As String, fromWeb As Boolean)

        If Not sAutoDispositionType.Contains("FAILED") Then
            If caseCompliance.ComplianceActionIsClearanceType Then
                'clear
                If Not caseCompliance.Complete AndAlso Not caseCompliance.Hold Then
                    caseCompliance.Complete = True
                    caseCompliance.CompleteDate = GlobalClass.Database.GetCurrentDateTime()
                    caseCompliance.Save()
                    If Not fromWeb Then PrintD6ClearanceForm()
                ElseIf (caseCompliance.TCATSD6Action = BLL.CaseEventType.TCATSD6Added OrElse caseCompliance.TCATSD6Action = BLL.CaseEventType.TCATSD6Removed) AndAlso caseCompliance.CompleteDate.Date = caseCompliance.ModifyDate.Date Then
                    If Not fromWeb Then PrintD6ClearanceForm()
                End If
            End If
        End If
    End Sub

#End Region

End Class
