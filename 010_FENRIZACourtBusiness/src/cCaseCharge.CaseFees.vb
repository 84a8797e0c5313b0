' Adds fees to a charge's parent case and keeps the charge's court cost and fine totals in step
' with those fees. UpdateCaseFees reads the statute and court-type fee setup, adds any statute
' fees that are missing, removes unpaid same-day fees left from a previous court action, and adds
' the fee group for the current court action. UpdateFineFee writes the charge's fine into its base
' fine case fee. The two UpdateCourtCostsAndFine overloads either read court costs back from the
' disbursements or spread a given total over them by priority. UpdateFineFee sets the
' _recalculating flag while it writes, and the parameterless overload returns at once while that
' flag is set.
Imports FENRIZA.Core
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Constants
Imports System.Windows.Forms

Partial Public Class cCaseCharge
    Inherits cBaseCaseCharge

    ''' <summary>
    ''' Raised at the end of every SafeDeleteCitation call, with a flag telling whether the citation
    ''' link was cleared.
    ''' </summary>
    Public Event CitationRemoved As CitationRemovedEventHandler

    ''' <summary>
    ''' DispositionUpdated switches from the ordinary "add to case" statute fees to the ones that
    ''' apply at disposition. A non-empty previousCourtActionTaken first removes unpaid fee-group
    ''' fees that were created today for that earlier action, and only then adds the group for the
    ''' current action.
    ''' </summary>
    Public Overloads Sub UpdateCaseFees(Optional DispositionUpdated As Boolean = False, Optional previousCourtActionTaken As String = "")
        '   This will generate any fees for the selected charge based on statute table

        '-- if we're not assigned to a case, there's nothing we can do, exit now
        If Me.ParentCase Is Nothing Then Return

        ' The flag is raised before the finished check below, so it is set even when the call
        ' returns at that check.
        _UpdatingCaseFees = True
        ' Once a full pass has finished, every later call returns here and adds nothing more,
        ' unless a fee still waits for the offense date.
        If _FinishedUpdatingCaseFees AndAlso Not _UpdateCaseFees Then Return

        ' When SuppressDirty is set, or the statute is not loaded, the pass adds nothing but still
        ' marks itself finished at the end.
        If Me.SuppressDirty = False Then
            If GlobalClass.Statutes.Contains(CurrentPhaseStatuteID) = True Then
                '--  StatuteFees are statute fees for statute charge  (fees/memo)
                Dim oStatuteFees As cStatuteFees = GlobalClass.Statutes(CurrentPhaseStatuteID).StatuteFees

                ' Sorting by AddSequence makes the loop add fees in their configured order. This
                ' matters because each added fee can change the validation and conditionals
                ' checked for the fees after it.
                oStatuteFees.Sort("AddSequence") ' for next routine

                For Each oStatuteFee As cStatuteFee In oStatuteFees
                    ' This check sits outside the Try, so the error is not wrapped by the handler
                    ' below. Fees already saved earlier in the loop stay saved.
                    If GlobalClass.Fees.Contains(oStatuteFee.FeeID) = False Then
                        Throw New System.ApplicationException("While Updating case Fees for case " & Me.ParentCase.ToString & " -- Statute Fee Object: " & oStatuteFee.ID & " (" & oStatuteFee.ToString & ") points to unknown FeeID: " & oStatuteFee.FeeID)
                    End If

                    '-- is a fee already added to the case?
                    If Me.ParentCase.CaseFees.GetByFeeIDCaseChargeID(oStatuteFee.FeeID, Me.CaseChargeID) IsNot Nothing Then Continue For

                    '-- Should we even add this fee at all
                    Dim valResults As cValidation = Nothing
                    ' The whole case is validated again for each statute fee, not once per pass.
                    valResults = Me.ParentCase.Validate()
                    ' The filter does not check which fee is in hand. A single None-level
                    ' "ShouldAddStatuteFee" validation therefore skips this fee, whatever its ID.
                    Dim ValList As List(Of cValidationField) = valResults.Validations.Where(Function(x) x.Type = "ShouldAddStatuteFee" And x.ValidationLevel = ValidationLevel.None).ToList
                    If ValList.Count > 0 Then
                        '-- this fee should NOT be added due to validation condition
                        Continue For
                    End If

                    '-- does the charge object itself say don't add based on current case values
                    If oStatuteFee.CheckConditionals(oStatuteFee, Me.ParentCase) = False Then
                        Continue For
                    End If

                    '-- proceed with fee add
                    Try
                        ' A statute fee with no link to the case's court type is passed over
                        ' without an error.
                        Dim oCourtTypeFee As cCourtTypeFee = GlobalClass.CourtTypeFees.GetByCourtTypeIDFeeID(Me.ParentCase.CourtTypeID, oStatuteFee.FeeID)

                        If oCourtTypeFee Is Nothing = False Then
                            '-- only add the fee once unless the fee allows multiple
                            Dim blnFeeAddFlag As Boolean = False
                            ' Fees that do not allow multiples are added only when the case has no
                            ' case fee for that fee ID. The lookup passes no charge ID.
                            If GlobalClass.Fees.Item(oStatuteFee.FeeID).AllowMultiple = True OrElse Me.ParentCase.CaseFees.Item(oStatuteFee.FeeID) Is Nothing Then
                                blnFeeAddFlag = True '-- multiple allowed OR fee missing
                            End If

                            ' Ordinary call: the statute fee's AddToCase must be set. Disposition
                            ' call: AtDisposition must be set and the charge must have a court
                            ' action. The statute fee's court action must also be blank or match
                            ' the charge's, ignoring case. For example, "Guilty" on the fee
                            ' matches "guilty" on the charge, but a fee tied to "Guilty" is
                            ' skipped for a charge marked "Dismissed".
                            If ((oStatuteFee.AddToCase AndAlso DispositionUpdated = False) OrElse (DispositionUpdated AndAlso oStatuteFee.AtDisposition AndAlso Me.CourtActionTaken.Trim() <> String.Empty AndAlso (oStatuteFee.CourtActionTaken.Trim.Length = 0 OrElse String.Equals(oStatuteFee.CourtActionTaken, Me.CourtActionTaken, StringComparison.CurrentCultureIgnoreCase)))) AndAlso blnFeeAddFlag Then

                                '-- Fees Specific Checks.  Is it valid to add this Fee to the Case
                                Dim y As cFee = Nothing
                                ' Warning-level validations do not block the fee. Their messages
                                ' are run through the statute fee's ParseString and shown in one
                                ' modal Yes/No box, so this path needs a UI that can show a
                                ' message box.
                                Dim FeeAddValList As List(Of cValidationField) = valResults.Validations.Where(Function(x) x.Type = "ShouldAddStatuteFee" And x.ValidationLevel = ValidationLevel.Warning).ToList
                                If FeeAddValList.Count > 0 Then
                                    '-- fee MAY be added pending current warning conditions
                                    '-- let the user decide if they want to add or not
                                    Dim msg As String = ""
                                    For Each v As cValidationField In FeeAddValList
                                        msg = msg & oStatuteFee.ParseString(v.Message) & Environment.NewLine
                                    Next
                                    '-- Display Message box and ask if fee should be added
                                    If MessageBox.Show(msg, "Add Fee?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                                        Continue For
                                    End If
                                End If
                                '-- if we reach this point the StatuteFee should be added to the Case

                                '-- check for proper add based on date fields for the fee
                                If GlobalClass.Fees.Contains(oStatuteFee.FeeID) = True Then
                                    ' The check at the top of the loop already throws for unknown
                                    ' fee IDs, so y is always set from here on. The fine-date code
                                    ' below relies on it.
                                    y = GlobalClass.Fees.Item(oStatuteFee.FeeID)
                                    If y.AddBasedOnEffectiveDates Then
                                        '' Need to check the offense date on the charge before adding the fee
                                        Select Case y.EffectiveDateCompareField
                                            Case "OffenseDate"
                                                ' A fine fee whose effective date is the offense
                                                ' date cannot be priced without one. This fee is
                                                ' skipped and the pass moves on to the remaining
                                                ' statute fees and the fee group steps.
                                                If Me.OffenseDate = Nothing Then
                                                    Me._UpdateCaseFees = True
                                                    Continue For
                                                End If
                                            ' Any other compare field lets the fee be added here.
                                            ' The fine date below then falls back to today unless
                                            ' the field is "SentenceEffectiveDate".
                                            Case Else
                                                '--if column in fee table is misspelled will add the fee, but Not a fatal error
                                        End Select
                                    End If
                                End If

                                '-- Always add fee if code gets here
                                Dim oCaseFee As cCaseFee = Nothing
                                If Not Me.ParentCase Is Nothing Then
                                    ' ParentCase was checked at the top of the method, so this
                                    ' branch supplies the new case fee.
                                    oCaseFee = Me.ParentCase.CaseFees.CreateNew()
                                ElseIf Not Me.ParentCaseCharges Is Nothing AndAlso Not Me.ParentCaseCharges.ParentCase Is Nothing Then
                                    oCaseFee = Me.ParentCaseCharges.ParentCase.CaseFees.CreateNew()
                                End If

                                If Not oCaseFee Is Nothing Then

                                    With oCaseFee
                                        .FeeID = oStatuteFee.FeeID
                                        .CaseChargeID = Me.CaseChargeID

                                        ' Only fine fees, type 1, get a base fine amount. The
                                        ' amount is priced as of an effective date.
                                        If oCaseFee.Fee.FeeType = 1 Then
                                            ' The default date is the database's current date with
                                            ' the time part removed.
                                            Dim dtFineEffectiveDate As Date = Me._DB.GetCurrentDateTime.Date
                                            Select Case y.EffectiveDateCompareField
                                                Case "OffenseDate"
                                                    ' An unset Date equals Nothing, which is
                                                    ' Date.MinValue. The comparison therefore takes the
                                                    ' offense date only when one is present.
                                                    If Me.OffenseDate > Nothing Then dtFineEffectiveDate = Me.OffenseDate
                                                Case "SentenceEffectiveDate"
                                                    If Me.SentenceEffectiveDate > Nothing Then dtFineEffectiveDate = Me.SentenceEffectiveDate
                                            End Select

                                            ' The statute fine is looked up for the chosen date. A
                                            ' charge with an offense date is priced as of that
                                            ' date, while one without it is priced as of today.
                                            .BaseFineAmount = Me.GetStatuteFineAmountByDate(dtFineEffectiveDate)
                                        End If

                                        ' AutoAssess can only turn Assessed on here. It never
                                        ' clears a fee that is already assessed.
                                        If .Assessed = False Then
                                            .Assessed = oStatuteFee.AutoAssess
                                        End If
                                        .Save()
                                    End With
                                End If
                            End If

                        End If
                    Catch ex As Exception
                        ' Every failure inside the Try is rethrown with the charge, the statute
                        ' fee and the case in the message. The original exception is kept as the
                        ' inner exception.
                        Throw New System.ApplicationException("Failure Updating Case Fees for ChargeID " & Me.ID & " (" & ToString() & ")" & " using Statute Fee " & oStatuteFee.ID & " (" & oStatuteFee.ToString & ")" & " on case" & Me.ParentCase.ToString() & ": " & ex.Message, ex)
                    End Try

                Next oStatuteFee

                ' Fee groups are matched on the previous court action, so a disposition changed on
                ' the same day can undo the fees that the old action added.
                If previousCourtActionTaken.Length > 0 Then

                    '-- Need to check previous statuteFeeGroups that might already have been assessed for the court action taken for the last disposition for update
                    Dim oStatuteFeeGroup As cFeeGroup = Nothing
                    Dim oCaseFee As cCaseFee = Nothing

                    For Each oBaseStatuteFeeGroup As cStatuteFeeGroup In CurrentPhaseStatute.StatuteFeeGroups
                        If GlobalClass.FeeGroups.Contains(oBaseStatuteFeeGroup.FeeGroupID) AndAlso Me.ParentCase.CourtType IsNot Nothing Then
                            If String.Equals(previousCourtActionTaken.Trim(), oBaseStatuteFeeGroup.CourtActionTaken.Trim(), StringComparison.CurrentCultureIgnoreCase) = True Then
                                oStatuteFeeGroup = GlobalClass.FeeGroups(oBaseStatuteFeeGroup.FeeGroupID)

                                ' Only groups set up for the case's own court type are undone
                                ' here.
                                If oStatuteFeeGroup.CourtTypeID = Me.ParentCase.CourtTypeID Then

                                    For Each oFee As cFee In oStatuteFeeGroup.Fees
                                        ' The lookup is by fee ID alone, without this charge's ID.
                                        oCaseFee = Me.ParentCase.CaseFees.Item(oFee.FeeID)

                                        ' Only fees with nothing paid, no interest paid and a
                                        ' create date of today are removed. Older or partly paid
                                        ' fees from the old action remain on the case.
                                        If oCaseFee Is Nothing = False _
                                      AndAlso oCaseFee.AmountPaid = 0D _
                                      AndAlso oCaseFee.InterestPaid = 0D _
                                      AndAlso oCaseFee.CreateDate.Date = Date.Now.Date Then

                                            ' Assessed is cleared before Delete(True), and Save
                                            ' then writes the deletion. Dispose is called last,
                                            ' once the fee is no longer needed.
                                            oCaseFee.Assessed = False
                                            oCaseFee.Delete(True)
                                            oCaseFee.Save()
                                            oCaseFee.Dispose()
                                            oCaseFee = Nothing
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    Next
                End If

                '-- add the new feeGroup check code if we're at a disposition and the courtaction is involved.
                If Me.CourtActionTaken.Trim.Length > 0 Then

                    ' From here on the matching is done against the charge's current court action.
                    Dim oStatuteFeeGroup As cFeeGroup = Nothing
                    Dim oCaseFee As cCaseFee = Nothing
                    ' lstStatuteFee holds the groups for the case's court type. lstStatuteFee2
                    ' holds matching groups set up for other court types.
                    Dim lstStatuteFee As New List(Of cFeeGroup)
                    Dim lstStatuteFee2 As New List(Of cFeeGroup)
                    Dim lstStatuteFee3 As List(Of cFeeGroup) = Nothing

                    For Each oStatuteFeeGroup1 As cStatuteFeeGroup In Me.CurrentPhaseStatute.StatuteFeeGroups
                        '-- only use fee groups that are defined
                        If GlobalClass.FeeGroups.Contains(oStatuteFeeGroup1.FeeGroupID) AndAlso Me.ParentCase.CourtType IsNot Nothing Then
                            If String.Equals(Me.CourtActionTaken.Trim(), oStatuteFeeGroup1.CourtActionTaken.Trim(), StringComparison.CurrentCultureIgnoreCase) = True Then
                                oStatuteFeeGroup = GlobalClass.FeeGroups(oStatuteFeeGroup1.FeeGroupID)
                                If oStatuteFeeGroup.CourtTypeID = Me.ParentCase.CourtTypeID Then
                                    lstStatuteFee.Add(oStatuteFeeGroup)
                                Else
                                    lstStatuteFee2.Add(oStatuteFeeGroup)
                                End If
                            End If
                        End If
                    Next

                    '-- collapse the two lists of cFeeGroups into one static list
                    lstStatuteFee3 = lstStatuteFee
                    ' Groups for the other court types are used only when no group for the case's
                    ' court type matches.
                    If lstStatuteFee3.Count = 0 Then
                        lstStatuteFee3 = lstStatuteFee2
                    End If

                    ' With two or more candidates the choice is left to
                    ' GlobalClass.SelectFeeGroup. With one it is taken directly, and with none no
                    ' group fees are added.
                    If lstStatuteFee3.Count > 1 Then
                        oStatuteFeeGroup = GlobalClass.SelectFeeGroup(lstStatuteFee3)
                    Else
                        oStatuteFeeGroup = If(lstStatuteFee3.Count > 0, lstStatuteFee3(0), Nothing)
                    End If

                    If Not oStatuteFeeGroup Is Nothing Then
                        '-- At this point we push the fee group in Question
                        Dim oTestCaseFee As cCaseFee = Nothing
                        For Each oFee As cFee In oStatuteFeeGroup.Fees
                            oTestCaseFee = Me.ParentCase.CaseFees.Item(oFee.FeeID)
                            ' A fee is added when the case has none for that fee ID, or when the
                            ' existing one is fully waived. For example, a fee of 50 with 50
                            ' waived gets a new case fee, but one with only 20 waived does not.
                            If oTestCaseFee Is Nothing OrElse oTestCaseFee.WaivedAmount = oTestCaseFee.TotalFee Then
                                oCaseFee = Me.ParentCase.CaseFees.CreateNew()
                                ' Only FeeID is set before saving. Unlike the statute fees above,
                                ' these case fees get no CaseChargeID from this code.
                                oCaseFee.FeeID = oFee.FeeID
                                oCaseFee.Save()
                            End If
                        Next
                    End If
                End If

            End If
        End If

        _UpdatingCaseFees = False
        ' Once this is set, later calls stop at the finished check near the top unless
        ' _UpdateCaseFees has been set.
        _FinishedUpdatingCaseFees = True

    End Sub

    ''' <summary>
    ''' Spreads CourtCostAmount, in collection order, over this charge's unassessed and unpaid
    ''' court-cost fees (type 0). Each fee is capped to the amount still left.
    ''' </summary>
    Private Sub UpdateCourtCostFees()
        Dim decTotalFeeLeftToAllocated As Decimal = Me.CourtCostAmount

        For Each oCaseFee As cCaseFee In Me.ParentCase.CaseFees
            If oCaseFee.Assessed = False AndAlso oCaseFee.AmountPaid = 0D Then
                If oCaseFee.CaseChargeID = Me.CaseChargeID Then
                    If oCaseFee.Fee.FeeType = 0 Then
                        ' Example: 100 to spread over two fees of 60 each, with calculated totals
                        ' of 60. The first keeps 60 and leaves 40, and the second is cut to 40,
                        ' leaving 0.
                        If decTotalFeeLeftToAllocated < oCaseFee.TotalFee Then
                            oCaseFee.TotalFee = decTotalFeeLeftToAllocated
                        ElseIf decTotalFeeLeftToAllocated > oCaseFee.TotalFee Then
                            ' A fee below its calculated total is raised to that total only when
                            ' the amount left is larger than the calculated total. With 50 left, a
                            ' fee of 30 whose calculated total is 60 stays at 30.
                            If decTotalFeeLeftToAllocated > oCaseFee.GetCalculatedTotalFee Then
                                oCaseFee.TotalFee = oCaseFee.GetCalculatedTotalFee
                            End If
                        End If

                        ' Fees left as they are still use up their full total from the amount
                        ' left.
                        decTotalFeeLeftToAllocated = decTotalFeeLeftToAllocated - oCaseFee.TotalFee
                    End If


                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Takes every case fee on the case, not only this charge's fees. It adds the fee's whole
    ''' TotalFee once for each court-cost disbursement it has, so a fee with two such disbursements
    ''' counts twice.
    ''' </summary>
    Private Function GetCourtCosts() As Decimal
        Dim decTotalFeeAmount As Decimal = 0D

        For Each oCaseFee As cCaseFee In Me.ParentCase.CaseFees
            For Each oCaseFeeDisbursement As cCaseFeeDisbursement In oCaseFee.CaseFeeDisbursements
                If GlobalClass.Fees.Item(oCaseFee.FeeID).FeeDisbursements.Contains(oCaseFeeDisbursement.FeeDisbursementID) Then
                    If GlobalClass.Fees.Item(oCaseFee.FeeID).FeeDisbursements.Item(oCaseFeeDisbursement.FeeDisbursementID).FeeDisbursementType = CourtConstants.FeeDisbursementTypes.CourtCost Then
                        decTotalFeeAmount += oCaseFee.TotalFee
                    End If
                End If
            Next
        Next

        Return decTotalFeeAmount
    End Function

    Public ReadOnly Property GetFineAndOtherDisbursements As Decimal
        Get
            ' Temporary charges report 0 and do not walk the case fees at all.
            If Me.Temporary = True Then
                '-- no calculation for temporary charges, so just quick out
                Return 0D
            End If

            Dim decTotalFine As Decimal = 0D
            For Each oCaseFee As cCaseFee In Me.ParentCase.CaseFees
                If oCaseFee.CaseChargeID = Me.CaseChargeID Then
                    For Each oCaseFeeDisbursement As cCaseFeeDisbursement In oCaseFee.CaseFeeDisbursements
                        ' Disbursements with ID 0, or that are not defined on the fee, are left
                        ' out of the sum.
                        If Not GlobalClass.Fees(oCaseFee.FeeID).FeeDisbursements(oCaseFeeDisbursement.FeeDisbursementID) Is Nothing AndAlso oCaseFeeDisbursement.FeeDisbursementID <> 0 Then
                            Select Case GlobalClass.Fees(oCaseFee.FeeID).FeeDisbursements(oCaseFeeDisbursement.FeeDisbursementID).FeeDisbursementType
                                ' Fine, fine surcharge and crime-stoppers disbursements are added
                                ' together. Court costs and any other types are not counted.
                                Case CourtConstants.FeeDisbursementTypes.Fine, CourtConstants.FeeDisbursementTypes.FineSurcharge, CourtConstants.FeeDisbursementTypes.CrimeStoppersTrustFund
                                    decTotalFine += oCaseFeeDisbursement.DisburseAmount
                                Case Else
                                    'NOTHING
                            End Select
                        Else
                            '-- The feeDisbursement is not defined
                        End If
                    Next
                End If
            Next

            Return decTotalFine
        End Get
    End Property

    ''' <summary>
    ''' The getter is simply court costs plus fine. The setter fills the fine first and gives court
    ''' costs whatever is left.
    ''' </summary>
    Public Overloads Property TotalCourtCostsAndFine As Decimal
        Get
            Return Me.CourtCostAmount + Me.FineAmount
        End Get
        Set(ByVal Value As Decimal)
            If Value = 0D Then
                '--- Charge is Dropped or Reduced
                MyBase.CourtCostAmount = 0D
                MyBase.FineAmount = 0D

                ' Spreading zero sets every court-cost and crime-stoppers disbursement of this
                ' charge to 0. The base fine fee's total is also set to 0 when it has one.
                Me.UpdateCourtCostsAndFine(Value)

                ' Both amounts are zeroed again because the call above can reset the fine from the
                ' base fine fee's BaseFineAmount.
                MyBase.CourtCostAmount = 0D
                MyBase.FineAmount = 0D
            ElseIf Me.FineAmount > Value Then
                ' Example: a fine of 100 and a new total of 60 leave a fine of 60 and court costs
                ' of 0.
                Me.CourtCostAmount = 0D
                Me.FineAmount = Value
            Else
                ' Example: a fine of 100 and a new total of 150 give court costs of 50, and the
                ' fine is unchanged.
                Me.CourtCostAmount = Value - Me.FineAmount
            End If
        End Set
    End Property


    ''' <summary>
    ''' Returns early while UpdateFineFee is writing the base fine, which has _recalculating set,
    ''' and also for temporary charges.
    ''' </summary>
    Public Overloads Sub UpdateCourtCostsAndFine()
        '-- recalculates the court costs from the case fee disbursements of this charge
        If Me.Temporary OrElse Me._recalculating Then Return

        Dim decNewCourtCosts As Decimal = 0D
        Dim decNewFine As Decimal = 0D
        Dim decNewCCAandFine As Decimal = 0D

        For Each oCaseFee As cCaseFee In Me.ParentCase.CaseFees
            If oCaseFee.CaseChargeID = Me.CaseChargeID Then
                For Each oCaseFeeDisbursement As cCaseFeeDisbursement In oCaseFee.CaseFeeDisbursements
                    ' Disbursements whose ID is not defined on the fee are skipped. The lookup
                    ' assumes the fee ID itself is present in GlobalClass.Fees.
                    If GlobalClass.Fees.Item(oCaseFee.FeeID).FeeDisbursements.Contains(oCaseFeeDisbursement.FeeDisbursementID) Then
                        Select Case GlobalClass.Fees.Item(oCaseFee.FeeID).FeeDisbursements.Item(oCaseFeeDisbursement.FeeDisbursementID).FeeDisbursementType
                            Case CourtConstants.FeeDisbursementTypes.CourtCost '-- Add Court Cost Fee Disbursements
                                decNewCourtCosts = decNewCourtCosts + oCaseFeeDisbursement.DisburseAmount
                            Case CourtConstants.FeeDisbursementTypes.FineSurcharge, CourtConstants.FeeDisbursementTypes.CrimeStoppersTrustFund
                                decNewCCAandFine = decNewCCAandFine + oCaseFeeDisbursement.DisburseAmount
                            Case Else
                                'Nothing - not Court Cost
                        End Select
                    End If
                Next
            End If
        Next

        ' Only the court-cost sum is stored. CourtCostAmount is replaced, not added to.
        Me.CourtCostAmount = decNewCourtCosts

        ' Listeners are told so they can read GetFineAndOtherDisbursements again.
        RaiseEvent GetFineAndOtherDisbursementsChanged(Me, System.EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Spreads pdecCourtCostsAndFine over this charge's disbursements. Court-cost disbursements
    ''' come first, then crime-stoppers, each in DisbursementPriority order. Whatever remains goes
    ''' to the base fine fee's total.
    ''' </summary>
    Public Overloads Sub UpdateCourtCostsAndFine(ByVal pdecCourtCostsAndFine As Decimal)
        '-- handles the status of cases and charges that have already
        '-- been paid partially or in full, which cannot be changed.
        '-- will spread the total cost and fine over the disbursements


        If Me.Temporary Then Return

        ' A temporary collection gathers the disbursements of all this charge's court-cost and
        ' fine fees, so they can be sorted together across fees.
        Dim ocsDisburses As New cCaseFeeDisbursements(_DB_, _GlobalClass)

        Dim baseCaseFee As cCaseFee = Nothing
        Dim oBaseCaseFee As cCaseFee = Nothing
        Dim oCaseFeeDisbursement As cCaseFeeDisbursement = Nothing
        Dim oCaseFeeDisbursements As cCaseFeeDisbursements = Nothing

        Dim foundCaseFee As Boolean = False
        For Each baseCaseFee In Me.ParentCase.CaseFees
            If baseCaseFee.CaseChargeID = Me.CaseChargeID Then
                foundCaseFee = True
                Select Case baseCaseFee.Fee.FeeType
                    Case 0, 1
                        If baseCaseFee.Fee.FeeType = 1 Then
                            ' The fine fee (type 1) found here becomes the fee that receives the
                            ' remainder. If the charge has more than one, the last one wins.
                            oBaseCaseFee = baseCaseFee
                        End If

                        For Each oCaseFeeDisbursement In baseCaseFee.CaseFeeDisbursements
                            oCaseFeeDisbursements = oCaseFeeDisbursement.ParentCaseFeeDisbursements
                            ocsDisburses.Add(oCaseFeeDisbursement)
                            ' ParentCollection is set back to the collection read before the Add.
                            ' The disbursement's recorded owner then stays its own case fee's
                            ' collection and not the temporary one.
                            oCaseFeeDisbursement.ParentCollection = oCaseFeeDisbursements
                            ' MemoryFeeID records which fee the disbursement came from, for the
                            ' GlobalClass.Fees lookups in the two allocation passes.
                            oCaseFeeDisbursement.MemoryFeeID = baseCaseFee.FeeID
                        Next
                    Case Else
                        ' Do nothing
                End Select
            End If
        Next

        '-- if no existing case fee of our base fine fee found add a new one
        Dim addedCaseFee As Boolean = False
        ' When the charge has no fee, the court type's first fine fee is used for a charge with a
        ' ChargeCount of 1, and the second fine fee otherwise. An ID of 0 means none is set up.
        If foundCaseFee = False AndAlso Me.ChargeCount = 1 Then
            '-- defensively check so we don't use a 0 fine fee id
            If Me.ParentCase.CourtType.FineFeeID > 0 Then
                baseCaseFee = Me.ParentCase.CaseFees.CreateNew
                baseCaseFee.FeeID = Me.ParentCase.CourtType.FineFeeID
                baseCaseFee.CaseChargeID = Me.CaseChargeID
                baseCaseFee.Save()
                addedCaseFee = True
            End If
        ElseIf foundCaseFee = False Then
            '-- defensively check so we don't use a 0 fine fee id
            If Me.ParentCase.CourtType.SecondFineFeeID > 0 Then
                baseCaseFee = Me.ParentCase.CaseFees.CreateNew
                baseCaseFee.FeeID = Me.ParentCase.CourtType.SecondFineFeeID
                baseCaseFee.CaseChargeID = Me.CaseChargeID
                baseCaseFee.Save()
                addedCaseFee = True
            End If
        End If
        ' With no fee and no fine fee set up, nothing is spread.
        If foundCaseFee = False AndAlso addedCaseFee = False Then Return

        '-- CONFIRM ANY DISBURSES ASSOCIATED WITH FINE ARE PART OF CASE FEE DISBURSES
        Dim decExistingFine As Decimal = 0D
        If addedCaseFee Then
            For Each oCaseFeeDisbursement In baseCaseFee.CaseFeeDisbursements
                oCaseFeeDisbursements = oCaseFeeDisbursement.ParentCaseFeeDisbursements
                ocsDisburses.Add(oCaseFeeDisbursement)
                oCaseFeeDisbursement.ParentCollection = oCaseFeeDisbursements
            Next
        End If

        '-- allocate by disbursement priority
        ocsDisburses.Sort("DisbursementPriority")

        ' Each court-cost disbursement gets the smaller of its calculated amount and what is left.
        ' For example, with 100 to spread and calculated amounts of 50 and 80, they get 50 and 50,
        ' and 0 is left.
        For Each oCaseFeeDisbursement In ocsDisburses
            If GlobalClass.Fees.Item(oCaseFeeDisbursement.MemoryFeeID).FeeDisbursements.Contains(oCaseFeeDisbursement.FeeDisbursementID) Then
                If GlobalClass.Fees.Item(oCaseFeeDisbursement.MemoryFeeID).FeeDisbursements.Item(oCaseFeeDisbursement.FeeDisbursementID).FeeDisbursementType = CourtConstants.FeeDisbursementTypes.CourtCost Then
                    If oCaseFeeDisbursement.CalculatedAmount > pdecCourtCostsAndFine Then
                        oCaseFeeDisbursement.DisburseAmount = pdecCourtCostsAndFine
                    Else
                        oCaseFeeDisbursement.DisburseAmount = oCaseFeeDisbursement.CalculatedAmount
                    End If

                    ' Amounts landing on the base fine fee's own disbursements are tracked, so
                    ' that fee's total can include them as well as the remainder.
                    If oBaseCaseFee IsNot Nothing AndAlso oCaseFeeDisbursement.CaseFeeID = oBaseCaseFee.CaseFeeID Then
                        decExistingFine += oCaseFeeDisbursement.DisburseAmount
                    End If

                    pdecCourtCostsAndFine = pdecCourtCostsAndFine - oCaseFeeDisbursement.DisburseAmount
                End If
            End If
        Next

        ' Crime-stoppers disbursements share only what the court costs left. With 200 to spread,
        ' court costs of 50 and 80 and a crime-stoppers amount of 10 leave 60.
        For Each oCaseFeeDisbursement In ocsDisburses
            If GlobalClass.Fees.Item(oCaseFeeDisbursement.MemoryFeeID).FeeDisbursements.Contains(oCaseFeeDisbursement.FeeDisbursementID) Then
                If GlobalClass.Fees.Item(oCaseFeeDisbursement.MemoryFeeID).FeeDisbursements.Item(oCaseFeeDisbursement.FeeDisbursementID).FeeDisbursementType = CourtConstants.FeeDisbursementTypes.CrimeStoppersTrustFund Then
                    If oCaseFeeDisbursement.CalculatedAmount > pdecCourtCostsAndFine Then
                        oCaseFeeDisbursement.DisburseAmount = pdecCourtCostsAndFine
                    Else
                        oCaseFeeDisbursement.DisburseAmount = oCaseFeeDisbursement.CalculatedAmount
                    End If

                    If oBaseCaseFee IsNot Nothing AndAlso oCaseFeeDisbursement.CaseFeeID = oBaseCaseFee.CaseFeeID Then
                        decExistingFine += oCaseFeeDisbursement.DisburseAmount
                    End If

                    pdecCourtCostsAndFine = pdecCourtCostsAndFine - oCaseFeeDisbursement.DisburseAmount
                End If
            End If
        Next

        If oBaseCaseFee IsNot Nothing Then
            ' Continuing that example, a base fine fee with none of those disbursements gets a
            ' total of 60.
            oBaseCaseFee.TotalFee = decExistingFine + pdecCourtCostsAndFine

        End If

        ' The list is emptied back to front so the indexes stay valid during removal. The real
        ' disbursements, still owned by their case fees, are therefore no longer in it when it is
        ' disposed.
        For i As Integer = ocsDisburses.Count() - 1 To 0 Step -1 '-- remove all disburses collected for relocating fine fee disbursements
            ocsDisburses.RemoveAt(i)
        Next

        ocsDisburses.Dispose()
        oCaseFeeDisbursement = Nothing
        oCaseFeeDisbursements = Nothing


        '-- SET OUR "NEW" CALCULATED FINE BASED ON OUR CASEFEE_DISBURSE UPDATES
        If Not oBaseCaseFee Is Nothing Then
            ' The backing field is written directly, so the charge's fine follows the base fee
            ' without going through the FineAmount property.
            MyBase._FineAmount = oBaseCaseFee.BaseFineAmount
        End If
    End Sub

    Public Sub UpdateFineFee()
        '--- whenever the fine amount changes on the charge or the charge count changes
        '--- that is to reflect that total possible fine costs has changed for this charge
        '----- update our base fine fee to make sure it reflects these changes

        If Me.Temporary Then Return

        Dim pCase As cCase = Me.ParentCase
        Dim baseCaseFee As cCaseFee = Nothing
        Dim oCourtType As cCourtType = Nothing
        Dim oFee As cFee = Nothing

        ' When the case's court type is not loaded, oCourtType stays Nothing and the first branch
        ' below is taken.
        If GlobalClass.CourtTypes.Contains(pCase.CourtTypeID) = True Then
            oCourtType = GlobalClass.CourtTypes(pCase.CourtTypeID)
        End If

        ' Without a configured fine fee, only an existing fine fee (type 1) of this charge is
        ' updated. It must be unassessed, or OverrideFeeBaseFineAmount must be set.
        If oCourtType Is Nothing OrElse oCourtType.FineFeeID = 0 Then
            Dim caseFound As Boolean = False
            If Not Me.ParentCase Is Nothing AndAlso Not Me.ParentCase.CaseFees Is Nothing Then
                For Each baseCaseFee In Me.ParentCase.CaseFees
                    If baseCaseFee.CaseChargeID = Me.CaseChargeID AndAlso baseCaseFee.Fee.FeeType = 1 Then
                        If baseCaseFee.Assessed = False OrElse OverrideFeeBaseFineAmount Then
                            caseFound = True
                            ' The For Each variable is declared outside the loop, so after Exit
                            ' For it still holds the fee that was found.
                            Exit For
                        End If
                    End If
                Next
            End If

            If caseFound = False Then
                Exit Sub
            End If
        Else
            ' A charge with a ChargeCount of 1 uses the court type's first fine fee, and any other
            ' count uses the second. If that fee is not loaded, the method exits.
            If Me.ChargeCount = 1 Then
                If GlobalClass.Fees.Contains(oCourtType.FineFeeID) = True Then
                    oFee = GlobalClass.Fees.Item(oCourtType.FineFeeID)
                Else
                    Exit Sub
                End If
            Else
                If GlobalClass.Fees.Contains(oCourtType.SecondFineFeeID) = True Then
                    oFee = GlobalClass.Fees.Item(oCourtType.SecondFineFeeID)
                Else
                    Exit Sub
                End If
            End If

            baseCaseFee = pCase.CaseFees.GetByFeeIDCaseChargeID(oFee.FeeID, Me.CaseChargeID)

            ' No new fine case fee is created for a charge with no fine.
            If baseCaseFee Is Nothing AndAlso Me.FineAmount = 0D Then
                '--- no fine amount, and no fine case fee existing, exit so we don't create a new fine fee case fee
                Exit Sub
            End If

            If baseCaseFee Is Nothing Then
                'add the base fine member
                baseCaseFee = Me.ParentCaseCharges.ParentCase.CaseFees.CreateNew
                baseCaseFee.FeeID = oFee.FeeID
                baseCaseFee.CaseChargeID = Me.CaseChargeID
            End If
        End If

        ' Paid fees are never changed. Assessed fees are changed only when
        ' OverrideFeeBaseFineAmount is set.
        If baseCaseFee.AmountPaid = 0D AndAlso (baseCaseFee.Assessed = False OrElse OverrideFeeBaseFineAmount) Then
            ' While this flag is set, the parameterless UpdateCourtCostsAndFine returns at once.
            Me._recalculating = True
            Dim tempAssessed As Boolean = baseCaseFee.Assessed
            ' BaseFineAmount is written while the fee reads as unassessed. The fee's earlier
            ' Assessed value is then put back.
            baseCaseFee.Assessed = False


            baseCaseFee.BaseFineAmount = Me._FineAmount
            baseCaseFee.Assessed = tempAssessed

            Me._recalculating = False
            ' The fee is saved only after the flag is cleared.
            baseCaseFee.Save()
        End If
    End Sub

    ''' <summary>
    ''' Only the reference is stored. SafeDeleteCitation later acts on it.
    ''' </summary>
    Public Sub SetCitation(ByRef citation As cCitation)
        _Citation = citation
    End Sub

    Public Sub SafeDeleteCitation(ByVal pbSkipSafetyCheck As Boolean)
        Dim blnDeleted As Boolean = False


        ' A CitationID of 0 or less means no citation is linked, which counts as already removed.
        If Me.CitationID > 0 Then
            If Not _Citation Is Nothing Then
                ' A citation with a number is deleted only when pbSkipSafetyCheck is true. Without
                ' a held citation object nothing is deleted, and CitationID is kept.
                If _Citation.CitationNumber.Trim() = String.Empty OrElse pbSkipSafetyCheck = True Then
                    _Citation.Delete(True)
                    blnDeleted = True
                End If
            End If
        Else
            blnDeleted = True
        End If

        If blnDeleted = True Then
            ' The link is cleared and the held citation is disposed and dropped, so a second call
            ' takes the "no citation linked" path.
            Me.CitationID = 0


            If Not _Citation Is Nothing Then
                _Citation.IsDeleted = False
                _Citation.Dispose()

            End If
            _Citation = Nothing
        End If
        RaiseEvent CitationRemoved(Me, blnDeleted)
    End Sub

    Public Sub RemoveLinkToSentencingCaseDocket()
        ' Nothing is unlinked when no auto docket field has the "Sentencing" program key.
        Dim adfCaseSummaryDisposition As cAutoDocketField = GlobalClass.AutoDocketFields.GetByProgramKey("Sentencing")
        If adfCaseSummaryDisposition Is Nothing = False Then
            If Not Me.ParentCaseCharges Is Nothing AndAlso Not Me.ParentCaseCharges.ParentCase Is Nothing Then
                For Each cd As cCaseDocket In Me.ParentCaseCharges.ParentCase.CaseDockets
                    ' Only dockets sourced from this charge's table and ID, with the sentencing
                    ' docket code, are detached. The docket entries themselves stay on the case.
                    If cd.SourceTableID = Me.ID AndAlso cd.SourceTableName = GetTableName() Then
                        If cd.DocketCodeID = adfCaseSummaryDisposition.DocketCodeID Then
                            cd.SourceTableID = 0
                        End If
                    End If
                Next
                ' The whole docket collection is saved, even when no entry changed.
                Me.ParentCaseCharges.ParentCase.CaseDockets.Save()
            End If
        End If
    End Sub

End Class
