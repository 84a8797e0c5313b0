' Represents one disbursement line of a case fee. It works out the line's calculated amount from
' the fee disbursement setup held in GlobalClass.Fees and keeps AmountOutstanding in step with the
' disburse, lien, paid and waived amounts. It also builds GL detail records for transactions. The
' DisburseAmount, Waived and WaivedReason setters push changes up to the parent case fee, and
' SuppressDirty stops them from re-entering each other. Recalculate runs once per instance until
' Calculated is cleared, and callers pass a running adjusted base fine and remaining count that
' sibling lines share for percent-per-charge splitting.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

Public Class cCaseFeeDisbursement
    Inherits cBaseCaseFeeDisbursement
    Implements IDisbursement

#Region " Attributes "

    ''' <summary>
    ''' Holds a copy of every value written through AmountOutstanding, and TempAmountPaid does the
    ''' same for AmountPaid, so each always matches the last assignment made through those
    ''' overrides.
    ''' </summary>
    Public TempAmountOutstanding As Decimal = 0D
    Public TempAmountPaid As Decimal = 0D
    ''' <summary>
    ''' Set to True at the end of a successful Recalculate; while it stays True, Recalculate does
    ''' nothing and returns False.
    ''' </summary>
    Public Calculated As Boolean = False
    ''' <summary>
    ''' Candidate source items for a FeeBasedOn whose table part is not case, casecharge or casefee;
    ''' Dispose empties it.
    ''' </summary>
    Private _feeBasedOnItems As New List(Of FENRIZABaseClassItem)

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Use this constructor. The parameterless one carries an Obsolete attribute with the error
        ''' flag set, so any call to it fails to compile.
        ''' </summary>
        Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
            MyBase.New(pDB, pGlobal)
        End Sub

#Region "Obsolete constructors"
        'These are here to help show where constructors are being used incorrectly.
        <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#End Region

#Region " Properties "

    ''' <summary>
    ''' Returns the live list rather than a copy, so items added here are exactly what Recalculate
    ''' searches when resolving a table-named FeeBasedOn.
    ''' </summary>
    Public ReadOnly Property FeeBasedOnItems As List(Of FENRIZABaseClassItem)
        Get
            Return _feeBasedOnItems
        End Get
    End Property

    Public Overrides Property DisburseAmount() As Decimal
        Get
            Return MyBase.DisburseAmount
        End Get
        Set(value As Decimal)
            MyBase.DisburseAmount = value

            ' This runs only when the line is attached to a parent collection and not suppressed.
            ' Outstanding is recomputed first so the parent totals below see this line's new
            ' figures.
            If (Not SuppressDirty) AndAlso (ParentCaseFeeDisbursements IsNot Nothing) Then
                'Need to calculate amount outstanding.
                SetAmountOutstanding()
                ' Suppressing here makes the Waived assignment skip its own setter logic, which
                ' would otherwise assign DisburseAmount again and recurse back into this setter.
                SuppressDirty = True

                'Need to set waived to match Waived Amount.
                Waived = (WaivedAmount > 0)
                SuppressDirty = False

                ' The parent fee's totals are refreshed last because they depend on this line's
                ' updated DisburseAmount and AmountOutstanding.
                With ParentCaseFeeDisbursements.ParentCaseFee
                    .SetTotalFee()
                    .SetAmountOutstanding()
                End With
            End If


        End Set
    End Property

    Public Overrides Property Waived() As Boolean
        Get
            Return MyBase.Waived
        End Get
        Set(value As Boolean)
            MyBase.Waived = value

            ' Waiving sets DisburseAmount to AmountPaid, and unwaiving restores CalculatedAmount.
            ' For example, with CalculatedAmount 50 and AmountPaid 20, waiving makes
            ' DisburseAmount 20, and unwaiving puts it back to 50. The parent's
            ' WaivingFeeDisbursement flag is raised only while that assignment runs.
            If (Not SuppressDirty) Then
                If ParentCaseFeeDisbursements?.ParentCaseFee IsNot Nothing Then
                    ParentCaseFeeDisbursements.ParentCaseFee.WaivingFeeDisbursement = True
                    If value Then
                        DisburseAmount = AmountPaid
                    Else
                        DisburseAmount = CalculatedAmount
                    End If

                    ParentCaseFeeDisbursements.ParentCaseFee.WaivingFeeDisbursement = False
                End If
            End If


        End Set
    End Property

    Public Overrides Property WaivedReason() As String
        Get
            Return MyBase.WaivedReason
        End Get
        Set(value As String)
            MyBase.WaivedReason = value

            ' The reason is copied to the parent case fee, and the parent's waived amount is then
            ' recomputed from its lines.
            If Not SuppressDirty Then
                If ParentCaseFeeDisbursements?.ParentCaseFee IsNot Nothing Then
                    ParentCaseFeeDisbursements.ParentCaseFee.WaivedReason = value
                    ParentCaseFeeDisbursements.ParentCaseFee.SetWaivedAmount()
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' The base-item list is cleared before the base disposal runs.
    ''' </summary>
    Public Overrides Sub Dispose()
        FeeBasedOnItems.Clear()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Key into GlobalClass.Fees that Recalculate uses to find this line's fee disbursement setup.
    ''' </summary>
    Public Property MemoryFeeID As Integer = 0

#End Region

#Region " Sub's and Function's "

    ''' <summary>
    ''' Editing is blocked only when the parent fee already has a payment or waived amount and the
    ''' AllowEditFeeAfterPayment setting is off. A line with no parent fee is always editable.
    ''' </summary>
    Public Function AllowEditInCaseFeesGrid() As Boolean
        Dim result As Boolean = True

        If ParentCaseFeeDisbursements?.ParentCaseFee IsNot Nothing Then
            Dim pCaseFee As cCaseFee = ParentCaseFeeDisbursements.ParentCaseFee
            If (pCaseFee.AmountPaid > 0D OrElse pCaseFee.WaivedAmount > 0D) Then
                If (GlobalClass.Settings.AllowEditFeeAfterPayment = False) Then
                    result = False
                End If
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Lines that are not interest use the master GL description. An interest line looks up its
    ''' interest record by CaseFeeDisbursementID and adds the "INTEREST: " prefix only when the
    ''' interest type is ExistingDisbursement; every other path gives the plain description. The
    ''' fallback text is used when MasterGLID is not positive or is not in MasterGLs.
    ''' </summary>
    Public ReadOnly Property GLDescription() As String
        Get
            If FeeDisbursementType <> CourtConstants.FeeDisbursementTypes.Interest Then ' Interest
                If MasterGLID > 0 AndAlso GlobalClass.MasterGLs.Contains(MasterGLID) Then
                    Return GlobalClass.MasterGLs.Item(MasterGLID).GLDescription
                Else
                    Return "No Description Available"
                End If
            Else
                If ParentCaseFeeDisbursements?.ParentCaseFee IsNot Nothing Then
                    Dim pCFInterest As cCaseFeeInterest = ParentCaseFeeDisbursements.ParentCaseFee.CaseFeeInterests.FindCaseFeeInterestByCaseFeeDisbursementID(CaseFeeDisbursementID)
                    If pCFInterest IsNot Nothing Then
                        Select Case pCFInterest.InterestType.eInterestDisbursementType
                            Case cCaseFee.eInterestDisbursementType.ExistingDisbursement
                                If MasterGLID > 0 AndAlso GlobalClass.MasterGLs.Contains(MasterGLID) Then
                                    Return String.Format("INTEREST: {0}", GlobalClass.MasterGLs.Item(MasterGLID).GLDescription)
                                Else
                                    Return "INTEREST: No Description Available"
                                End If
                            Case cCaseFee.eInterestDisbursementType.UserDetermined
                                If MasterGLID > 0 AndAlso GlobalClass.MasterGLs.Contains(MasterGLID) Then
                                    Return GlobalClass.MasterGLs.Item(MasterGLID).GLDescription
                                Else
                                    Return "No Description Available"

                                End If

                            Case Else
                                If MasterGLID > 0 AndAlso GlobalClass.MasterGLs.Contains(MasterGLID) Then
                                    Return GlobalClass.MasterGLs.Item(MasterGLID).GLDescription
                                Else
                                    Return "No Description Available"
                                End If

                        End Select
                    Else
                        If MasterGLID > 0 AndAlso GlobalClass.MasterGLs.Contains(MasterGLID) Then
                            Return GlobalClass.MasterGLs.Item(MasterGLID).GLDescription
                        Else
                            Return "No Description Available"
                        End If

                    End If
                Else
                    If MasterGLID > 0 AndAlso GlobalClass.MasterGLs.Contains(MasterGLID) Then
                        Return GlobalClass.MasterGLs.Item(MasterGLID).GLDescription
                    Else
                        Return "No Description Available"
                    End If
                End If


            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns an empty string when MasterGLID is zero or negative, or is not in MasterGLs.
    ''' </summary>
    Public ReadOnly Property GLNumber() As String
        Get
            If MasterGLID > 0 AndAlso GlobalClass.MasterGLs.Contains(MasterGLID) Then
                Return GlobalClass.MasterGLs.Item(MasterGLID).GLNumber
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' The amount without the lien; for example, DisburseAmount 100 with LienAmount 15 gives 85.
    ''' </summary>
    Public ReadOnly Property BaseDisburseAmount() As Decimal
        Get
            Return DisburseAmount - LienAmount
        End Get
    End Property

    Public ReadOnly Property CaseCharge() As cCaseCharge
        Get
            ' Walks line, collection, case fee, case fees and then case. It returns Nothing if any
            ' link is missing or the case has no charge with the fee's CaseChargeID.
            If ParentCaseFeeDisbursements IsNot Nothing AndAlso ParentCaseFeeDisbursements.ParentCaseFee IsNot Nothing AndAlso ParentCaseFeeDisbursements.ParentCaseFee.ParentCaseFees IsNot Nothing AndAlso ParentCaseFeeDisbursements.ParentCaseFee.ParentCaseFees.ParentCase IsNot Nothing AndAlso ParentCaseFeeDisbursements.ParentCaseFee.ParentCaseFees.ParentCase.CaseCharges.Contains(ParentCaseFeeDisbursements.ParentCaseFee.CaseChargeID) Then
                Return ParentCaseFeeDisbursements.ParentCaseFee.ParentCaseFees.ParentCase.CaseCharges.Item(ParentCaseFeeDisbursements.ParentCaseFee.CaseChargeID)
            End If

            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ParentCase() As cCase
        Get
            If ParentCaseFeeDisbursements IsNot Nothing Then
                If ParentCaseFeeDisbursements.ParentCaseFee IsNot Nothing Then
                    If ParentCaseFeeDisbursements.ParentCaseFee.ParentCaseFees IsNot Nothing Then
                        Return ParentCaseFeeDisbursements.ParentCaseFee.ParentCaseFees.ParentCase
                    End If
                End If
            End If

            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ParentCaseFee() As cCaseFee
        Get
            If Me.ParentCaseFeeDisbursements IsNot Nothing Then
                Return Me.ParentCaseFeeDisbursements.ParentCaseFee
            End If

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' A fraction, not a percent; for example, 25 paid of 100 gives 0.25. A zero DisburseAmount
    ''' counts as fully paid.
    ''' </summary>
    Public ReadOnly Property PercentagePaid() As Decimal
        Get
            If DisburseAmount = 0D Then
                Return 1D ' 100%
            End If

            Return AmountPaid / DisburseAmount

        End Get
    End Property

    ''' <summary>
    ''' Returns True only when CalculatedAmount differs from its value before the call. The two
    ''' ByRef arguments carry the remaining adjusted base fine and line count from one sibling line
    ''' to the next.
    ''' </summary>
    Public Function Recalculate(ByRef pdecAdjustedBaseFineAmount As Decimal, ByRef pCountRemaining As Integer, pCalcMode As cCaseFee.CalculationMode) As Boolean
        Dim result As Boolean = False

        Dim prevCalcAmount As Decimal = CalculatedAmount

        ' Need to recalculate.
        If Not Calculated AndAlso (GlobalClass.Fees(MemoryFeeID).FeeDisbursements.Contains(FeeDisbursementID)) Then
            Dim pFeeDisbursement As cFeeDisbursement = GlobalClass.Fees(MemoryFeeID).FeeDisbursements.Item(FeeDisbursementID)

            Dim decFineAmount As Decimal = 0D

            ' Stays 0 for a line that is not attached to a parent case fee.
            If ParentCaseFeeDisbursements IsNot Nothing AndAlso ParentCaseFeeDisbursements.ParentCaseFee IsNot Nothing Then decFineAmount = ParentCaseFeeDisbursements.ParentCaseFee.BaseFineAmount

            ' GL and priorities are re-copied from the setup on every calculation, so setup
            ' changes reach this line.
            MasterGLID = pFeeDisbursement.MasterGLID
            PaymentPriority = pFeeDisbursement.PaymentPriority
            DisbursementPriority = pFeeDisbursement.DisbursementPriority

            Dim baseItem As FENRIZABaseClassItem = Nothing
            ' A FeeBasedOn with no dot uses the case charge's base item. "Table.Field" picks the
            ' source by the table part. Any other number of parts leaves baseItem as Nothing.
            Dim strSplit() As String = Split(pFeeDisbursement.FeeBasedOn, ".")
            If strSplit.Length = 1 Then
                'Set the baseClass to the case charge.
                If (CaseCharge IsNot Nothing) Then
                    baseItem = CaseCharge.ToBaseItem
                End If

            ElseIf strSplit.Length = 2 Then
                Select Case strSplit(0).Trim.ToLower
                    Case "case"
                        baseItem = ParentCase
                    Case "casecharge"
                        baseItem = CaseCharge
                    Case "casefee"
                        baseItem = ParentCaseFee
                    Case Else
                        ' The comparison skips the first three characters of each table name and
                        ' ignores case. The loop does not stop at a match, so the last matching
                        ' item wins.
                        For Each pfeeBasedOn As FENRIZABaseClassItem In FeeBasedOnItems
                            'I am comparing the entire table name to the first part of FeeBasedOn becasue on the back end I have more control. 
                            'For example, if a user types in FineType instead of FineTypes I can make the change so they can both qualify.
                            If String.Compare(pfeeBasedOn.GetTableName.Substring(3), strSplit(0), True) = 0 Then
                                baseItem = pfeeBasedOn

                            End If
                        Next


                End Select
            End If
            Array.Clear(strSplit, 0, strSplit.Length)
            Array.Resize(strSplit, 0)
            strSplit = Nothing

            ' Most types are rounded to 2 places away from zero; for example, 12.345 becomes
            ' 12.35.
            Select Case pFeeDisbursement.FeeCalculationType

                Case 0   ' Fixed Amount
                    CalculatedAmount = Math.Round(pFeeDisbursement.GetFeeBaseAmount(baseItem), 2, MidpointRounding.AwayFromZero)

                Case 1   ' ADD PER CHARGE
                    CalculatedAmount = Math.Round(pFeeDisbursement.GetFeeBaseAmount(baseItem), 2, MidpointRounding.AwayFromZero)

                Case 2   ' Percentage Increment Of Total Fine
                    ' The percentage is applied to the parent's base fine; for example, 0.1 ×
                    ' 125.55 = 12.555, which rounds to 12.56.
                    CalculatedAmount = Math.Round(pFeeDisbursement.FeePercentage * decFineAmount, 2, MidpointRounding.AwayFromZero)

                Case 3   ' Percent Of Fine Add
                    ' With no base fine, the percentage is applied to the base item's fee base
                    ' amount instead.
                    If decFineAmount = 0D Then
                        decFineAmount = pFeeDisbursement.GetFeeBaseAmount(baseItem)
                    End If

                    CalculatedAmount = Math.Round(pFeeDisbursement.FeePercentage * decFineAmount, 2, MidpointRounding.AwayFromZero)

                Case 4    ' Look Up Fee Amount Fixed amount based on Zip Code
                    CalculatedAmount = Math.Round(pFeeDisbursement.GetFeeBaseAmount(baseItem), 2, MidpointRounding.AwayFromZero)

                Case 5 ' Look Up Fee Amount Fixed amount based on Zip Code
                    CalculatedAmount = Math.Round(pFeeDisbursement.GetFeeBaseAmount(baseItem), 2, MidpointRounding.AwayFromZero)

                Case 6 ' Look Up Fee Amount Fixed amount based on Placement
                    CalculatedAmount = Math.Round(pFeeDisbursement.GetFeeBaseAmount(baseItem), 2, MidpointRounding.AwayFromZero)

                Case 7   ' Percent Per Charge
                    Dim decTemp As Decimal

                    ' Splits the adjusted base fine across the remaining lines. Each line takes
                    ' its percentage of the parent's adjusted base fine, capped at what is left,
                    ' and the last line takes the remainder. For example, with 100 and 0.333 over
                    ' three lines, the first takes 33.30, the second 33.30 and the third the
                    ' remaining 33.40.
                    If pCountRemaining > 1 Then
                        decTemp = Math.Round(pFeeDisbursement.FeePercentage * ParentCaseFeeDisbursements.ParentCaseFee.AdjustedBaseFineAmount, 2, MidpointRounding.AwayFromZero)

                        If decTemp > pdecAdjustedBaseFineAmount Then
                            CalculatedAmount = pdecAdjustedBaseFineAmount
                        Else
                            CalculatedAmount = decTemp
                        End If
                    Else
                        CalculatedAmount = pdecAdjustedBaseFineAmount
                    End If

                    pdecAdjustedBaseFineAmount -= CalculatedAmount
                    pCountRemaining -= 1

                Case 8   ' Percent Of Total Case Fee
                    ' In FromTotalFee mode the line gets LeftOver minus the base fine, never below
                    ' 0; for example, 150 − 120 = 30. Otherwise it gets the base fine times the
                    ' percentage, also floored at 0.
                    If (pCalcMode = cCaseFee.CalculationMode.FromTotalFee) Then
                        Dim Temp As Decimal = (ParentCaseFeeDisbursements.ParentCaseFee.LeftOver - ParentCaseFeeDisbursements.ParentCaseFee.BaseFineAmount)
                        If Temp < 0 Then
                            CalculatedAmount = 0
                        Else
                            CalculatedAmount = Temp
                        End If
                    Else
                        Dim Temp As Decimal = Math.Round(ParentCaseFeeDisbursements.ParentCaseFee.BaseFineAmount * pFeeDisbursement.FeePercentage, 2, MidpointRounding.AwayFromZero)
                        If Temp < 0 Then
                            CalculatedAmount = 0
                        Else
                            CalculatedAmount = Temp
                        End If
                    End If

                ' CalculatedAmount keeps whatever value it already had.
                Case 9   ' From Account
                    'if the fee is from an account, let the calculated amount come from another source later.

                Case 10  ' Count At Fee Base Amount, Other Amount Additionally
                    ' Charge $20 per charge for the first 5 and then $30 additionally.
                    'FeeBaseAmount = $20.00 = the amount to charge per charge.
                    'CountAtFeeBaseAmount = 5 = the number of charges at the base amount of $20.00
                    If ParentCaseFeeDisbursements IsNot Nothing AndAlso ParentCaseFeeDisbursements.ParentCaseFee IsNot Nothing Then
                        Dim pCaseFee As cCaseFee = Me.ParentCaseFeeDisbursements.ParentCaseFee
                        ' BaseFineAmount is used as the count here. With 5 at 20, an additional
                        ' amount of 30 and a count of 7, the result is 5×20 + 2×30 = 160. At or
                        ' below the limit, or when the limit is 0, the result is count × base
                        ' amount, so 3 gives 60. The result is not rounded until the
                        ' DisburseAmount assignment.
                        If pCaseFee.BaseFineAmount > pFeeDisbursement.CountAtFeeBaseAmount AndAlso pFeeDisbursement.CountAtFeeBaseAmount > 0 Then
                            CalculatedAmount = (pFeeDisbursement.CountAtFeeBaseAmount * pFeeDisbursement.FeeBaseAmount) +
                                               ((pCaseFee.BaseFineAmount - pFeeDisbursement.CountAtFeeBaseAmount) * pFeeDisbursement.FeeAdditionalAmount)
                        Else
                            CalculatedAmount = pCaseFee.BaseFineAmount * pFeeDisbursement.FeeBaseAmount 'if theres one charge, just charge the first fee.
                        End If
                    End If

                Case 11  ' Per Count
                    ' The percentage is multiplied by the parent's base fine, so the line must be
                    ' attached to a parent fee.
                    CalculatedAmount = Math.Round(pFeeDisbursement.FeePercentage * ParentCaseFeeDisbursements.ParentCaseFee.BaseFineAmount, 2, MidpointRounding.AwayFromZero)
            End Select

            ' An unmatched FeeCalculationType leaves CalculatedAmount unchanged. The
            ' DisburseAmount setter updates outstanding only for attached lines, so
            ' SetAmountOutstanding also runs directly to cover detached ones.
            DisburseAmount = Math.Round(CalculatedAmount, 2, MidpointRounding.AwayFromZero)
            SetAmountOutstanding()
            Calculated = True

            If prevCalcAmount <> CalculatedAmount Then result = True

        End If

        Return result
    End Function

    Public Sub SetAmountOutstanding()
        ' For example, disburse 100, lien 10, paid 40 and waived 20 leave 50 outstanding.
        AmountOutstanding = DisburseAmount + LienAmount - AmountPaid - WaivedAmount
    End Sub

    ' this pAmount is the disbursement amount and adjustment total
    ' only the disbursement amounts should be applied to the gl detail records
    Public Sub ApplyAmount(pAmount As Decimal)
        ' A negative pAmount lowers AmountPaid, and outstanding follows through the same formula.
        AmountPaid += pAmount
        ' the case fee amount outstanding is set here also
        SetAmountOutstanding()
    End Sub

    ''' <summary>
    ''' Builds a GL detail for pAmount that is linked to the transaction detail, its GL collection
    ''' and its bond. It does not change this line's AmountPaid; that happens only through
    ''' ApplyAmount.
    ''' </summary>
    Public Function CreateGLRecord(pAmount As Decimal, pcTransactionDetail As cTransactionDetail) As cGLDetail Implements IDisbursement.CreateGLRecord
        Dim pcGLDetail As New cGLDetail(_DB_, _GlobalClass) With {.MemoryParentTDetail = pcTransactionDetail}
        With pcGLDetail
            .FeeDisbursementID = Me.FeeDisbursementID
            .MasterGLID = Me.MasterGLID
            .DisburseAmount = pAmount
            .DebitCredit(pAmount)

            .FeeDisbursementID = Me.FeeDisbursementID
            .CaseFeeDisbursementID = Me.CaseFeeDisbursementID

            .ParentCollection = pcTransactionDetail.GLDetails
            .CaseBondID = pcTransactionDetail.CaseBondID
        End With

        ' These are to be deleted at the end of processing the transaction.
        pcTransactionDetail.TempGLDetails.Add(pcGLDetail)

        Return pcGLDetail
    End Function

    Public Sub SetMinMax()
        ' Exits when there is no parent fee, the fee is missing, or the fee has no setup entry for
        ' FeeDisbursementID.
        If Not (ParentCaseFee IsNot Nothing AndAlso ParentCaseFee.Fee IsNot Nothing AndAlso ParentCaseFee.Fee.FeeDisbursements(FeeDisbursementID) IsNot Nothing) Then Exit Sub

        Dim pDisbursement As cFeeDisbursement = ParentCaseFee.Fee.FeeDisbursements(FeeDisbursementID)

        If pDisbursement IsNot Nothing Then
            ' A limit of 0 or less means that bound is not set. CalculatedAmount and
            ' DisburseAmount are clamped separately; for example, with Min 25, a CalculatedAmount
            ' of 18 becomes 25.
            If pDisbursement.MinMax.Min > 0D Then
                If CalculatedAmount < pDisbursement.MinMax.Min Then CalculatedAmount = pDisbursement.MinMax.Min
                ' Assigning through the DisburseAmount setter also refreshes outstanding and the
                ' parent totals when the line is attached.
                If DisburseAmount < pDisbursement.MinMax.Min Then DisburseAmount = pDisbursement.MinMax.Min
            End If

            If pDisbursement.MinMax.Max > 0D Then
                If CalculatedAmount > pDisbursement.MinMax.Max Then CalculatedAmount = pDisbursement.MinMax.Max
                If DisburseAmount > pDisbursement.MinMax.Max Then DisburseAmount = pDisbursement.MinMax.Max
            End If
        End If

    End Sub

#End Region

#Region " Interfaces "

    Public ReadOnly Property MasterGL() As cMasterGL
        Get
            ' Looks up by MasterGLID directly, without the Contains check that GLNumber and
            ' GLDescription make first.
            Return GlobalClass.MasterGLs.Item(MasterGLID)
        End Get
    End Property

    ReadOnly Property TableID() As Integer Implements IDisbursement.TableID
        Get
            ' The interface identifies this line by its CaseFeeDisbursementID.
            Return CaseFeeDisbursementID
        End Get
    End Property

    Property Amount() As Decimal Implements IDisbursement.Amount
        Get
            ' IDisbursement consumers read DisburseAmount through this property.
            Return DisburseAmount
        End Get
        Set(value As Decimal)

        End Set
    End Property

    Public Overrides Property AmountOutstanding As Decimal Implements IDisbursement.AmountOutstanding
        Get
            Return MyBase.AmountOutstanding
        End Get
        Set(value As Decimal)
            ' The value is also stored in TempAmountOutstanding, so the two always match after a
            ' set.
            MyBase.AmountOutstanding = value
            Me.TempAmountOutstanding = value
        End Set
    End Property

    Public Overrides Property AmountPaid As Decimal Implements IDisbursement.AmountPaid
        Get
            Return MyBase.AmountPaid
        End Get
        Set(value As Decimal)
            ' The value is also stored in TempAmountPaid, including when ApplyAmount adds to it.
            MyBase.AmountPaid = value
            Me.TempAmountPaid = value
        End Set
    End Property

    Public Overrides Property MasterGLID As Integer Implements IDisbursement.MasterGLID
        Get
            Return MyBase.MasterGLID
        End Get
        Set(value As Integer)
            MyBase.MasterGLID = value
        End Set
    End Property

#End Region

End Class
