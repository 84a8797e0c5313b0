' Splits a fee amount across the fee's disbursement accounts. The constructor fills Disbursements
' and the ascending DisbursementPriorities list in one of two ways: from disbursements already
' saved on the case fee, or by filtering the fee's disbursement definitions against the case's
' jurisdiction, the charge's arresting agency, effective dates or active flags, and MasterGLID.
' Both ways also tally FeeCalcCounts per calculation type. CalculateDisburseAmounts then walks the
' disbursements in three passes, by ascending priority within each pass, writing CalculatedAmount
' and DisburseAmount on each cFeeCalcDisb while drawing down running totals of the base fine and
' of the total fee. GetFeeBaseAmount supplies per-disbursement base amounts, optionally read from
' a field of a related record through a prorated range table, and Dispose drops the references and
' disposes each cFeeCalcDisb.
Imports FENRIZA.SharedRemoting
''' <summary>
''' This class is used to track a disbursement amount, disbursement type, and disbursement account for a case fee
''' </summary>
''' <remarks></remarks>
Public Class cFeeCalc
    Implements IDisposable

    Public Property Fee As cFee
    Public Property CaseFee As cCaseFee
    ''' <summary>
    ''' Supplies the arresting agency used to filter definitions, and is the record used when a
    ''' FeeBasedOn value has no table prefix.
    ''' </summary>
    Public CaseCharge As cCaseCharge
    Public Property CaseObject As cCase
    ''' <summary>
    ''' Extra records searched by table name when a disbursement's FeeBasedOn names a table other
    ''' than case, casecharge or casefee.
    ''' </summary>
    Public Property FeeBasedOnItems As List(Of FENRIZABaseClassItem)
    ''' <summary>
    ''' Amount being split; it seeds the running remainder in CalculateDisburseAmounts, and while it
    ''' is positive GetFeeBaseAmount caps each base amount at that remainder.
    ''' </summary>
    Public Property TotalFee As Decimal
    Public Property BaseFineAmount As Decimal
    ''' <summary>
    ''' Keyed by FeeDisbKey when built from definitions, and by FeeDisbKey, a pipe and the saved
    ''' row's ID when loaded. Within one priority the calculation visits entries in this list's key
    ''' order.
    ''' </summary>
    Public Disbursements As SortedList(Of String, cFeeCalcDisb)
    ''' <summary>
    ''' Distinct priorities kept in ascending order by AddDisbursementPriority;
    ''' CalculateDisburseAmounts processes disbursements grouped by these values.
    ''' </summary>
    Public Property DisbursementPriorities As List(Of Integer)
    ''' <summary>
    ''' Per calculation type, TotalCount counts disbursements of that type and CountProcessed rises
    ''' during calculation, which lets a type's last disbursement take the leftover.
    ''' </summary>
    Public Property FeeCalcCounts As cFeeCalcCounts
    ''' <summary>
    ''' When nonzero, CreateDisbursements keeps a single disbursement with this master GL ID, and
    ''' the calculation gives the whole base fine to disbursements with this ID and zero to the
    ''' rest.
    ''' </summary>
    Public Property MasterGLID As Integer

    ''' <summary>
    ''' The collections are created before the load or create step because both fill them, and
    ''' MasterGLID is assigned before that step because CreateDisbursements filters on it. Saved
    ''' case fee disbursements take precedence; with no case fee, or one with none saved, the set is
    ''' built from the fee's definitions.
    ''' </summary>
    Sub New(ptotalFee As Decimal, pfee As cFee, pcf As cCaseFee, pcc As cCaseCharge, pcase As cCase, pfeebasedonitems As List(Of FENRIZABaseClassItem), Optional pmasterglid As Integer = 0)
        Disbursements = New SortedList(Of String, cFeeCalcDisb)
        DisbursementPriorities = New List(Of Integer)
        FeeCalcCounts = New cFeeCalcCounts
        MasterGLID = 0

        Fee = pfee
        CaseFee = pcf
        CaseCharge = pcc
        CaseObject = pcase
        FeeBasedOnItems = pfeebasedonitems
        TotalFee = ptotalFee
        MasterGLID = pmasterglid

        If CaseFee IsNot Nothing Then
            If CaseFee.CaseFeeDisbursements.Count > 0 Then
                LoadDisbursements()
            Else
                CreateDisbursements()
            End If
        Else
            CreateDisbursements()
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the working set from the disbursements saved on the case fee, carrying over their
    ''' saved calculated and disburse amounts. Each saved row is matched to its definition through
    ''' CaseFee.Fee by FeeDisbursementID. Rows of the manually entered percent type, or rows with no
    ''' matching definition, are left out and add no priority or count.
    ''' </summary>
    Private Sub LoadDisbursements()

        Dim fcdisb As cFeeCalcDisb = Nothing
        Dim disb As cFeeDisbursement = Nothing

        For Each CaseFeeDisbursement As cCaseFeeDisbursement In CaseFee.CaseFeeDisbursements
            If CaseFeeDisbursement.FeeCalculationType <> eFeeDisbursementCalcType.ManuallyEnteredPercentOfBaseFine Then
                disb = CType(CaseFee.Fee.FeeDisbursements(CaseFeeDisbursement.FeeDisbursementID), cFeeDisbursement)
                If disb Is Nothing = False Then
                    fcdisb = New cFeeCalcDisb(disb, CType(CaseFeeDisbursement, cBaseCaseFeeDisbursement).ID)
                    fcdisb.CalculatedAmount = CaseFeeDisbursement.CalculatedAmount
                    fcdisb.DisburseAmount = CaseFeeDisbursement.DisburseAmount
                    ' The saved row's ID is appended to the key so that two saved rows for one
                    ' definition do not collide; SortedList.Add throws on a duplicate key.
                    Disbursements.Add(disb.FeeDisbKey & "|" & CType(CaseFeeDisbursement, cBaseCaseFeeDisbursement).ID.ToString, fcdisb)
                    AddDisbursementPriority(disb.DisbursementPriority)
                    AddFeeCalcCount(disb.FeeCalculationType)
                    disb = Nothing
                End If
            End If
        Next
        fcdisb = Nothing
    End Sub

    ''' <summary>
    ''' Builds the working set from the fee's disbursement definitions, keeping those that pass
    ''' every filter below. It returns Nothing, leaving Disbursements empty, when there is no fee or
    ''' when a case fee is given without a case. Otherwise it returns the filled Disbursements list
    ''' itself.
    ''' </summary>
    Private Function CreateDisbursements() As SortedList(Of String, cFeeCalcDisb)

        If Fee Is Nothing Then
            Return Nothing
        End If

        ' Starts as the current database time; it becomes the date compared with each definition's
        ' effective dates.
        Dim DummyDate As Date = Fee.GlobalClass.Database.GetCurrentDateTime
        Dim newFeeCalcDisb As cFeeCalcDisb = Nothing
        Dim jurisdictionid As Integer = 0
        Dim agencyid As Integer = 0
        Dim include As Boolean



        If CaseFee IsNot Nothing Then
            If CaseObject Is Nothing Then Return Nothing
        End If

        If CaseObject IsNot Nothing Then
            jurisdictionid = CaseObject.JurisdictionID
        End If

        If CaseCharge IsNot Nothing Then
            agencyid = CaseCharge.ArrestingAgencyID
        End If


        include = True
        ' A configured compare field replaces the date. When GetCompareValue finds no date it
        ' returns an unset Date, and the next check restores the current database time.
        If Fee.EffectiveDateCompareField.Trim.Length > 0 Then
            DummyDate = GetCompareValue()
        End If
        If DummyDate = Nothing Then
            DummyDate = Fee.GlobalClass.Database.GetCurrentDateTime
        End If

        For Each feedisb As cFeeDisbursement In Fee.FeeDisbursements
            include = True
            ' Manually entered percent-of-base-fine definitions are never created here.
            If feedisb.FeeCalculationType = eFeeDisbursementCalcType.ManuallyEnteredPercentOfBaseFine Then
                include = False
            End If

            If include = True Then
                ' The jurisdiction filter applies only when the case has a jurisdiction. A
                ' definition with jurisdiction 0 or 1 applies to any case, and any higher value
                ' must equal the case's. For example, with case jurisdiction 4, definitions with
                ' 0, 1 and 4 pass and one with 7 is dropped.
                If jurisdictionid > 0 Then
                    If feedisb.JurisdictionID <> 0 AndAlso feedisb.JurisdictionID <> 1 AndAlso feedisb.JurisdictionID > 1 Then
                        If feedisb.JurisdictionID <> jurisdictionid Then include = False
                    End If
                End If
            End If

            ' A definition with an agency is kept only for a charge with the same arresting
            ' agency, and a definition without one is dropped whenever the charge has an agency.
            ' With charge agency 12, only definitions for agency 12 remain; with no charge or
            ' agency 0, only agency-less definitions remain.
            If include = True Then
                If feedisb.AgencyID > 0 Then
                    If feedisb.AgencyID = agencyid Then
                        include = True
                    Else
                        include = False
                    End If
                Else
                    If agencyid > 0 Then
                        include = False
                    End If
                End If
            End If

            If include = True Then ' this breaks out of processing this record if it needs to
                ' The fee decides whether definitions are chosen by their effective date window or
                ' by their Active flag; the two tests are never combined.
                If Fee.AddBasedOnEffectiveDates Then
                    ' An unset date (Nothing) is not checked. The start date is compared by its
                    ' date part only, and the end date by its date part against the compare date's.
                    If (feedisb.StartEffectiveDate > Nothing AndAlso feedisb.StartEffectiveDate.Date > DummyDate) Then
                        include = False
                    End If
                    If (feedisb.EndEffectiveDate > Nothing AndAlso feedisb.EndEffectiveDate.Date < DummyDate.Date) Then
                        include = False
                    End If
                Else
                    If feedisb.Active = False Then
                        include = False
                    End If
                End If
            End If

            If include Then
                ' The Disbursements.Count = 0 test lets through only the first definition, in the
                ' fee's order, whose MasterGLID matches.
                If MasterGLID > 0 Then
                    include = (feedisb.MasterGLID = MasterGLID) AndAlso Disbursements.Count = 0
                End If
            End If

            If include Then
                newFeeCalcDisb = New cFeeCalcDisb(feedisb, 0)
                ' The key is FeeDisbKey alone, so two kept definitions with the same key make
                ' SortedList.Add throw.
                Disbursements.Add(feedisb.FeeDisbKey, newFeeCalcDisb)
                AddDisbursementPriority(feedisb.DisbursementPriority)
                AddFeeCalcCount(feedisb.FeeCalculationType)
            End If

        Next


        Return Disbursements
    End Function

    ''' <summary>
    ''' Picks the date named by the fee's EffectiveDateCompareField. An unrecognised name, no fee,
    ''' or a missing source leaves the result as an unset Date (Nothing), which callers treat as no
    ''' date.
    ''' </summary>
    Public Function GetCompareValue() As Date
        Dim CompareValue As Date = Nothing

        If Fee Is Nothing = False Then
            Select Case Fee.EffectiveDateCompareField
                ' Uses the first charge in the collection's current order.
                Case "OffenseDate"
                    If CaseObject Is Nothing = False Then
                        If CaseObject.CaseCharges.Count > 0 Then
                            CompareValue = CaseObject.CaseCharges.Items(0).OffenseDate
                        End If
                    End If
                Case "SentenceEffectiveDate"
                    If CaseObject Is Nothing = False Then
                        If CaseObject.CaseCharges.Count > 0 Then
                            ' Prefers the sentence date of the charge this case fee belongs to.
                            ' Otherwise it takes the first charge with a sentence date in
                            ' prosecutor sequence order; the Sort call is made on the case's own
                            ' charge collection.
                            If CaseFee Is Nothing = False AndAlso CaseObject.CaseCharges.Contains(CaseFee.CaseChargeID) AndAlso CaseObject.CaseCharges(CaseFee.CaseChargeID).SentenceEffectiveDate <> Nothing Then
                                CompareValue = CaseObject.CaseCharges(CaseFee.CaseChargeID).SentenceEffectiveDate
                            Else
                                CaseObject.CaseCharges.Sort("ProsecutorSequenceNumber")
                                For Each casecharge As cCaseCharge In CaseObject.CaseCharges
                                    If casecharge.SentenceEffectiveDate <> Nothing Then
                                        CompareValue = casecharge.SentenceEffectiveDate
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If
                Case "Today"
                    CompareValue = Fee.GlobalClass.Database.GetCurrentDateTime
                Case "CaseOpenDate"
                    If CaseObject Is Nothing = False Then
                        CompareValue = CaseObject.CaseOpenDate
                    End If
                Case "EffectiveDate"
                    If CaseFee Is Nothing = False Then
                        CompareValue = CaseFee.EffectiveDate
                    End If
                Case Else
            End Select
        End If

        Return CompareValue
    End Function
    ''' <summary>
    ''' Inserts a priority into the ascending list unless it is already present. With [1, 3, 5],
    ''' adding 4 inserts before the first larger value to give [1, 3, 4, 5]; adding 3 changes
    ''' nothing; adding 7 finds no larger value and is appended.
    ''' </summary>
    Private Sub AddDisbursementPriority(ByVal pint As Integer)
        Dim Added As Boolean = False
        If DisbursementPriorities.Contains(pint) = False Then
            For i As Integer = 0 To DisbursementPriorities.Count - 1
                If DisbursementPriorities(i) > pint Then
                    DisbursementPriorities.Insert(i, pint)
                    Added = True
                    Exit For
                End If
            Next
        Else
            Added = True
        End If
        If Not Added Then
            DisbursementPriorities.Add(pint)
        End If
    End Sub
    ''' <summary>
    ''' The first disbursement of a calculation type creates its entry; each later disbursement of
    ''' that type raises TotalCount by one.
    ''' </summary>
    Private Sub AddFeeCalcCount(feecalc As Integer)

        If FeeCalcCounts.ContainsKey(feecalc) Then
            FeeCalcCounts.Item(feecalc).TotalCount = FeeCalcCounts.Item(feecalc).TotalCount + 1
        Else
            FeeCalcCounts.Add(feecalc, New cFeeCalcCount(feecalc))
        End If

    End Sub

    ''' <summary>
    ''' Computes each disbursement's CalculatedAmount and copies it to DisburseAmount. Two running
    ''' totals are drawn down. The first, remaining, starts at TotalFee and is reduced by the
    ''' amount-based types. The second, calcbasefine, starts at the base fine and is reduced by the
    ''' base-fine types. The optional pValues limits the run to disbursements whose field named
    ''' pCompareFieldName, read as Int16, is in the list.
    ''' </summary>
    Public Sub CalculateDisburseAmounts(Optional pValues As List(Of Int16) = Nothing, Optional pCompareFieldName As String = "")
        Dim BaseFineTotal As Decimal = 0
        Dim calcbasefine As Decimal = 0
        ' Stays zero unless the school election condition below sets it; only
        ' PercentOnStatuteFineMultipleCounts reads it.
        Dim statutefineamount As Decimal

        ' Base fine left after the base-fine-amount and multiple-count types. The
        ' percent-of-remaining-with-exceptions type takes its percentage from this value without
        ' reducing it.
        Dim calcbasefine_remaining As Decimal = 0
        Dim remaining As Decimal = 0


        Dim fractionaltotal As Decimal = 0
        ' Snapshot of remaining, taken when the first percent-of-additional-fine disbursement
        ' runs, so the other disbursements of that type take their percentage from the same base.
        Dim fractionalbase As Decimal = 0

        statutefineamount = 0

        Dim calcmode As cCaseFee.CalculationMode = cCaseFee.CalculationMode.Normal

        If CaseFee IsNot Nothing Then
            ' For a disbursement-type fee, the case fee's base fine is seeded from the fee's base
            ' amount only while it is still zero, and the calculation mode stays Normal.
            If CaseFee.Fee IsNot Nothing AndAlso CaseFee.Fee.FeeType = eFeeType.FeeDisbursement Then
                If CaseFee.BaseFineAmount = 0 Then
                    CaseFee.AddToBaseFineAmount(CaseFee.Fee.FeeBaseAmount)
                End If
            Else

                'CalculateFineAmountFromLeftOver() will try to make the base fine the min amount for the base fine fee disbursement
                Dim result As KeyValuePair(Of Boolean, Decimal) = CaseFee.CalculateFineAmountFromLeftOver(CaseFee.LeftOver)

                ' For other fees, CalculateFineAmountFromLeftOver runs on the case fee first, and
                ' the base fine is then read from CaseFee.BaseFineAmount after any change that
                ' call makes.
                BaseFineTotal = CaseFee.BaseFineAmount

                ' A statute fine is used only when the case fee has both a charge and a parent
                ' case whose school election text is contained in "FS", and the charge reports a
                ' positive statute fine amount.
                If CaseFee.CaseCharge IsNot Nothing AndAlso CaseFee.ParentCase IsNot Nothing AndAlso CaseFee.ParentCase.SchoolElection.Length > 0 Then
                    If "FS".Contains(CaseFee.ParentCase.SchoolElection) AndAlso CaseFee.CaseCharge.GetStatuteFineAmount > 0 Then
                        statutefineamount = CaseFee.CaseCharge.GetStatuteFineAmount
                    End If
                End If
                ' Only this branch takes the case fee's calculation mode, which
                ' PercentOfStatuteFineAmount depends on.
                calcmode = CaseFee.CalcMode
            End If
        Else
            ' Without a case fee, a disbursement-type fee uses its own base amount as the base
            ' fine, and any other fee uses TotalFee.
            If Fee IsNot Nothing AndAlso Fee.FeeType = eFeeType.FeeDisbursement Then
                BaseFineTotal = Fee.FeeBaseAmount
            Else
                BaseFineTotal = TotalFee
            End If
        End If

        calcbasefine = BaseFineTotal
        calcbasefine_remaining = BaseFineTotal
        remaining = TotalFee
        fractionaltotal = 0
        fractionalbase = 0

        Dim lastdisbursementpriority As Integer = -1

        Dim disb As cFeeCalcDisb = Nothing

        ' Pass 1 handles the base fine amount type and the two multiple-count percent types, pass
        ' 2 handles the percent-of-remaining-with-exceptions type, and pass 3 handles every other
        ' type. Pass 2 therefore sees the base fine already reduced by pass 1, and pass 3 types
        ' that read calcbasefine see what both earlier passes left.
        For pass = 1 To 3
            For d = 0 To DisbursementPriorities.Count - 1
                lastdisbursementpriority = DisbursementPriorities(d)

                For Each key As String In Disbursements.Keys
                    disb = Disbursements.Item(key)
                    ' With a master GL ID, in every pass and priority, each disbursement gets
                    ' either the whole base fine or zero, whatever its type.
                    If MasterGLID = 0 Then

                        If disb.FeeDisb.DisbursementPriority = lastdisbursementpriority Then
                            ' Continue For inside these Select blocks moves on to the next key,
                            ' not to the next priority or pass.
                            Select Case pass
                                Case 1
                                    Select Case disb.FeeDisb.FeeCalculationType
                                        Case eFeeDisbursementCalcType.BaseFineAmount, eFeeDisbursementCalcType.PercentOnBaseFineMultipleCounts, eFeeDisbursementCalcType.PercentOnStatuteFineMultipleCounts
                                        Case Else
                                            Continue For
                                    End Select
                                Case 2
                                    Select Case disb.FeeDisb.FeeCalculationType
                                        Case eFeeDisbursementCalcType.PercentOfRemainingFineAmountWithExceptions
                                        Case Else
                                            Continue For
                                    End Select
                                Case 3
                                    Select Case disb.FeeDisb.FeeCalculationType
                                        Case eFeeDisbursementCalcType.BaseFineAmount, eFeeDisbursementCalcType.PercentOfRemainingFineAmountWithExceptions, eFeeDisbursementCalcType.PercentOnBaseFineMultipleCounts, eFeeDisbursementCalcType.PercentOnStatuteFineMultipleCounts
                                            Continue For
                                        Case Else

                                    End Select
                            End Select


                            ' A disbursement whose compare field value is not in pValues is
                            ' skipped before it is counted as processed.
                            If pValues IsNot Nothing Then
                                If pValues.Contains(ElvaRo.Conversion.CInt16FromObj(disb.FeeDisb.FieldByName(pCompareFieldName))) = False Then
                                    Continue For
                                End If
                            End If


                            ' Raising the count before calculating makes CountProcessed reach
                            ' TotalCount exactly on the type's last disbursement, which is how the
                            ' branches below recognise it; the entry exists because every
                            ' disbursement in the set was tallied.
                            FeeCalcCounts(disb.FeeDisb.FeeCalculationType).CountProcessed += 1 '//doing this here instead of calc order so that this information is incorporated into the calculation

                            Dim feebasedonitem As FENRIZABaseClassItem = Nothing
                            ' Resolves the record that FeeBasedOn refers to. A bare field name
                            ' uses the case charge. A value of the form Table.Field picks the
                            ' case, charge or case fee, or else the FeeBasedOnItems entry whose
                            ' table name without its first three characters matches Table,
                            ' ignoring case, with the last match winning. Any other number of
                            ' dot-separated parts resolves no record, so GetFeeBaseAmount falls
                            ' back to the fixed base amount.
                            If disb.FeeDisb.FeeBasedOn.Trim.Length > 0 Then
                                Dim parts() As String = Split(disb.FeeDisb.FeeBasedOn, ".")
                                If parts.Length = 1 Then
                                    If CaseCharge IsNot Nothing Then
                                        feebasedonitem = CaseCharge.ToBaseItem
                                    End If
                                ElseIf parts.Length = 2 Then
                                    Select Case parts(0).Trim.ToLower
                                        Case "case"
                                            feebasedonitem = CaseObject
                                        Case "casecharge"
                                            feebasedonitem = CaseCharge
                                        Case "casefee"
                                            feebasedonitem = CaseFee
                                        Case Else
                                            For Each baseitem As FENRIZABaseClassItem In FeeBasedOnItems
                                                If String.Compare(baseitem.GetTableName.Substring(3), parts(0), True) = 0 Then
                                                    feebasedonitem = baseitem
                                                End If
                                            Next
                                    End Select
                                End If
                                Array.Clear(parts, 0, parts.Length)
                                Array.Resize(parts, 0)
                            End If


                            With disb
                                Select Case .FeeDisb.FeeCalculationType
                                    ' A definition with no base amount is skipped here without
                                    ' setting its amounts. Otherwise it takes its base amount,
                                    ' capped at remaining while TotalFee is positive, and reduces
                                    ' remaining.
                                    Case eFeeDisbursementCalcType.ByDisbursement
                                        If disb.FeeDisb.FeeBaseAmount = 0 Then
                                            Continue For
                                        End If
                                        .CalculatedAmount = Math.Round(GetFeeBaseAmount(remaining, disb, feebasedonitem), 2, MidpointRounding.AwayFromZero)
                                        remaining = remaining - .CalculatedAmount
                                    ' Takes its base amount only when more than that is left;
                                    ' otherwise it takes everything left, which may be zero or
                                    ' negative, so remaining ends at zero. For example, remaining
                                    ' 30 with a base amount of 50 gives 30.
                                    Case eFeeDisbursementCalcType.BaseOnFeeBaseAmountAllPriorAmounts
                                        If remaining > 0 Then
                                            If remaining > disb.FeeDisb.FeeBaseAmount Then
                                                .CalculatedAmount = Math.Round(GetFeeBaseAmount(remaining, disb, feebasedonitem), 2, MidpointRounding.AwayFromZero)
                                                remaining = remaining - .CalculatedAmount
                                            Else
                                                'base amount not satisfied already
                                                .CalculatedAmount = remaining
                                                remaining = remaining - .CalculatedAmount
                                            End If
                                        Else
                                            .CalculatedAmount = remaining
                                            remaining = remaining - .CalculatedAmount
                                        End If
                                    ' Every disbursement of this type but the last takes its
                                    ' percentage of the base fine, and the last takes what
                                    ' calcbasefine still holds; a type with only one disbursement
                                    ' uses the percentage. With a base fine of 100 and two at 40
                                    ' percent, and nothing else drawing on calcbasefine, the first
                                    ' gets 40 and the second the remaining 60, before SetMinMax.
                                    Case eFeeDisbursementCalcType.PercentOfFeeBaseAmount
                                        If FeeCalcCounts.Item(disb.FeeDisb.FeeCalculationType).CountProcessed < FeeCalcCounts.Item(disb.FeeDisb.FeeCalculationType).TotalCount OrElse FeeCalcCounts.Item(disb.FeeDisb.FeeCalculationType).TotalCount = 1 Then
                                            .CalculatedAmount = Math.Round(((disb.FeeDisb.FeePercentage * BaseFineTotal)), 2, MidpointRounding.AwayFromZero)
                                        Else
                                            .CalculatedAmount = Math.Round(calcbasefine, 2, MidpointRounding.AwayFromZero)
                                        End If
                                        .SetMinMax()
                                        calcbasefine = calcbasefine - .CalculatedAmount
                                    ' With remaining 200 and three disbursements at 25 percent,
                                    ' fractionalbase is 200, the first two get 50 each, and the
                                    ' last takes the 100 still remaining.
                                    Case eFeeDisbursementCalcType.PercentOfAdditionalFineAmounts
                                        If FeeCalcCounts.Item(disb.FeeDisb.FeeCalculationType).CountProcessed = 1 Then
                                            fractionalbase = remaining
                                        End If
                                        If remaining = 0 Then
                                            .CalculatedAmount = Math.Round((.FeeDisb.FeePercentage * GetFeeBaseAmount(remaining, disb, feebasedonitem)), 2, MidpointRounding.AwayFromZero)
                                        Else
                                            If FeeCalcCounts.Item(disb.FeeDisb.FeeCalculationType).CountProcessed < FeeCalcCounts.Item(disb.FeeDisb.FeeCalculationType).TotalCount Then
                                                .CalculatedAmount = Math.Round((.FeeDisb.FeePercentage * fractionalbase), 2, MidpointRounding.AwayFromZero)
                                                fractionaltotal += .CalculatedAmount
                                            Else
                                                .CalculatedAmount = remaining
                                            End If
                                        End If
                                        .SetMinMax()
                                        remaining -= .CalculatedAmount
                                    ' This type and the next take their base amount but leave
                                    ' remaining unchanged, so they do not affect later
                                    ' remaining-based types.
                                    Case eFeeDisbursementCalcType.PercentOfRemainingFineAmount
                                        .CalculatedAmount = Math.Round(GetFeeBaseAmount(remaining, disb, feebasedonitem), 2, MidpointRounding.AwayFromZero)
                                        .SetMinMax()
                                    Case eFeeDisbursementCalcType.BasedOnFeeDisbursementDesriptionAmount 'had to be something so used the remaining amount in place of desc amount
                                        .CalculatedAmount = Math.Round(GetFeeBaseAmount(remaining, disb, feebasedonitem), 2, MidpointRounding.AwayFromZero)
                                        .SetMinMax()
                                    ' Takes the base amount, or the related field value, measured
                                    ' against the whole base fine and capped at what calcbasefine
                                    ' still holds, then reduces both base fine totals.
                                    Case eFeeDisbursementCalcType.BaseFineAmount
                                        .CalculatedAmount = Math.Round(GetFeeBaseAmount(BaseFineTotal, disb, feebasedonitem), 2, MidpointRounding.AwayFromZero)
                                        If .CalculatedAmount > calcbasefine Then
                                            .CalculatedAmount = Math.Round(calcbasefine, 2, MidpointRounding.AwayFromZero)
                                        End If
                                        .SetMinMax()
                                        calcbasefine = calcbasefine - .CalculatedAmount
                                        calcbasefine_remaining = calcbasefine_remaining - .CalculatedAmount
                                    ' Every disbursement of this type but the last takes its
                                    ' percentage of calcbasefine_remaining, capped by a positive
                                    ' maximum add-to-total amount and by calcbasefine; the last
                                    ' takes all of calcbasefine. With a base fine of 100 and 30
                                    ' taken in pass 1, two disbursements at 50 percent get 35 and
                                    ' then the remaining 35.
                                    Case eFeeDisbursementCalcType.PercentOfRemainingFineAmountWithExceptions
                                        If FeeCalcCounts.Item(disb.FeeDisb.FeeCalculationType).CountProcessed < FeeCalcCounts.Item(disb.FeeDisb.FeeCalculationType).TotalCount Then
                                            .CalculatedAmount = Math.Round(.FeeDisb.FeePercentage * calcbasefine_remaining, 2, MidpointRounding.AwayFromZero)
                                            Dim maxpercentbasefineaddtototaltemp As Decimal = disb.FeeDisb.MaxPercentBaseFineAmountAddToTotal
                                            If maxpercentbasefineaddtototaltemp > 0 AndAlso .CalculatedAmount > maxpercentbasefineaddtototaltemp Then
                                                .CalculatedAmount = maxpercentbasefineaddtototaltemp
                                            End If
                                            If .CalculatedAmount > calcbasefine Then
                                                .CalculatedAmount = Math.Round(calcbasefine, 2, MidpointRounding.AwayFromZero)
                                            End If
                                        Else
                                            .CalculatedAmount = Math.Round(calcbasefine, 2, MidpointRounding.AwayFromZero)
                                        End If
                                        .SetMinMax()
                                        calcbasefine = calcbasefine - .CalculatedAmount
                                    Case eFeeDisbursementCalcType.PercentOfStatuteFineAmount
                                        ' In FromTotalFee mode the amount is the case fee's
                                        ' LeftOver above the base fine, floored at zero. Otherwise
                                        ' it is the percentage of the base fine, capped by a
                                        ' positive maximum add-to-total amount, so a base fine of
                                        ' 200 at 10 percent with a maximum of 15 gives 15. Neither
                                        ' running total changes.
                                        If calcmode = cCaseFee.CalculationMode.FromTotalFee Then
                                            Dim tf As Decimal = CaseFee.LeftOver - BaseFineTotal
                                            If tf < 0 Then
                                                .CalculatedAmount = 0
                                            Else
                                                .CalculatedAmount = Math.Round(tf, 2, MidpointRounding.AwayFromZero)
                                            End If
                                        Else
                                            Dim tempbasefineamount As Decimal = Math.Round((BaseFineTotal * .FeeDisb.FeePercentage), 2, MidpointRounding.AwayFromZero)
                                            Dim maxpercentbasefineaddtototaltemp As Decimal = disb.FeeDisb.MaxPercentBaseFineAmountAddToTotal
                                            If maxpercentbasefineaddtototaltemp > 0 AndAlso maxpercentbasefineaddtototaltemp < tempbasefineamount Then
                                                tempbasefineamount = maxpercentbasefineaddtototaltemp
                                            End If
                                            If tempbasefineamount < 0 Then
                                                .CalculatedAmount = 0
                                            Else
                                                .CalculatedAmount = tempbasefineamount
                                            End If
                                        End If
                                        .SetMinMax()
                                    ' The case fee's base fine serves as a count: the first
                                    ' CountAtFeeBaseAmount units are charged at FeeBaseAmount and
                                    ' the rest at FeeAdditionalAmount. With 5, a threshold of 2,
                                    ' 10 and 4, the result is 2 × 10 + 3 × 4 = 32. At or below the
                                    ' threshold, or with no threshold, every unit uses
                                    ' FeeBaseAmount. Without a case fee, the parent fee's base
                                    ' amount is the multiplier.
                                    Case eFeeDisbursementCalcType.MultipleCountAtFineAmount
                                        If CaseFee IsNot Nothing Then
                                            If CaseFee.BaseFineAmount > disb.FeeDisb.CountAtFeeBaseAmount AndAlso disb.FeeDisb.CountAtFeeBaseAmount > 0 Then
                                                .CalculatedAmount = (.FeeDisb.CountAtFeeBaseAmount * .FeeDisb.FeeBaseAmount) + ((CaseFee.BaseFineAmount - disb.FeeDisb.CountAtFeeBaseAmount) * .FeeDisb.FeeAdditionalAmount)
                                            Else
                                                .CalculatedAmount = CaseFee.BaseFineAmount * .FeeDisb.FeeBaseAmount
                                            End If
                                        Else
                                            .CalculatedAmount = disb.FeeDisb.ParentFeeDisbursements.ParentFee.FeeBaseAmount * disb.FeeDisb.FeeBaseAmount
                                        End If
                                        .SetMinMax()
                                    ' Works like the with-exceptions type but measures against the
                                    ' whole base fine. Non-last disbursements take the capped
                                    ' percentage, the last takes what calcbasefine holds, and the
                                    ' result never exceeds calcbasefine. Both base fine totals are
                                    ' reduced, which feeds pass 2.
                                    Case eFeeDisbursementCalcType.PercentOnBaseFineMultipleCounts
                                        If FeeCalcCounts.Item(disb.FeeDisb.FeeCalculationType).CountProcessed < FeeCalcCounts.Item(disb.FeeDisb.FeeCalculationType).TotalCount OrElse FeeCalcCounts.Item(disb.FeeDisb.FeeCalculationType).TotalCount = 1 Then
                                            .CalculatedAmount = Math.Round(.FeeDisb.FeePercentage * BaseFineTotal, 2, MidpointRounding.AwayFromZero)
                                            Dim maxpercentbasefineaddtototaltemp As Decimal = disb.FeeDisb.MaxPercentBaseFineAmountAddToTotal
                                            If maxpercentbasefineaddtototaltemp > 0 AndAlso .CalculatedAmount > maxpercentbasefineaddtototaltemp Then
                                                .CalculatedAmount = maxpercentbasefineaddtototaltemp
                                            End If
                                            If .CalculatedAmount > calcbasefine Then
                                                .CalculatedAmount = Math.Round(calcbasefine, 2, MidpointRounding.AwayFromZero)
                                            End If
                                        Else
                                            .CalculatedAmount = Math.Round(calcbasefine, 2, MidpointRounding.AwayFromZero)
                                        End If
                                        If .CalculatedAmount > calcbasefine Then
                                            .CalculatedAmount = Math.Round(calcbasefine, 2, MidpointRounding.AwayFromZero)
                                        End If
                                        .SetMinMax()
                                        calcbasefine = calcbasefine - .CalculatedAmount
                                        calcbasefine_remaining = calcbasefine_remaining - .CalculatedAmount
                                    ' Follows the preceding type's scheme with the statute fine as
                                    ' the percentage base. With no statute fine, non-last or
                                    ' single disbursements get zero, while the last of several
                                    ' still takes the leftover base fine.
                                    Case eFeeDisbursementCalcType.PercentOnStatuteFineMultipleCounts
                                        If FeeCalcCounts.Item(disb.FeeDisb.FeeCalculationType).CountProcessed < FeeCalcCounts.Item(disb.FeeDisb.FeeCalculationType).TotalCount OrElse FeeCalcCounts.Item(disb.FeeDisb.FeeCalculationType).TotalCount = 1 Then
                                            .CalculatedAmount = Math.Round(.FeeDisb.FeePercentage * statutefineamount, 2, MidpointRounding.AwayFromZero)
                                            Dim maxpercentbasefineaddtototaltemp As Decimal = disb.FeeDisb.MaxPercentBaseFineAmountAddToTotal
                                            If maxpercentbasefineaddtototaltemp > 0 AndAlso .CalculatedAmount > maxpercentbasefineaddtototaltemp Then
                                                .CalculatedAmount = maxpercentbasefineaddtototaltemp
                                            End If
                                            If .CalculatedAmount > calcbasefine Then
                                                .CalculatedAmount = Math.Round(calcbasefine, 2, MidpointRounding.AwayFromZero)
                                            End If
                                        Else
                                            .CalculatedAmount = Math.Round(calcbasefine, 2, MidpointRounding.AwayFromZero)
                                        End If
                                        If .CalculatedAmount > calcbasefine Then
                                            .CalculatedAmount = Math.Round(calcbasefine, 2, MidpointRounding.AwayFromZero)
                                        End If
                                        .SetMinMax()
                                        calcbasefine = calcbasefine - .CalculatedAmount
                                        calcbasefine_remaining = calcbasefine_remaining - .CalculatedAmount
                                End Select

                                ' Clamping keeps later types from drawing on a negative base fine;
                                ' the amount just assigned is not adjusted.
                                If calcbasefine < 0 Then
                                    calcbasefine = 0
                                End If

                                ' Recalculation overwrites any disburse amount loaded from a saved
                                ' case fee disbursement.
                                .DisburseAmount = .CalculatedAmount
                            End With

                        End If

                    Else
                        If disb.MasterGLID = MasterGLID Then
                            disb.CalculatedAmount = BaseFineTotal
                            disb.DisburseAmount = BaseFineTotal
                        Else
                            disb.CalculatedAmount = 0
                            disb.DisburseAmount = 0
                        End If

                    End If

                Next
            Next

        Next
    End Sub

    ''' <summary>
    ''' Works out a disbursement's base amount. With no FeeBasedOn, no resolved record, or a named
    ''' field the record lacks, it uses the definition's fixed FeeBaseAmount. Otherwise it uses the
    ''' field's value directly, or looks it up in the ranges held by ProratedFeeBaseAmount. The
    ''' result is finally limited by premaining; BaseClassItem is ByRef but never reassigned here.
    ''' </summary>
    Public Function GetFeeBaseAmount(premaining As Decimal, disb As cFeeCalcDisb, Optional ByRef BaseClassItem As FENRIZABaseClassItem = Nothing) As Decimal
        Dim basefeeamount As Decimal = 0


        If disb.FeeDisb.FeeBasedOn = String.Empty Then
            basefeeamount = disb.FeeDisb.FeeBaseAmount
        Else

            If BaseClassItem Is Nothing Then
                basefeeamount = disb.FeeDisb.FeeBaseAmount
            Else
                Dim parts() As String = Split(disb.FeeDisb.FeeBasedOn, ".")
                ' The field name is the text after the last dot, so Case.Amount and Amount both
                ' read the field Amount.
                Dim datafieldname As String = parts(parts.Length - 1).Trim
                Array.Clear(parts, 0, parts.Length)
                Array.Resize(parts, 0)
                If BaseClassItem.FieldExists(datafieldname) = False Then
                    basefeeamount = disb.FeeDisb.FeeBaseAmount
                Else

                    ' Ranges are pipe-separated entries of the form low-high;amount. The amount is
                    ' a fixed value, or a percentage of the field value when it contains %. Each
                    ' entry must hold a dash before a semicolon or the Substring calls throw. For
                    ' example, 0-100;25|101-500;10% gives 25 for a value of 80 and 30 for 300.
                    If CStr(disb.FeeDisb.ProratedFeeBaseAmount).Trim.Length > 0 Then

                        Dim ranges() As String
                        ranges = Split(disb.FeeDisb.ProratedFeeBaseAmount, "|")

                        Dim range As String = String.Empty
                        Dim r1 As String = String.Empty
                        Dim r2 As String = String.Empty
                        Dim v1 As Decimal = 0
                        Dim v2 As Decimal = 0
                        Dim baseclassitemvalue As Decimal = 0


                        '//6/12/2014 - this is where it is taking the base field item and using it instead of the base fee for determination 
                        baseclassitemvalue = ElvaRo.Conversion.CDecFromObj(BaseClassItem.FieldByName(datafieldname))

                        For i As Integer = 0 To UBound(ranges, 1)
                            range = ranges(i) ' x-y;$

                            r1 = range.Substring(0, range.IndexOf("-"))
                            r2 = range.Substring(range.IndexOf("-") + 1, range.IndexOf(";") - range.IndexOf("-") - 1)

                            v1 = ElvaRo.Conversion.CDecFromObj(r1)
                            v2 = ElvaRo.Conversion.CDecFromObj(r2)


                            ' A bounded range matches inclusively and stops the search. An entry
                            ' with nothing after the dash matches any value at or above its low
                            ' bound and does not stop the loop, so a later matching entry would
                            ' replace its amount.
                            If r2.Length > 0 Then '//not last one
                                If baseclassitemvalue >= v1 AndAlso baseclassitemvalue <= v2 Then
                                    Dim tempstring As String = range.Substring(range.IndexOf(";") + 1)

                                    If tempstring.Contains("%") Then
                                        Dim x As Decimal = CDec(tempstring.Replace("%", "")) / 100
                                        basefeeamount = baseclassitemvalue * x
                                    Else
                                        basefeeamount = CDec(tempstring)
                                    End If
                                    Exit For
                                End If


                            Else

                                If baseclassitemvalue >= v1 Then
                                    Dim tempstring As String = range.Substring(range.IndexOf(";") + 1)

                                    If tempstring.Contains("%") Then
                                        Dim x As Decimal = CDec(tempstring.Replace("%", "")) / 100
                                        basefeeamount = baseclassitemvalue * x
                                    Else
                                        basefeeamount = CDec(tempstring)
                                    End If

                                End If
                            End If


                        Next
                    Else
                        ' Without ranges, the field value itself is the base amount; if it does
                        ' not parse as a decimal, TryParse leaves zero.
                        Decimal.TryParse(BaseClassItem.FieldByName(datafieldname).ToString, basefeeamount)

                    End If


                End If

            End If

        End If

        ' A by-disbursement base of zero takes everything left. Otherwise, while TotalFee is
        ' positive, the base is capped at premaining, so with 40 left a base of 50 becomes 40;
        ' with TotalFee at zero no cap applies.
        If basefeeamount = 0 AndAlso disb.FeeDisb.FeeCalculationType = eFeeDisbursementCalcType.ByDisbursement Then
            basefeeamount = premaining
        Else
            If TotalFee > 0 Then
                If basefeeamount > premaining Then
                    basefeeamount = premaining
                End If
            End If
        End If

        Return basefeeamount
    End Function

#Region " IDisposable Support "
    ''' <summary>
    ''' Set after the first cleanup so that later calls do nothing more.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The same cleanup runs whatever the disposing flag. Each cFeeCalcDisb is disposed and the
        ' list emptied. FeeBasedOnItems is cleared, which empties the list object the caller
        ' passed to the constructor.
        If Not Me.disposedValue Then
            If disposing Then
            End If
            Fee = Nothing
            CaseFee = Nothing
            CaseCharge = Nothing
            CaseObject = Nothing

            If FeeBasedOnItems IsNot Nothing Then
                FeeBasedOnItems.Clear()
            End If
            FeeBasedOnItems = Nothing

            For Each key As String In Disbursements.Keys
                Disbursements.Item(key).Dispose()
            Next
            Disbursements.Clear()

        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region
End Class
