Imports BMTagInterface.Interfaces
Imports FENRIZA.Interfaces
Imports PTGCSLib
Imports ElvaRo
Imports FENRIZA.Imaging
Imports System.Windows.Forms
Imports FENRIZA.Allied
Imports CourtConstants
Imports FENRIZA.FENRIZAFramework

Partial Public Class cCase
    Inherits cBaseCase
    Implements IImageParent,
               ElvaRo.IRightsSupport,
               IPurgeItem,
               IImageClass
#Region "Custom Methods"

    Public Sub SetConfidential()
        Me.CaseSecurity = CourtConstants.CaseSecurity.Confidential

        'Mark the party(ies) as confidential
        Dim tCaseParty As cCaseParty = Nothing
        Dim iDefendantParty As Integer

        'Get our confidential party object to use for each case party
        Dim tConfidentialParty As cParty = cParty.GetConfidentialParty(GlobalClass)

        'Loop through the case parties
        For Each iDefendantParty In (From cp In CaseParties Select cp.PartyID).ToList()
            If CaseParties.Contains(iDefendantParty) Then
                tCaseParty = CaseParties(iDefendantParty)

                'If we are able to successfully setconfidential on this case party AND the cp.CasePartyType = DEFENDANT then
                'set the tCaseDAO.FirstDefendantID value to the current cp.PartyID
                'so that we don't have daos that aren't represented as first defendant but are on the dlgConfidential.frm page
                If tCaseParty.SetConfidential(tConfidentialParty) = True AndAlso
                    String.Compare(tCaseParty.CasePartyType, "DEF", True) = 0 Then
                    ' When several defendants succeed, the last one in the list becomes the
                    ' first defendant.
                    Me.FirstDefendantID = tCaseParty.PartyID
                End If
            End If
        Next

        ' The save and refresh come before the charges read FirstDefendant, so they pick up
        ' the new first defendant.
        Me.Save()

        'Update the case first defendant name in the display
        Me.CaseParties.Refresh()

        Dim tCaseCharge As cCaseCharge
        For Each tCaseCharge In CaseCharges
            ' The first defendant must have a primary name. Both the arrest name and the
            ' disposition name are set to it.
            tCaseCharge.ArrestPartyNameID = Me.FirstDefendant.Party.PartyNames.GetByPartyNameType(FENRIZAEnums.NameType.PrimaryName).PartyNameID
            tCaseCharge.DispositionPartyNameID = Me.FirstDefendant.Party.PartyNames.GetByPartyNameType(FENRIZAEnums.NameType.PrimaryName).PartyNameID
            tCaseCharge.Save()
        Next

    End Sub

    Public Sub SetPublic()
        Me.CaseSecurity = CourtConstants.CaseSecurity.Normal

        'Clear the party(ies) as confidential
        Dim tCaseParty As cCaseParty = Nothing
        Dim iDefendantParty As Integer

        'Loop through the case parties
        For Each iDefendantParty In (From cp In CaseParties Select cp.PartyID).ToList()
            If CaseParties.Contains(iDefendantParty) Then
                tCaseParty = CaseParties(iDefendantParty)

                'If we are able to successfully unsetconfidential on this case party AND the cp.CasePartyType = DEFENDANT then
                'set the tCaseDAO.FirstDefendantID value to the current cp.PartyID
                'so that we don't have daos that aren't represented as first defendant but are on the dlgConfidential.frm page
                If tCaseParty.UnSetConfidential() = True AndAlso
                    String.Compare(tCaseParty.CasePartyType, "DEF", True) = 0 Then
                    ' As in SetConfidential, the last successfully cleared defendant becomes
                    ' the first defendant.
                    Me.FirstDefendantID = tCaseParty.PartyID
                End If
            End If
        Next

        Me.Save()

        'Update the case first defendant name in the display
        Me.CaseParties.Refresh()

        Dim tCaseCharge As cCaseCharge
        For Each tCaseCharge In CaseCharges
            tCaseCharge.ArrestPartyNameID = Me.FirstDefendant.Party.PartyNames.GetByPartyNameType(FENRIZAEnums.NameType.PrimaryName).PartyNameID
            tCaseCharge.DispositionPartyNameID = Me.FirstDefendant.Party.PartyNames.GetByPartyNameType(FENRIZAEnums.NameType.PrimaryName).PartyNameID
            tCaseCharge.Save()
        Next
    End Sub

    Public Sub HideCaseFromWeb()

        ' Only CaseSecurity changes. Party confidentiality is left as it is, and a
        ' confidential case becomes HideFromWeb.
        Me.CaseSecurity = CourtConstants.CaseSecurity.HideFromWeb
        Me.Save()

    End Sub

    Public Sub UnHideCaseFromWeb()

        ' This sets Normal, which also replaces a Confidential setting.
        Me.CaseSecurity = CourtConstants.CaseSecurity.Normal
        Me.Save()

    End Sub

    Public Shared Function GetErecordCaseDockets(ByVal pcaseID As Integer) As List(Of Integer)
        Dim lstErecordDocketItemIDForCase As New List(Of Integer)
        ' A case ID of zero or less returns an empty list without calling the database.
        If pcaseID > 0 Then
            Dim sGetDocketsWithErecordsForCaseProc As String = "win_GetERecordCaseDockets_2_4"
            Dim lParams As New List(Of KeyValuePair(Of String, Object))
            lParams.Add(New KeyValuePair(Of String, Object)("@CaseID", pcaseID))
            Using dt As DataTable = CourtDataLayer.DataBaseShared.GetDataSetFromProcedure(sGetDocketsWithErecordsForCaseProc, lParams).Tables(0)
                Dim iDocketItemID As Integer = 0
                For Each row As DataRow In dt.Rows
                    iDocketItemID = CIntFromObj(row(0))
                    ' Docket IDs from the first column are kept once each, in first-seen
                    ' order.
                    If Not lstErecordDocketItemIDForCase.Contains(iDocketItemID) Then
                        lstErecordDocketItemIDForCase.Add(iDocketItemID)
                    End If
                Next
            End Using
        End If

        Return lstErecordDocketItemIDForCase
    End Function

    ''' <summary>
    ''' Checks the case status of the given case: if "BOOKINGP" return True else return False
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function BookingPending(ByVal bookingId As Integer) As Boolean
        'Check to see if case has been Booked...if so the case status will be "bookingP" (bookingPending)
        Using tCase As New cCase(Nothing, Nothing)
            tCase.Load(bookingId)
            ' The match is case-sensitive, so "bookingP" would not count as pending.
            If tCase.CaseStatus = "BOOKINGP" Then
                Return True
            Else
                Return False
            End If
        End Using
    End Function

    ''' <summary>
    ''' An existing affidavit fee is assessed and re-dated here but not saved. Only a newly
    ''' created fee is saved. pbFeeAdded is True only in the new-fee case.
    ''' </summary>
    Public Function AddAffidavitFee(ByRef pbFeeAdded As Boolean) As cCaseFee
        Dim tCaseFee As cCaseFee = Nothing
        Dim bHas As Boolean = False

        For Each tCaseFee In Me.CaseFees
            'Locate the affidavit fee
            If tCaseFee.FeeID = Me.CourtType.AffidavitFeeID Then
                'Assess the affidavit fee if it is not already assessed
                If tCaseFee.Assessed = False Then
                    'Assess the affidavit fee
                    tCaseFee.Assessed = True

                    'Update the due date for the affidavit fee
                    tCaseFee.DueDate = tCaseFee.DetermineDueDate
                End If
                bHas = True
                Exit For
            End If
        Next

        If bHas = False Then 'Add Fee
            pbFeeAdded = True
            tCaseFee = Me.CaseFees.CreateNew
            tCaseFee.FeeID = Me.CourtType.AffidavitFeeID
            'Update the due date for the affidavit fee
            tCaseFee.DueDate = tCaseFee.DetermineDueDate()
            tCaseFee.Save()
        Else
            pbFeeAdded = False
        End If
        Return tCaseFee
    End Function

    ''' <summary>
    ''' The first charge with a school discount supplies the court cost, and the first Fine fee
    ''' supplies the base. For example, a 200.00 base with a 0.1 percent setting gives 180.00,
    ''' and without a school election fee ID a 0.25 statute discount gives 150.00. Court cost is
    ''' then added.
    ''' </summary>
    Public Function GetFineAmountWithSchool() As Decimal
        Dim dFineAmount As Decimal = 0D
        If Me.TotalAssessedAmountOutstanding > 0D Then
            Dim cc As cCaseCharge = Me.CaseCharges _
                    .FirstOrDefault(Function(x) x.CurrentPhaseStatute IsNot Nothing AndAlso x.CurrentPhaseStatute.SchoolFineDiscount > 0D)
            If cc IsNot Nothing Then
                Dim dBaseFineAmount As Decimal = 0D
                Dim tCaseFine As cCaseFee = Me.CaseFees _
                   .FirstOrDefault(Function(x) x.Fee.FeeType = CourtConstants.eFeeType.Fine)
                If tCaseFine IsNot Nothing Then
                    dBaseFineAmount = tCaseFine.BaseFineAmount
                End If
                If dBaseFineAmount > 0D Then
                    'Calculate reduced fine amount due to school election (before adding the fees)
                    If Me.CourtType.SchoolElectionFeeID > 0 Then
                        'Generate School Election Fee based upon %
                        If GlobalClass.Settings.SchoolElectionFeePercent = 0 Then

                            dFineAmount = dBaseFineAmount
                        Else
                            dFineAmount = dBaseFineAmount - dBaseFineAmount *
                                GlobalClass.Settings.SchoolElectionFeePercent
                        End If
                    Else
                        dFineAmount = dBaseFineAmount - dBaseFineAmount * cc.CurrentPhaseStatute.SchoolFineDiscount
                    End If
                End If
                dFineAmount += Me.GetCourtCost(cc)
            End If
        End If
        ' When no discount applies, or the result comes to zero, the full outstanding total is
        ' returned instead.
        If dFineAmount = 0D Then
            dFineAmount = Me.TotalAssessedAmountOutstanding
        End If
        Return dFineAmount
    End Function

    ''' <summary>
    ''' For this charge, this sums Normal fees' disbursements except DiscountPercent ones, plus
    ''' all disbursements of AllToFirstChargeOnly fees. For example, Normal 50.00 + 10.00
    ''' (DiscountPercent) and AllToFirst 25.00 give 75.00.
    ''' </summary>
    Public Function GetCourtCost(tCaseCharge As cCaseCharge) As Decimal
        Return (From cf In Me.CaseFees _
                Where cf.CaseChargeID = tCaseCharge.CaseChargeID AndAlso
                  cf.Fee.DisbursementOption = eDisbursementOption.Normal _
                 Select cf.CaseFeeDisbursements.Where _
                     (Function(cfd) cfd.FeeDisbursementType <> CourtConstants.eFeeDisbursementType.DiscountPercent)) _
              .SelectMany(Function(cfd) cfd).Sum(Function(cfd) cfd.DisburseAmount) +
                 (From cf In Me.CaseFees _
                 Where cf.CaseChargeID = tCaseCharge.CaseChargeID AndAlso
                  cf.Fee.DisbursementOption = eDisbursementOption.AllToFirstChargeOnly _
                 Select cf.CaseFeeDisbursements) _
              .SelectMany(Function(cfd) cfd).Sum(Function(cfd) cfd.DisburseAmount)
    End Function

    Public Sub ElectDrivingSchool(Optional ByVal fromPaymentService As Boolean = False)
        'Don't Re-elect a case
        If Me.ElectedDrivingSchool Then
            Exit Sub
        End If

        'Grab the AffidavitFeeID so that we don't have to reference the
        'CourtTypes object every time in the loop below
        Dim iAffidavitFeeID As Integer = Me.GlobalClass.CourtTypes(Me.CourtTypeID).AffidavitFeeID

        'Handle the default to zero (null would be more correct for DB),
        'in case there's a DBA panic and the new mandatory code needs to be rolled back
        Dim iSchoolComplianceDaysToAdd As Integer = 0
        Dim iSchoolComplianceDays As Integer = 0

        'Only extend if an affidavit fee exists (which requires a school fee)
        If iAffidavitFeeID > 0 Then
            ' When an affidavit fee is configured, a court-type fee row for it must exist, or
            ' these lookups fail.
            iSchoolComplianceDaysToAdd = GlobalClass.CourtTypeFees.GetByCourtTypeIDFeeID(Me.CourtTypeID,
                                                                                   iAffidavitFeeID).ExtendCompliancePFDays
            iSchoolComplianceDays = GlobalClass.CourtTypeFees.GetByCourtTypeIDFeeID(Me.CourtTypeID,
                                                                                   iAffidavitFeeID).DefaultComplianceDays

        End If

        'Set the current case DueDates for all fees assessed with day(s) when elected driving school
        Dim tCaseFee As cCaseFee = Nothing
        Dim tLookup As cLookup

        'Only extend court costs if there are days to extend
        If iSchoolComplianceDaysToAdd > 0 Then
            For Each tCaseFee In Me.CaseFees
                If tCaseFee.FeeID <> iAffidavitFeeID Then
                    ' An unset Date equals Nothing (Date.MinValue), so fees without a due date
                    ' are not moved. The affidavit fee and fees already paid off keep their
                    ' dates.
                    If tCaseFee.AmountOutstanding > 0.00@ AndAlso
                        Not tCaseFee.DueDate = Nothing Then
                        ' For example, a due date of the 1st with 30 days added becomes the
                        ' 31st, or the next business day if the 31st is a weekend or holiday.
                        tCaseFee.DueDate = GlobalClass.GetNextNonWeekendNonHolidayDate(tCaseFee.DueDate.AddDays(iSchoolComplianceDaysToAdd))
                    End If
                End If
            Next
        End If

        ' This runs before the schoolordered exit, so ordered school still gets a fine-school
        ' compliance. The days passed are DefaultComplianceDays, not the extension days.
        Call Me.AddCompliance(iSchoolComplianceDays, "fineschool", "FS")

        'so that reports will have the school  option shown. - after violations have been paid Driving shopl option can be added
        tLookup = Nothing
        ' A "schoolordered" election leaves here before fines are reduced and before
        ' ElectedDrivingSchool is set. A later call therefore runs the due-date extension and
        ' the compliance check again.
        If Me.SchoolElection <> String.Empty Then
            tLookup = Me.GlobalClass.Lookups.GetByLookupGroupCode("SchoolElection",
                                                                  Me.SchoolElection)
            If tLookup IsNot Nothing Then
                If (tLookup.LookupKey = "schoolordered") Then
                    Exit Sub
                End If
            End If
        End If

        'Only do this if there is a balance on the account to elect driving school for.
        If Me.TotalAssessedAmountOutstanding > 0D Then
            'Need to assess ALL charges that will have the fineDiscount Applied to to the charge.
            'in the Following procedural code will change the School Percentage
            '2-Check the School Checkbox and calculate School % at Statute Level
            For iCCEx As Integer = 0 To CaseCharges.Count - 1
                Dim tCaseCharge As cCaseCharge = CaseCharges.Items(iCCEx)
                With tCaseCharge
                    If (.CurrentPhaseStatute IsNot Nothing AndAlso
                        .CurrentPhaseStatute.AllowSchool AndAlso
                        .CurrentPhaseStatute.SchoolFineDiscount > 0D) Then
                        'Grab the Fine Fee so that it can be taken into account when calculating the Fine Amount
                        tCaseFee = Nothing
                        For iCFFex As Integer = 0 To CaseFees.Count - 1
                            If CaseFees.Items(iCFFex).Fee.FeeType = eFeeType.Fine Then
                                tCaseFee = CaseFees.Items(iCFFex)
                                Exit For
                            End If
                        Next iCFFex
                        'Ensure that the school election updates that we are going to make do not cause the case fee
                        'amounts to become unbalanced.
                        If tCaseFee IsNot Nothing AndAlso tCaseFee.AmountPaid = 0D AndAlso tCaseFee.WaivedAmount = 0D Then
                            'Use the same basefineAmount formula that is used in Cases.frm to ensure school election is placed on the correct order screen.
                            '1 - uncheck the school Election flag on the fines only.

                            Dim bCaseFeeSchoolElection6Flag As Boolean = tCaseFee.Assessed
                            tCaseFee.Assessed = False
                            If tCaseFee.Fee.HasSchoolElectionDisbursement AndAlso Not tCaseFee.HasSchoolElectionDisbursement Then
                                tCaseFee.AddSchoolElectionDisbursement()
                            End If
                            ' The discounted base fine is rounded to cents, away from zero.
                            ' For example, a statute fine of 200.00 with a 0.25 discount gives
                            ' 150.00, and 133.33 × 0.75 = 99.9975 gives 100.00.
                            Dim dNewBaseFineAmount As Decimal = Math.Round(tCaseCharge.GetStatuteFineAmount * (1 - tCaseCharge.CurrentPhaseStatute.SchoolFineDiscount), 2, MidpointRounding.AwayFromZero)
                            tCaseFee.FieldByName("BaseFineAmount") = dNewBaseFineAmount
                            tCaseFee.Assessed = bCaseFeeSchoolElection6Flag
                            tCaseFee.Save()
                            Dim iAffidavitFeeIDExD As Integer = Me.CourtType.SchoolElectionFeeID
                            ' This variable holds the school election fee ID. The fee is added
                            ' at most once per case, since an existing fee with that ID blocks
                            ' it, and only when ShouldAddSchoolElectionFee allows it.
                            If iAffidavitFeeIDExD > 0 AndAlso (From cf In Me.CaseFees _
                                                               Where cf.FeeID = iAffidavitFeeIDExD _
                                                              ).FirstOrDefault() Is Nothing AndAlso
                                Me.ShouldAddSchoolElectionFee(fromPaymentService) Then
                                ' Add School Election Affidavit Fee
                                tCaseFee = Me.CaseFees.CreateNew()
                                tCaseFee.FeeID = iAffidavitFeeIDExD
                                'Generate School Election Fee based upon %
                                Dim dSchoolFeeTotal As Decimal = 0D
                                ' With no percent setting, the school fee equals the amount
                                ' taken off the fine, so the total owed stays the same. For
                                ' example, 200.00 × 0.25 gives a 50.00 fee against a 150.00
                                ' fine. With a setting of 0.1 the fee is 20.00.
                                If GlobalClass.Settings.SchoolElectionFeePercent = 0 Then
                                    dSchoolFeeTotal = tCaseCharge.GetStatuteFineAmount *
                                        tCaseCharge.CurrentPhaseStatute.SchoolFineDiscount
                                Else
                                    dSchoolFeeTotal = tCaseCharge.GetStatuteFineAmount *
                                        GlobalClass.Settings.SchoolElectionFeePercent
                                End If
                                tCaseFee.TotalFee = Math.Round(dSchoolFeeTotal, 2, MidpointRounding.AwayFromZero)
                                tCaseFee.Save()
                            End If
                        End If

                    End If

                    ' Both the case and the charge are saved on every pass, including for
                    ' charges that did not qualify for the discount.
                    Me.Save()
                    .Save()
                End With
            Next iCCEx
        End If

        'Set the flag so that we don't allow for reelection
        Me.ElectedDrivingSchool = True

        'Make sure they are auto elected.
        tLookup = Me.GlobalClass.Lookups.GetByLookupGroupLookupKey("SchoolElection",
                                                                   "schoolelect")

        If tLookup IsNot Nothing Then
            'Don't modify SchoolElection if already set.
            If Me.SchoolElection.ToLower <> tLookup.Code.ToLower Then
                Me.SchoolElection = tLookup.Code
            End If
        End If

        'Save all of the changes made during School Election, or else the school election determination will not be correct for a subsequent FCS
        Me.Save()

    End Sub

    ''' <summary>
    ''' Despite its name, the first parameter is the number of compliance days from the base
    ''' date. The method returns True whenever either lookup exists, even when no compliance is
    ''' added.
    ''' </summary>
    Private Function AddCompliance(ByVal iSchoolComplianceDaysToAdd As Integer, ByVal lookupkey As String, ByVal lookupcode As String) As Boolean
        Dim tLookup As cLookup = Nothing
        Dim tSecondLookup As cLookup = Nothing

        tLookup = GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", lookupkey)

        tSecondLookup = If(String.IsNullOrWhiteSpace(lookupcode), Nothing, GlobalClass.Lookups.GetByLookupGroupCode("ComplianceType", lookupcode))
        If tLookup IsNot Nothing OrElse
            tSecondLookup IsNot Nothing Then

            Dim tCaseCompliance As cCaseCompliance = Nothing
            Dim tCaseComplianceFS As cCaseCompliance = Nothing
            'Add a compliance if it doesn't exist
            If tLookup IsNot Nothing Then
                tCaseCompliance = (From tCaseCompl In Me.CaseCompliances
                                   Where tCaseCompl.ComplianceType = tLookup.Code).FirstOrDefault
            End If
            If tSecondLookup IsNot Nothing Then
                tCaseComplianceFS = (From tCaseCompl In Me.CaseCompliances
                                   Where tCaseCompl.ComplianceType = tSecondLookup.Code).FirstOrDefault
            End If

            ' If neither one of the compliances exists, only then add SCHOOL compliance
            If tCaseCompliance Is Nothing AndAlso tCaseComplianceFS Is Nothing Then
                Dim complianceToAdd As cCaseCompliance = Me.CaseCompliances.CreateNew
                ' The base date is the date part of the database server's current time. The
                ' first charge's offense date replaces it when SchoolElectDueDateBasedOn is
                ' "OffenseDate" (in any case) and that date is set.
                Dim dLocalCurrentDateTime As DateTime = MyBase._DB.GetCurrentDateTime.Date

                If String.Equals(GlobalClass.Settings.SchoolElectDueDateBasedOn,
                                 "OffenseDate", StringComparison.CurrentCultureIgnoreCase) Then
                    'Get the ticket issued date & Add days to it.

                    If Me.CaseCharges.Count > 0 AndAlso Me.CaseCharges.Items(0).OffenseDate > Date.MinValue Then
                        dLocalCurrentDateTime = Me.CaseCharges.Items(0).OffenseDate
                    End If
                End If

                ' For example, an offense on the 1st plus 60 days, moved forward past any
                ' weekend or holiday.
                complianceToAdd.RequiredBy = GlobalClass.GetNextNonWeekendNonHolidayDate(dLocalCurrentDateTime.AddDays(iSchoolComplianceDaysToAdd))
                ' The type comes from the key lookup, trimmed. The code lookup only takes part
                ' in the existence check above, so "FS" is used when the key is not found.
                Dim sComplianceType As String = "FS"
                If GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", lookupkey) IsNot Nothing Then
                    sComplianceType = GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", lookupkey).Code.Trim

                End If
                complianceToAdd.ComplianceType = sComplianceType

                'Add the Case Charge for this compliance so that it is removed from the screen when the fee is paid
                'The fee ID will contain a reference to the case charge so it will be removed when the case fee is
                'made to reflect that it is paid
                If Me.CaseFees.Count > 0 Then
                    ' The charge is taken from the first case fee, which ties the compliance
                    ' to that fee's charge.
                    complianceToAdd.CaseChargeID = Me.CaseFees.Items(0).CaseChargeID
                End If

                complianceToAdd.CaseID = Me.CaseID

                'Save the new compliance
                complianceToAdd.Save()
            End If
            Return True
        Else
            Return False
        End If
    End Function

    Private Function SuppressSchoolElectionFromPaymentService() As Boolean
        Dim bSuppress As Boolean = False

        Dim svc As cService = Me.GlobalClass.Services.GetByServiceName("Payment Service")
        If svc IsNot Nothing Then
            Dim tSetting As cServiceSetting = svc.ServiceSettings.GetByServiceIDSettingName(svc.ServiceID,
                                                                                            "SuppressSchoolElectionFee")
            ' A missing service, a missing setting, or text that Boolean.TryParse rejects
            ' leaves suppression off.
            If tSetting IsNot Nothing AndAlso Not String.IsNullOrEmpty(tSetting.SettingValue) Then
                Boolean.TryParse(tSetting.SettingValue, bSuppress)
            End If
        End If

        Return bSuppress
    End Function

    Private Function ShouldAddSchoolElectionFee(Optional ByVal fromPaymentService As Boolean = False) As Boolean
        'Check to see if we SHOULD add the a school election fee before we create a new cCaseFee for the school election fee

        If Not fromPaymentService OrElse Not Me.SuppressSchoolElectionFromPaymentService Then
            Using tFee As cFee = Me.CourtType.SchoolElectionFee
                If tFee IsNot Nothing Then
                    ' With effective dates, the fee is added if any disbursement's start date
                    ' is on or before the first charge's offense date. Disbursements with no
                    ' start date never qualify, and the case must have at least one charge.
                    If tFee.AddBasedOnEffectiveDates Then
                        'For each disbursement of the school fee selection fee, check and see if they are disabled during the charges offense date
                        For Each tFeeDisbursement As cFeeDisbursement In tFee.FeeDisbursements
                            'Only add the fee if the offense date shows this fee IS active when the offense date is checked
                            If tFeeDisbursement.StartEffectiveDate <> Date.MinValue Then
                                If Not Me.CaseCharges.Items(0).OffenseDate < tFeeDisbursement.StartEffectiveDate Then
                                    Return True
                                End If
                            End If
                        Next
                    Else
                        'Add the fee since it is active regardless of the date
                        For Each tFeeDisbursement As cFeeDisbursement In tFee.FeeDisbursements
                            'Only add the fee if a disbursement is active
                            If tFeeDisbursement.Active Then
                                Return True
                            End If
                        Next
                    End If
                End If
            End Using
        End If

        ' With no school election fee, or no qualifying disbursement, the answer is False.
        Return False
    End Function

    Public Sub UndoElectDrivingSchool()

        Dim iAffidavitFeeID As Integer = Me.GlobalClass.CourtTypes(Me.CourtTypeID).AffidavitFeeID

        Dim iSchoolComplianceDaysToSubtract As Integer = 0
        If iAffidavitFeeID > 0 Then
            iSchoolComplianceDaysToSubtract = GlobalClass.CourtTypeFees.GetByCourtTypeIDFeeID(Me.CourtTypeID,
                                                                                   iAffidavitFeeID).ExtendCompliancePFDays
        End If

        ' Open PF and TF compliances are moved back by the extension days. Because the result
        ' is rolled forward to a business day, it may not match the original date.
        If iSchoolComplianceDaysToSubtract > 0 Then
            For Each tCaseCompliance As cCaseCompliance In Me.CaseCompliances
                With tCaseCompliance
                    If (.ComplianceType = "PF" OrElse .ComplianceType = "TF") AndAlso
                        .Complete = False Then

                        .RequiredBy = GlobalClass.GetNextNonWeekendNonHolidayDate(.RequiredBy.AddDays(-1 * iSchoolComplianceDaysToSubtract))
                    End If
                End With
            Next tCaseCompliance
        End If
        Dim sFineSchool As String = "FS"
        If GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", "fineschool") IsNot Nothing Then sFineSchool = GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", "fineschool").Code
        Dim tCaseCompliance1 As cCaseCompliance = Nothing
        ' Only incomplete fine-school compliances and their dockets are removed. Completed
        ' ones stay on the case.
        For itCaseCompliance As Integer = Me.CaseCompliances.Count - 1 To 0 Step -1
            tCaseCompliance1 = Me.CaseCompliances.Items(itCaseCompliance)
            'Remove the school electon compliance
            If tCaseCompliance1.ComplianceType = sFineSchool AndAlso
                tCaseCompliance1.Complete = False Then
                tCaseCompliance1.IsDeleted = True
                'Remove the docket code from the case docket from compliance
                Dim docket As cCaseDocket = Me.CaseDockets _
                                                .GetBySourceTableNameSourceTableID(tCaseCompliance1.GetTableName,
                                                                                   tCaseCompliance1.CaseComplianceID)
                If docket IsNot Nothing Then docket.Delete(True)
            End If
        Next itCaseCompliance

        'Save changes to the compliance
        Me.CaseCompliances.Save()

        'Delete the a/a fee if a/a fee was being used & if the fee still exists & it was aassessed
        If Me.CourtType.AffidavitFeeID > 0 AndAlso Me.CaseFees(Me.CourtType.AffidavitFeeID) IsNot Nothing Then _
            Me.CaseFees(Me.CourtType.AffidavitFeeID).Delete(True)


        If Me.CourtType.SchoolElectionFeeID > 0 AndAlso Me.CaseFees(Me.CourtType.SchoolElectionFeeID) IsNot Nothing Then _
            Me.CaseFees(Me.CourtType.SchoolElectionFeeID).Delete(True)

        'Insert the current percentage and amount outstanding back to the charges that were reduced during the election
        ReverseFineReduction()

        'clear schoolelect option so don't get reports with school option checkbox checked.
        Dim tLookup As cLookup = Me.GlobalClass.Lookups.GetByLookupGroupCode("SchoolElection",
                                                                             Me.SchoolElection)
        If tLookup IsNot Nothing Then
            ' Only a "schoolelect" choice is cleared. Other school election values remain.
            If tLookup.LookupKey.ToLower = "schoolelect" Then
                Me.SchoolElection = String.Empty
            End If
        End If

        Me.ElectedDrivingSchool = False
        Me.PromptedToPrintSchoolAffidavit = False
    End Sub

    ''' <summary>
    ''' dBaseFineAmount sums every Fine fee on the case, not just the fee for this charge, and
    ''' the sum is recomputed for each qualifying charge.
    ''' </summary>
    Public Sub ReverseFineReduction()
        Dim tCaseFee As cCaseFee = Nothing
        For Each tCaseCharge As cCaseCharge In CaseCharges
            With tCaseCharge
                If (.CurrentPhaseStatute IsNot Nothing AndAlso
                    .CurrentPhaseStatute.SchoolFineDiscount > 0D) Then
                    ' Get base fine amount
                    Dim dBaseFineAmount As Decimal = 0D
                    For Each oCf As cCaseFee In Me.CaseFees
                        If oCf.Fee.FeeType = eFeeType.Fine Then
                            dBaseFineAmount += oCf.BaseFineAmount
                        End If
                    Next
                    ' When the statute fine is known, the fine is restored only if the current
                    ' base is below it. It returns to the full statute fine, or, when a
                    ' percent setting and a school fee are both configured, to the statute
                    ' fine less that percent. For example, 200.00 with 0.1 gives 180.00.
                    If .GetStatuteFineAmount > 0D Then
                        'Added School Election fee as part of calculation
                        If GlobalClass.Settings.SchoolElectionFeePercent = 0 OrElse
                                Me.CourtType.SchoolElectionFeeID = 0 Then
                            If dBaseFineAmount < .GetStatuteFineAmount Then
                                .FineAmount = .GetStatuteFineAmount
                            End If

                        Else
                            If dBaseFineAmount < .GetStatuteFineAmount Then
                                .FineAmount = Math.Round(.GetStatuteFineAmount -
                                    (GlobalClass.Settings.SchoolElectionFeePercent * .GetStatuteFineAmount),
                                                      2, MidpointRounding.AwayFromZero)
                            End If

                        End If
                    Else
                        'Added School Election fee as part of calculation
                        .FineAmount = Math.Round(.FineAmount / (1 -
                            If(GlobalClass.Settings.SchoolElectionFeePercent = 0,
                            .CurrentPhaseStatute.SchoolFineDiscount,
                            GlobalClass.Settings.SchoolElectionFeePercent)),
                                               2, MidpointRounding.AwayFromZero)
                    End If
                    ' The first fee of type Fine is the one updated.
                    tCaseFee = Nothing
                    For iCFFex As Integer = 0 To CaseFees.Count - 1
                        If CaseFees.Items(iCFFex).Fee.FeeType = eFeeType.Fine Then
                            tCaseFee = CaseFees.Items(iCFFex)
                            Exit For
                        End If
                    Next iCFFex
                    If tCaseFee IsNot Nothing Then
                        ' The fine fee is rewritten only when the summed base is below the
                        ' statute fine. In the division branch the statute fine is zero, so
                        ' the fee is not updated there.
                        If dBaseFineAmount < .GetStatuteFineAmount Then
                            tCaseFee.BaseFineAmount = .FineAmount
                            tCaseFee.BaseFineAmount = .FineAmount
                            tCaseFee.Save()
                        End If
                    End If
                    .Save()
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Every step depends on _PreviousSchoolElection. When it is empty, the fine is not
    ''' reversed and no failed-school fee is added.
    ''' </summary>
    Public Sub FailedToCompleteTrafficSchool(Optional AddFCSAndLateFee As Boolean = False)
        'See if school fee needs to be dropped...if so then set fine to normal values, and remove the PercentReduction
        If Me._PreviousSchoolElection <> String.Empty Then
            If Me.CanElectDrivingSchool(False) = True Then
                'reset to normal fine values without percentage reduction
                'Should disburse School election fee if the Fee Reduction is zero
                If (GlobalClass.Settings.SchoolElectionFeePercent > 0 AndAlso
                        GlobalClass.Settings.FCSReverseBaseFineReduction) _
                    OrElse Not Me.ShouldAddSchoolElectionFee Then
                    ReverseFineReduction()
                End If
            End If

            'Failure to complete does not select a new school election type...only school electe selected.
            Dim tLookup As cLookup = Me.GlobalClass.Lookups.GetByCodeLookupGroup(Me._PreviousSchoolElection,
                                                                                 "SchoolElection")
            If tLookup IsNot Nothing Then
                ' Only a "schoolelect" election earns the failed-school fee. A "schoolordered"
                ' one does not.
                If (tLookup.LookupKey = "schoolelect") Then
                    'Add Failed School Fee
                    If GlobalClass.Settings.FCSAddFailedSchoolFee OrElse AddFCSAndLateFee Then
                        Dim tCaseFee As cCaseFee = Nothing
                        ' One new fee is created for each court-type fee marked
                        ' FailureToCompleteSchoolFee. Each call adds them again, since nothing
                        ' checks for fees already present.
                        For Each tCourtTypeFee As cCourtTypeFee In Me.CourtType.CourtTypeFees
                            If tCourtTypeFee.SpecialUseCode = CourtConstants.eSpecialUse.FailureToCompleteSchoolFee Then
                                tCaseFee = Me.CaseFees.CreateNew()
                                tCaseFee.FeeID = tCourtTypeFee.FeeID
                                tCaseFee.Save()
                            End If
                        Next
                    End If
                End If
            End If
        End If

        'Do not assess a driving school tickler if the account has been paid in full.
        If Not (Me.CaseFees.GetTotalAmountOutstanding <= 0D AndAlso Not AddFCSAndLateFee) OrElse
            GlobalClass.Settings.FCSAddFailedSchoolFee Then
            Dim complianceType As String = "FS"
            If GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", "fineschool") IsNot Nothing Then complianceType = GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceType", "fineschool").Code.Trim

            Me.SendD6Notice(complianceType, AddFCSAndLateFee)
        End If

        'Auto_Dispose Case
        Call Me.AutoDisposeCase(True, False, "", Nothing)
    End Sub

    Public Sub SendD6Notice(Optional ByVal psComplianceType As String = "", Optional ByVal AddLateFeeForFailureToCompleteSchool As Boolean = False)
        ' With no compliances, the late fee is skipped as well.
        If Not Me.CaseCompliances.Count > 0 Then
            Exit Sub
        End If
        'Loop through all compliances and set to "D6" when found (if "D6" not already set);
        'ADD 11-13-03 ONLY SET D6 FOR SPECIFIED C.C TYPE (PF OR TF)
        Dim tCaseCompl As cCaseCompliance = Nothing
        For ictcs As Integer = 0 To CaseCompliances.Count - 1
            tCaseCompl = Me.CaseCompliances.Items(ictcs)
            ' Only open compliances that are not on hold and have no action yet are changed,
            ' so an existing action is never overwritten.
            If tCaseCompl.Complete = False AndAlso tCaseCompl.Hold = False AndAlso tCaseCompl.ComplianceAction = String.Empty Then
                'set this to true to send the D6 to any compliance when sent from the dsp pages
                Dim bSetD6Notice As Boolean = False
                'if no Compliance Type is specified then set all D6 otherwise set only D6 for the specified compliance type
                If psComplianceType = String.Empty Then
                    bSetD6Notice = True
                Else
                    ' Compliance types are matched without regard to case.
                    If psComplianceType.ToLower = tCaseCompl.ComplianceType.ToLower Then bSetD6Notice = True
                End If
                If bSetD6Notice Then
                    'Default value
                    'Code to set the Complaince to the OFC default compliance
                    Dim lDefaultComp As String = "D6"
                    Dim lCompliance As cLookup = GlobalClass.Lookups.GetByLookupGroupLookupKey("ComplianceAction", "D6")
                    If lCompliance IsNot Nothing Then lDefaultComp = lCompliance.Code
                    'End Default Code
                    tCaseCompl.ComplianceAction = lDefaultComp
                    tCaseCompl.DateActionIssued = GlobalClass.Database.GetCurrentDateTime()
                    ' Issued and ordered are set to the same database time.
                    tCaseCompl.DateActionOrdered = tCaseCompl.DateActionIssued
                    tCaseCompl.Save()
                End If
            End If
        Next ictcs

        'If the compliance type was not specified or the CMS.INI file says to auto-add a late fee...
        'then add the late fee so that it can be displayed in the resulting compliance screeen to serve
        'as a reminder for the user to enter a late fee if they forgot to do it.
        If psComplianceType = "" OrElse GlobalClass.Settings.FCSAddLateFee OrElse AddLateFeeForFailureToCompleteSchool Then
            'Add late costs if late costs have been configured
            Dim tFine As cCourtTypeFee = Me.CourtType.CourtTypeFees.GetByCourtTypeIDSpecialUseCode(Me.CourtType.CourtTypeID,
                                                                                                   CourtConstants.eSpecialUse.LateFee)
            If tFine IsNot Nothing Then
                Dim tLateFee As cCaseFee = Me.CaseFees.CreateNew
                tLateFee.FeeID = tFine.FeeID
                tLateFee.Save()
            End If
        End If
    End Sub
#End Region
End Class
