' Holds fee types. cFees is the collection, with a case-insensitive code lookup and a shared batch
' routine that re-applies current disbursement rules to case fees that still owe money. It reports
' progress through two shared events and stamps and saves each fee it processes. cFee is a single
' fee row. It keeps temporary values for base amount, quantity, paid and outstanding, and rebuilds
' them from its FeeDisbursements through cFeeCalc. It spreads a payment across fees and checks
' that remainder percentages add up to 1.
Imports System.ComponentModel
Imports ElvaRo


<Description("Stores fee type information such as description " & _
"and base fine amounts. - Collection of cFee objects for tblFee Table")> _
Public Class cFees
Inherits cBaseFees
Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
End Sub
''' <summary>
''' Passing True to Obsolete makes any call to this constructor a compile error, so code can only
''' use the parameterized constructor.
''' </summary>
<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> Public Sub New()
    MyBase.New()
End Sub

''' <summary>
''' The third argument True makes the match case-insensitive, so "abc" finds "ABC". An empty
''' collection returns False.
''' </summary>
Public Overloads Function ContainsCode(ByVal pFeecode As String) As Boolean
    For Each lFee In Me
        If String.Compare(lFee.FeeCode, pFeecode, True) = 0 Then Return (True)
    Next lFee
    Return False
End Function

'use specific event handler for cFee object, so it includes the Fee Code as part of this object
Public Delegate Sub CaseNumberChangedEventHandler(ByVal caseNumber As String)
''' <summary>
''' The event is Shared, so a handler attached at class level hears every run of
''' RecalculateDisbursementsAsPerTheCurrentStatute, from any caller.
''' </summary>
Public Shared Event CaseNumberChanged As CaseNumberChangedEventHandler

''' <summary>
''' Sends the fee code and the number of case fees the query found for that fee.
''' </summary>
Public Delegate Sub FeeCodeChangedEventHandler(ByVal feeCode As String, ByVal numberCaseFees As Integer)
Public Shared Event FeeCodeChanged As FeeCodeChangedEventHandler

''' <summary>
''' For each loaded fee, the routine finds case fees with a positive unpaid balance, reloads each
''' case and adjusts that case fee's disbursements. It then stamps the fee with the run date and
''' saves it. If listFeeIDs is Nothing, every fee returned by the stored procedure is processed.
''' </summary>
Public Shared Sub RecalculateDisbursementsAsPerTheCurrentStatute(ByVal globals As cGlobal, Optional ByVal listFeeIDs As List(Of Integer) = Nothing)

    Dim lFees As New cFees(globals.Database, globals)
    ' The command is disposed as soon as Load returns.
    Using lCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand
        lCmd.CommandText = "win_GetFeesToRecalculatePerCurrentStatute_2_6"
        lCmd.CommandType = CommandType.StoredProcedure
        lFees.Load(lCmd)
    End Using
    ' The date is read once from the database clock, so every fee saved in this run gets the same
    ' LastStatuteUpdateDate.
    Dim lToday As Date = globals.Database.GetCurrentDateTime
    Dim sb As New System.Text.StringBuilder
    ' {0} is filled with the FeeID for each fee. A case fee qualifies when its disbursed minus
    ' paid minus waived total is above zero, leaving out disbursement type 9. Example: 100
    ' disbursed, 60 paid and 40 waived gives 0, so that case fee is skipped.
    sb.AppendLine("SELECT DISTINCT")
    sb.AppendLine("	cf.CaseFeeid")
    sb.AppendLine("	,cf.CaseID")
    sb.AppendLine("	,c.CaseNumber")
    sb.AppendLine("FROM tblCaseFee cf WITH (NOLOCK)")
    sb.AppendLine("  INNER JOIN tblCase c ON c.CaseID = cf.CaseID")
    sb.AppendLine("WHERE")
    sb.AppendLine("	cf.FeeID = {0}")
    sb.AppendLine("	AND cf.CaseID > 0")
    sb.AppendLine("	AND (SELECT")
    sb.AppendLine("			SUM(ISNULL(DisburseAmount,0)) - SUM(ISNULL(AmountPaid,0)) - SUM(ISNULL(WaivedAmount,0))")
    sb.AppendLine("			FROM tblCaseFeeDisbursement cfd WHERE cfd.CaseFeeid = cf.CaseFeeID AND FeeDisbursementType <> 9) > 0")
    sb.AppendLine("")

    Dim lCase As cCase = Nothing
    Dim lState As List(Of ChangedFeeResult) = Nothing
    Dim lsql As String = String.Empty

    For Each lFee In lFees
        If Not listFeeIDs Is Nothing Then
            If Not listFeeIDs.Contains(lFee.FeeID) Then Continue For
        End If

        ' FeeID is an integer, so only a number is placed into the SQL text.
        lsql = String.Format(sb.ToString, lFee.FeeID)
        ' Dapper maps the CaseFeeid, CaseID and CaseNumber columns onto ChangedFeeResult by name.
        lState = Dapper.SqlMapper.Query(Of ChangedFeeResult)(CourtDataLayer.DataBaseShared.GetConnection(), lsql, Nothing).ToList

        ' Raised before the cases are processed, and also when the count is zero.
        RaiseEvent FeeCodeChanged(lFee.FeeCode, lState.Count)

        For Each result In lState
            ' Each case has its own Try, so a failure is logged and the loop moves on to the next
            ' result.
            Try
                lCase = New cCase(globals.Database, globals)
                lCase.Load(result.CaseID)
                ' A case is adjusted only when loading gives a positive CaseID and the case still
                ' holds the case fee.
                If lCase.CaseID > 0 Then
                    If lCase.CaseFees.Contains(result.CaseFeeID) Then
                        RaiseEvent CaseNumberChanged(lCase.CaseNumber)
                        lCase.CaseFees(result.CaseFeeID).AdjustDisbursementsForFeeDisbursementChange()
                    End If
                End If
            Catch ex As Exception
                'continue
                globals.LogMessage("Could not alter disbursements for case # " & lCase.CaseNumber & " and casefeeid = " & result.CaseFeeID.ToString, ex, TraceEventType.Error, False)
            Finally
                ' The case is disposed and cleared on every pass, whether the adjustment worked or
                ' failed.
                If Not lCase Is Nothing Then
                    lCase.Dispose()
                    lCase = Nothing
                End If
            End Try
        Next

        lState.Clear()
        lState = Nothing

        ' The fee is stamped and saved even when some of its cases failed, because those errors
        ' were only logged.
        lFee.LastStatuteUpdateDate = lToday
        lFee.Save()
    Next

    'all done
    lFees.Clear()

End Sub

End Class

<Description("Stores fee type information such as description " & _
"and base fine amounts. - Individual Row Class for the tblFee Table")> _
Public Class cFee
Inherits cBaseFee
Implements IDisbursementClass

''' <summary>
''' The temp base is seeded from the stored amount, then ReCalculateTemps replaces the temp values
''' with totals from the disbursement calculation.
''' </summary>
Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)

    TempFeeBaseAmount = FeeBaseAmount

    ReCalculateTemps()
End Sub

<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> Public Sub New()
    MyBase.New()
End Sub

''' <summary>
''' Filled lazily by Disbursements and released in Dispose.
''' </summary>
Private _Disbursements As Collections.ObjectModel.Collection(Of IDisbursement) = Nothing

#Region "Temp Variables Used For DataView"
Private _TempFeeBaseAmount As Decimal = 0
Private _TempAmountPaid As Decimal = 0

Private _TempAmountOutstanding As Decimal = 0
''' <summary>
''' Quantity starts at 1, so outstanding is one unit of the base amount until it is changed.
''' </summary>
Private _TempQuantity As Integer = 1

Public Property TempQuantity() As Integer
    Get
        Return _TempQuantity
    End Get
    Set(ByVal Value As Integer)
        ' Outstanding is recomputed only when the value really changes. It becomes base times
        ' quantity and ignores any amount already paid. Example: base 25 and quantity 3 give 75.
        If _TempQuantity <> Value Then
            _TempQuantity = Value
            _TempAmountOutstanding = _TempFeeBaseAmount * _TempQuantity
            RaiseThePropertyChangedEvent(Me, New System.ComponentModel.PropertyChangedEventArgs("TempQuantity"))
        End If
    End Set
End Property

Public ReadOnly Property TempAmountOutstanding() As Decimal
    Get
        Return _TempAmountOutstanding
    End Get
End Property

''' <summary>
''' Unlike the other temp setters, this one has no change check and raises no event. Example: base
''' 25, quantity 3 and 30 paid give 45 outstanding.
''' </summary>
Public Property TempAmountPaid() As Decimal
    Get
        Return _TempAmountPaid
    End Get
    Set(ByVal Value As Decimal)
        _TempAmountPaid = Value
        _TempAmountOutstanding = _TempFeeBaseAmount * _TempQuantity - _TempAmountPaid
    End Set
End Property

Public Property FeeTypeLookup() As cLookup
    Get
        ' The numeric FeeType is turned into text and looked up in the "FeeType" lookup group. The
        ' setter converts the lookup's Code back to Int16.
        Return GlobalClass.Lookups.GetByCodeLookupGroup(FeeType.ToString, "FeeType")
    End Get
    Set(ByVal pcLookup As cLookup)
        FeeType = ElvaRo.Conversion.CInt16FromObj(pcLookup.Code)
    End Set
End Property

Public Property TempFeeBaseAmount() As Decimal
    Get
        Return _TempFeeBaseAmount
    End Get
    Set(ByVal pAmount As Decimal)
        ' Setting the base changes outstanding to base times quantity and drops any paid amount
        ' from the figure, the same way the quantity setter does.
        If _TempFeeBaseAmount <> pAmount Then
            _TempFeeBaseAmount = pAmount
            _TempAmountOutstanding = _TempFeeBaseAmount * _TempQuantity
            RaiseThePropertyChangedEvent(Me, New System.ComponentModel.PropertyChangedEventArgs("TempFeeBaseAmount"))
        End If
    End Set
End Property

Public ReadOnly Property Disbursements As Collections.ObjectModel.Collection(Of IDisbursement) Implements IDisbursementClass.Disbursements
    Get
        ' Built once from FeeDisbursements. Later changes to FeeDisbursements do not show up here
        ' until Dispose clears the cache.
        If _Disbursements Is Nothing Then
            _Disbursements = New Collections.ObjectModel.Collection(Of IDisbursement)
            For Each lfeeDis In FeeDisbursements
                _Disbursements.Add(lfeeDis)
            Next
        End If
        Return _Disbursements
    End Get
End Property

''' <summary>
''' True when any disbursement uses one of the second group of calculation types. Types not listed
''' in either group leave the result as it is, and an empty FeeDisbursements gives False.
''' </summary>
Public ReadOnly Property RequiresFeeBaseAmountToCalculate As Boolean
    Get
        RequiresFeeBaseAmountToCalculate = False
        For Each lcFeeDis As cFeeDisbursement In FeeDisbursements
            Select Case lcFeeDis.FeeCalculationType
                Case cFeeDisbursement.eFeeCalculationType.ByDisbursementPriority, _
                cFeeDisbursement.eFeeCalculationType.FixedPercentageOfDesignatedDisbursementBaseAmount, _
                cFeeDisbursement.eFeeCalculationType.FixedPercentageOfBaseAmountIgnoreOtherDisbursements, _
                cFeeDisbursement.eFeeCalculationType.FeeCalcLater
                    '' do nothing, doesn't require the feebaseamount
                Case cFeeDisbursement.eFeeCalculationType.PercentLimitFromBaseAmount, _
                cFeeDisbursement.eFeeCalculationType.PercentDisburseFromBaseAmountRemainder, _
                cFeeDisbursement.eFeeCalculationType.PercentDisburseFromBaseFineAmountRemainder, _
                 cFeeDisbursement.eFeeCalculationType.PercentDisburseFromPointTotalClearedAmount, _
                 cFeeDisbursement.eFeeCalculationType.FixedAmount
                    '' the rest does require the fee base amount, so set the property to true.
                    RequiresFeeBaseAmountToCalculate = True
            End Select
        Next
    End Get
End Property

Public ReadOnly Property HasSchoolElectionDisbursement As Boolean
    Get
        ' Picks the first active end-date distribution disbursement whose end date is after today,
        ' using the local clock.
        Dim lSchoolElection = FeeDisbursements.Where(
                         Function(x) x.FeeCalculationType = cFeeDisbursement.eFeeCalculationType.PercentDisbursementDistributionByPercentOfEndDate _
                             AndAlso x.Active _
                             AndAlso x.EndEffectiveDate > Date.Today
                         ).FirstOrDefault
        Return (lSchoolElection IsNot Nothing)
    End Get
End Property

Public ReadOnly Property SchoolElectionFeeDisbursement As cFeeDisbursement
    Get
        ' Uses the same filter as HasSchoolElectionDisbursement and returns Nothing when no
        ' disbursement matches.
        Return FeeDisbursements.Where(
                         Function(x) x.FeeCalculationType = cFeeDisbursement.eFeeCalculationType.PercentDisbursementDistributionByPercentOfEndDate _
                             AndAlso x.Active _
                             AndAlso x.EndEffectiveDate > Date.Today
                         ).FirstOrDefault
    End Get
End Property

''' <summary>
''' Each setter below updates outstanding, so whatever the earlier values were, the result is 0
''' paid, quantity 1 and outstanding equal to FeeBaseAmount.
''' </summary>
Public Sub ResetTemps()
    TempAmountPaid = 0
    TempQuantity = 1
    TempFeeBaseAmount = FeeBaseAmount
End Sub

''' <summary>
''' Use the same payment object for each fee in turn, so the balance runs down across them. Example:
''' balance 100 with 40 outstanding leaves 60 for the next fee. A balance equal to the outstanding
''' amount takes the Else path and ends at 0. A balance of zero or less changes nothing.
''' </summary>
Public Sub ApplyTempPayment(ByVal pcTPayment As cTransactionPayment)

    If pcTPayment.Balance > 0 Then
        If pcTPayment.Balance > TempAmountOutstanding Then
            '' set the fee paid amount to the feeoutstanding amount
            '' then reduce the balance on the payment object, so next fee in the collection can be adjusted.
            pcTPayment.Balance -= TempAmountOutstanding
            TempAmountPaid += TempAmountOutstanding
        Else
            '' amount remaining can pay the rest of the fee
            '' add it to our amount paid, then zero out the balance variable
            TempAmountPaid += pcTPayment.Balance
            pcTPayment.Balance = 0
        End If
    End If

End Sub

''' <summary>
''' No balance or limit check is made, so outstanding can go below zero.
''' </summary>
Public Sub ApplyTempPayment(ByVal pAmount As Decimal)
    TempAmountPaid += pAmount
End Sub

''' <summary>
''' Passed to cFeeCalc as the items the fee is based on.
''' </summary>
Public Property FeeBasedOnItems As List(Of FENRIZA.SharedRemoting.FENRIZABaseClassItem)

''' <summary>
''' Disbursements are sorted by priority before calculating. Afterwards TempFeeBaseAmount holds the
''' per-unit total and outstanding holds that total times TempQuantity. Example: parts of 10 and 5
''' with quantity 2 give a base of 15 and 30 outstanding. The fields are set directly, so no
''' PropertyChanged is raised.
''' </summary>
Public Sub ReCalculateTemps(Optional ByVal pMasterGLID As Integer = 0)

    Dim lTotalTempFeeBaseAmount As Decimal
    lTotalTempFeeBaseAmount = 0
    Dim lFC As New cFeeCalc(TempFeeBaseAmount, Me, Nothing, Nothing, Nothing, FeeBasedOnItems, pMasterGLID)
    FeeDisbursements.Sort("DisbursementPriority")
    lFC.CalculateDisburseAmounts(Nothing, "")
    Dim lTotal As Decimal
    lTotal = 0
    Dim lcFC As cFeeCalcDisb = Nothing
    Dim lcFeeD As cFeeDisbursement = Nothing

    For Each lKey In lFC.Disbursements.Keys

        lcFC = lFC.Disbursements(lKey)

        lcFeeD = FeeDisbursements(lcFC.FeeDisb.FeeDisbursementID)
        ' The unscaled amount is stored first so it can be added to the per-unit base. It is then
        ' overwritten with the amount scaled by quantity.
        lcFeeD.Amount = lcFC.DisburseAmount
        lTotalTempFeeBaseAmount += lcFeeD.Amount

        lcFeeD.Amount = lcFC.DisburseAmount * TempQuantity

        lTotal += lcFeeD.Amount

    Next

    lFC.Dispose()

    _TempAmountOutstanding = lTotal
    _TempFeeBaseAmount = lTotalTempFeeBaseAmount
    _TempAmountPaid = 0

End Sub

#End Region 'Temp Variables Used for DataView

Public Overrides Function ToString() As String
    Return FeeCode
End Function

''' <summary>
''' The cached disbursement list is cleared before the base class disposes.
''' </summary>
Public Overrides Sub Dispose()
    If Not _Disbursements Is Nothing Then
        _Disbursements.Clear()
        _Disbursements = Nothing
    End If
    MyBase.Dispose()
End Sub

Public Overrides Property FeeBaseAmount() As Decimal
    Get
        Return MyBase.FeeBaseAmount
    End Get
    Set(ByVal value As Decimal)
        MyBase.FeeBaseAmount = value
        ' Goes through the TempFeeBaseAmount setter, so a changed value also resets outstanding
        ' and raises PropertyChanged.
        TempFeeBaseAmount = value
    End Set
End Property

#Region "Interest Disbursements"
Public Sub AddInterestDisbursements(ByVal pinteresttype As cInterestType)
    ' Only UserDetermined interest types add disbursements; every other type does nothing here.
    Select Case pinteresttype.eInterestDisbursementType

        Case cCaseFee.eInterestDisbursementType.UserDetermined
            CheckInterestDisbursements(pinteresttype)

    End Select
End Sub

Private Sub CheckInterestDisbursements(ByVal pinterestType As cInterestType)
    FeeDisbursements.CheckInterestDisbursements(pinterestType)
End Sub
#End Region

''' <summary>
''' After the base validation, each jurisdiction and agency pair found in the disbursements is
''' checked. The FeePercentage values of its PercentDisburseFromBaseFineAmountRemainder
''' disbursements must add up to exactly 1. Example: 0.6 and 0.3 add up to 0.9, which adds a
''' FEE-level message.
''' </summary>
Public Overrides Function Validate(Optional ByVal parser As ElvaRo.FENRIZAParser = Nothing, Optional ByVal fieldnames As String = "", Optional ByVal cascade As Boolean = False, Optional ByVal pDS As DataSet = Nothing) As FENRIZA.SharedRemoting.cValidation
    Dim lval = MyBase.Validate(parser, fieldnames, cascade, pDS)

    Dim lJurisdictionID As Integer = 0
    Dim lAgencyID As Integer = 0
    Dim jurisdictionIDs = FeeDisbursements.Select(Function(x) x.JurisdictionID).Distinct.ToList

    Dim agencies = FeeDisbursements.Select(Function(x) x.AgencyID).Distinct.ToList

    For Each jurisdictionID In jurisdictionIDs
        ' The loop values are copied into locals that the lambdas below read. Pairs with no
        ' matching disbursements are skipped by the Count check.
        lJurisdictionID = jurisdictionID
        For Each agencyID In agencies
            lAgencyID = agencyID

            If AddBasedOnEffectiveDates Then
                ' Each distinct real start date becomes a checkpoint, in ascending order.
                ' Date.MinValue is left out.
                Dim effectiveDates = FeeDisbursements.Where(Function(x) x.StartEffectiveDate > Date.MinValue AndAlso
                                              x.JurisdictionID = lJurisdictionID AndAlso x.AgencyID = lAgencyID).Select(Function(x) x.StartEffectiveDate).Distinct.OrderBy(Function(x) x).ToList
                Dim dteffective = Date.MinValue
                For i As Integer = 0 To effectiveDates.Count - 1
                    dteffective = effectiveDates(i)

                    ' A disbursement counts on a checkpoint date when its start and end dates
                    ' include that date, whether or not it is marked Active.
                    Dim disbs = FeeDisbursements.Where(Function(x) x.StartEffectiveDate <= dteffective AndAlso
                                                  x.EndEffectiveDate >= dteffective AndAlso
                                                  x.FeeCalculationType = cFeeDisbursement.eFeeCalculationType.PercentDisburseFromBaseFineAmountRemainder AndAlso
                                                  x.JurisdictionID = lJurisdictionID AndAlso x.AgencyID = lAgencyID).ToList
                    If disbs.Count > 0 Then
                        Dim sumFeePercentage = (From x In disbs
                                    Select x.FeePercentage).Sum
                        If sumFeePercentage <> 1 Then
                            Dim lFieldval As New SharedRemoting.cValidationField("Disbursements")
                            lFieldval.Type = "GEN"
                            lFieldval.ValidationLevel = SharedRemoting.ValidationLevel.FEE
                            lFieldval.Message = "The sum of FeePercentages for all feecalculation type " & vbCrLf &
                                "'PercentDisburseFromBaseFineAmountRemainder'" & vbCrLf &
                                "must equal 1. date(" & dteffective.ToString("MM/dd/yyyy") & ")" & If(lJurisdictionID > 0, "jurisdiction: " & GlobalClass.Jurisdictions(lJurisdictionID).JurisdictionCode, "") &
                                If(lAgencyID > 0, " agency: " & GlobalClass.PartyAgencies(lAgencyID).PartyCode, "") & "."
                            lval.Validations.Add(lFieldval)

                        End If
                    End If
                Next

            Else

                ' Without effective dates, only disbursements marked Active take part in the
                ' check.
                Dim disbs = FeeDisbursements.Where(Function(x) x.Active AndAlso
                                                  x.FeeCalculationType = cFeeDisbursement.eFeeCalculationType.PercentDisburseFromBaseFineAmountRemainder AndAlso
                                                  x.JurisdictionID = lJurisdictionID AndAlso x.AgencyID = lAgencyID).ToList
                If disbs.Count > 0 Then
                    Dim sumFeePercentage = (From x In disbs
                                Select x.FeePercentage).Sum
                    If sumFeePercentage <> 1 Then
                        Dim lFieldval As New SharedRemoting.cValidationField("Disbursements")
                        lFieldval.Type = "GEN"
                        lFieldval.ValidationLevel = SharedRemoting.ValidationLevel.FEE
                        lFieldval.Message = "The sum of FeePercentages for all active feecalculation" & vbCrLf & _
                            "type 'PercentDisburseFromBaseFineAmountRemainder'" & vbCrLf & _
                            "must equal 1." & If(lJurisdictionID > 0, "jurisdiction: " & GlobalClass.Jurisdictions(lJurisdictionID).JurisdictionCode, "") & _
                            If(lAgencyID > 0, " agency: " & GlobalClass.PartyAgencies(lAgencyID).PartyCode, "") & "."
                        lval.Validations.Add(lFieldval)

                    End If
                End If
            End If

        Next
    Next

    ' The result holds both the base validations and any percentage messages added above.
    Return lval
End Function
End Class
