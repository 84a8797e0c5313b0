' Collection and row classes for fee disbursements: how a fee's amount is split across
' general-ledger accounts. The collection offers lookups by code, fee, GL and interest type,
' derives a payment priority for interest, and reconciles its rows with an interest type's
' disbursements. Each row works out a base amount from FeeBasedOn and banded ProratedFeeBaseAmount
' text, turns it into a temporary Amount by calculation type, tracks paid and outstanding amounts,
' and posts GL detail records to a transaction detail. InterestPaymentPriority and
' GetByInterestTypeDisbursementID call Sort on the collection itself before scanning it.
Imports System.Linq
Imports FENRIZA.SharedRemoting

#Region "cFeeDisbursements - collection"
<System.ComponentModel.Description("Stores fee type disbursement and fee calculation information. - Collection of cFeeDisbursement objects for tblFeeDisbursement Table")> _
Public Class cFeeDisbursements
    Inherits cBaseFeeDisbursements

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    ' This is a temp change for Cancel changes
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The disbursement code is compared case-insensitively and the fee ID exactly; the first row
    ''' that matches both ends the search.
    ''' </summary>
    Public Function ContainsDisbursementCodeFeeID(pDisbursementCode As String, pFeeID As Integer) As Boolean
        For Each fDisb As cFeeDisbursement In Me
            If String.Compare(fDisb.DisbursementCode, pDisbursementCode, True) = 0 Then
                If fDisb.FeeID = pFeeID Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Counts rows whose code matches in any case. GetByDisbursementCode uses this count to reject
    ''' codes that are ambiguous.
    ''' </summary>
    Public Function DisbursementCodeCount(pDisbursementCode As String) As Integer
        Dim irtn As Integer = 0
        For Each fDisb As cFeeDisbursement In Me
            If String.Compare(fDisb.DisbursementCode, pDisbursementCode, True) = 0 Then
                irtn = irtn + 1
            End If
        Next
        Return irtn
    End Function
    ''' <summary>
    ''' Returns Nothing both when no row has the code and when more than one does, so a code shared
    ''' across several fees gives no result rather than an arbitrary row.
    ''' </summary>
    Public Function GetByDisbursementCode(pCode As String) As cFeeDisbursement
        If Me.DisbursementCodeCount(pCode) = 1 Then
            For Each fDisb As cFeeDisbursement In Me
                If String.Compare(fDisb.DisbursementCode, pCode, True) = 0 Then Return fDisb
            Next
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' -1 marks the value as not yet computed. Once computed, it stays cached and is not recomputed
    ''' when rows change.
    ''' </summary>
    Private _interestpaymentpriority As Short = -1
    ''' <summary>
    ''' After sorting by PaymentPriority in descending order, takes the first active row that is not
    ''' victim restitution and has a priority above -1, then adds one. For example, with priorities
    ''' 7 (restitution), 5 (active) and 3, the result is 6. If no row qualifies, the result is -1 +
    ''' 1 = 0, and that value is cached.
    ''' </summary>
    Public ReadOnly Property InterestPaymentPriority() As Short
        Get
            If _interestpaymentpriority = -1 Then
                Me.Sort("PaymentPriority DESC")

                For Each fDisb As cFeeDisbursement In Me
                    If fDisb.Active = True AndAlso fDisb.FeeDisbursementType <> FeeDisbursementTypeEnum.VictimRestitution AndAlso fDisb.PaymentPriority > _interestpaymentpriority Then
                        _interestpaymentpriority = fDisb.PaymentPriority
                        Exit For
                    End If
                Next
                _interestpaymentpriority += 1
            End If
            Return _interestpaymentpriority
        End Get
    End Property

    Public Function GetByMasterGLIDFeeID(pMasterGLID As Integer, pFeeid As Integer) As cFeeDisbursement
        For Each fDisb As cFeeDisbursement In Me
            If fDisb.MasterGLID = pMasterGLID AndAlso fDisb.FeeID = pFeeid Then
                Return fDisb
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The sort reorders the collection as a side effect; the match itself is on the exact ID, and
    ''' the first equal row is returned.
    ''' </summary>
    Public Function GetByInterestTypeDisbursementID(pInterestTypedisbursementID As Integer) As cFeeDisbursement
        Me.Sort("InterestTypeDisbursementID DESC")
        For Each fDisb As cFeeDisbursement In Me
            If fDisb.InterestTypeDisbursementID = pInterestTypedisbursementID Then
                Return fDisb
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Works in two passes. The first marks each interest type disbursement that has a row with the
    ''' same InterestTypeDisbursementID and copies its values into that row. The second creates a
    ''' row under ParentFee for each unmarked entry. The Found flags are cleared before the work and
    ''' again in Finally, so no state carries over between calls. Any error is rethrown as an
    ''' ApplicationException that keeps the original message and inner exception.
    ''' </summary>
    Public Sub CheckInterestDisbursements(pinterestType As cInterestType)
        If pinterestType Is Nothing Then Exit Sub
        pinterestType.InterestTypeDisbursements.ClearFoundInFeeDisbursements()
        Try
            'first, verify
            Dim cFeeDisb As cFeeDisbursement = Nothing
            Dim cintType As cInterestTypeDisbursement = Nothing
            For l As Integer = 0 To Me.Count - 1
                cFeeDisb = Me.Items(l)
                For i As Integer = 0 To pinterestType.InterestTypeDisbursements.Count - 1
                    cintType = pinterestType.InterestTypeDisbursements.Items(i)
                    If cFeeDisb.InterestTypeDisbursementID = cintType.InterestTypeDisbursementID Then
                        cintType.FoundInFeeDisbursements = True
                        cintType.SetFeeDisbursementValues(cFeeDisb)
                        ' Stops at the first matching entry, so each row takes values from at most
                        ' one interest type disbursement.
                        Exit For
                    End If
                Next
            Next
            'look for any missing links
            For i As Integer = 0 To pinterestType.InterestTypeDisbursements.Count - 1
                cintType = pinterestType.InterestTypeDisbursements.Items(i)
                If cintType.FoundInFeeDisbursements Then Continue For
                ' ParentFee must be set here, since its ID becomes the new row's FeeID before the
                ' interest values are applied.
                cFeeDisb = CreateNew()
                cFeeDisb.FeeID = ParentFee.ID
                cintType.SetFeeDisbursementValues(cFeeDisb)
            Next
        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        Finally
            pinterestType.InterestTypeDisbursements.ClearFoundInFeeDisbursements()
        End Try
    End Sub

End Class
#End Region

#Region "cFeeDisbursement - row"
<System.ComponentModel.Description("Stores fee type disbursement and fee calculation information. - Individual Row Class for the tblFeeDisbursement Table")> _
Public Class cFeeDisbursement
    Inherits cBaseFeeDisbursement
    Implements IDisbursement


    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    ' This is a temp change for Cancel changes
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Joins the ID and the type with "|". For example, ID 12 gives "12|" followed by the formatted
    ''' type.
    ''' </summary>
    Public ReadOnly Property FeeDisbKey As String
        Get
            Return String.Format("{0}|{1}", Me.FeeDisbursementID, Me.FeeDisbursementType)
        End Get
    End Property

    Public ReadOnly Property MasterGL As cMasterGL
        Get
            ' Looked up in the global MasterGLs on every read, by the current MasterGLID.
            Return GlobalClass.MasterGLs(Me.MasterGLID)
        End Get
    End Property

    Private _minmax As cFeeCalcMinMax = Nothing
    ''' <summary>
    ''' Parsed once, on first access, from CustomFeeCalculation; later changes to that text do not
    ''' reach the cached bounds.
    ''' </summary>
    Public ReadOnly Property MinMax As cFeeCalcMinMax
        Get
            If _minmax Is Nothing Then _minmax = New cFeeCalcMinMax(Me.CustomFeeCalculation)
            Return _minmax
        End Get
    End Property

    ''' <summary>
    ''' Only the last dot-separated segment of FeeBasedOn is used, as a field name on BaseClassItem.
    ''' An empty FeeBasedOn, a missing item, or an unrecognised field name falls back to
    ''' FeeBaseAmount.
    ''' </summary>
    Public Function GetFeeBaseAmount(Optional ByRef BaseClassItem As FENRIZABaseClassItem = Nothing) As Decimal
        If Me.FeeBasedOn = String.Empty Then Return Me.FeeBaseAmount
        If BaseClassItem Is Nothing Then Return Me.FeeBaseAmount

        Dim sArr() As String = Split(Me.FeeBasedOn, ".".ToCharArray)
        Dim sFeeBasedOn As String = sArr(sArr.Length - 1).Trim
        Array.Clear(sArr, 0, sArr.Length)
        Array.Resize(sArr, 0)

        Select Case sFeeBasedOn.Trim.ToLower
            Case "speedlimitoverage", "paymentamount"
                If Me.ProratedFeeBaseAmount = String.Empty Then
                    Return Me.FeeBaseAmount
                End If
                Dim tbaseamount As Decimal = 0
                ' Bands have the form "low-high;amount" and are separated by "|". For example,
                ' "0-10;25|11-20;50" with a field value of 15 returns 50. If no band matches, the
                ' result is 0, not FeeBaseAmount. A band without "-" and ";" makes Substring
                ' throw.
                Dim fpbath As String() = Split(Me.ProratedFeeBaseAmount, "|")
                Dim cBand As String = String.Empty
                Dim r1 As String = String.Empty
                Dim r2 As String = String.Empty
                Dim Oper As Decimal = 0
                Dim band1 As Decimal = 0
                Dim band2 As Decimal = 0
                Oper = ElvaRo.Conversion.CDecFromObj(BaseClassItem.FieldByName(sFeeBasedOn))
                For i As Integer = 0 To UBound(fpbath)
                    cBand = fpbath(i)
                    r1 = cBand.Substring(0, cBand.IndexOf("-"))
                    r2 = cBand.Substring(cBand.IndexOf("-") + 1, cBand.IndexOf(";") - cBand.IndexOf("-") - 1)
                    band1 = ElvaRo.Conversion.CDecFromObj(r1)
                    band2 = ElvaRo.Conversion.CDecFromObj(r2)
                    If Oper >= band1 AndAlso Oper <= band2 Then
                        ' The text after ";" reaches Decimal through VB's implicit string
                        ' conversion, so non-numeric text throws instead of giving 0.
                        tbaseamount = cBand.Substring(cBand.IndexOf(";") + 1)
                        Exit For
                    End If
                Next

                Return tbaseamount

            Case "totalassessedamountoutstanding", "senttocollectionsamount", "senttocollectionamount"
                Dim tcalcbaseAmount As Decimal = 0
                ' The field value is used directly as the base. Text that TryParse rejects gives
                ' 0.
                Decimal.TryParse(BaseClassItem.FieldByName(sFeeBasedOn).ToString, tcalcbaseAmount)
                Return tcalcbaseAmount

            Case "basefineamount"
                If Me.ProratedFeeBaseAmount = String.Empty Then
                    Return Me.FeeBaseAmount
                End If
                Dim tbaseamount As Decimal = 0
                ' Here the first "|" element is not a band, so scanning starts at index 1 and an
                ' upper bound of 0 means no upper limit. For example, "+|0-100;10|101-0;25" with a
                ' fine of 500 returns 25. A string with only one element returns 0.
                Dim fpbath As String() = Split(Me.ProratedFeeBaseAmount, "|")
                Dim tFlat As Boolean = fpbath(0) = "+"
                Dim cBand As String = String.Empty
                Dim r1 As String = String.Empty
                Dim r2 As String = String.Empty
                Dim Oper As Decimal = 0
                Dim band1 As Decimal = 0
                Dim band2 As Decimal = 0
                Oper = ElvaRo.Conversion.CDecFromObj(BaseClassItem.FieldByName(sFeeBasedOn))
                If fpbath.Length > 1 Then
                    For i As Integer = 1 To UBound(fpbath)
                        cBand = fpbath(i)
                        r1 = cBand.Substring(0, cBand.IndexOf("-"))
                        r2 = cBand.Substring(cBand.IndexOf("-") + 1, cBand.IndexOf(";") - cBand.IndexOf("-") - 1)
                        band1 = ElvaRo.Conversion.CDecFromObj(r1)
                        band2 = ElvaRo.Conversion.CDecFromObj(r2)
                        If Oper >= band1 AndAlso (Oper <= band2 OrElse band2 = 0) Then
                            tbaseamount = cBand.Substring(cBand.IndexOf(";") + 1)
                            Exit For
                        End If
                    Next
                End If
                Return tbaseamount
            Case Else
                Return Me.FeeBaseAmount
        End Select
    End Function

    ''' <summary>
    ''' Exposes FeeDisbursementID as the row's ID through IDisbursement.
    ''' </summary>
    Public ReadOnly Property TableID As Integer Implements IDisbursement.TableID
        Get
            Return Me.FeeDisbursementID
        End Get
    End Property

    Private _TempFeeBaseAmount As Decimal = 0
    ''' <summary>
    ''' Setting Amount resets AmountPaid to 0 and AmountOutstanding to the full amount, so assigning
    ''' it restarts payment tracking.
    ''' </summary>
    Public Property Amount As Decimal Implements IDisbursement.Amount
        Get
            Return _TempFeeBaseAmount
        End Get
        Set(value As Decimal)
            _TempFeeBaseAmount = value
            _AmountPaid = 0
            _AmountOutstanding = _TempFeeBaseAmount - _AmountPaid
        End Set
    End Property

    Private _AmountOutstanding As Decimal = 0
    Public Property AmountOutstanding As Decimal Implements IDisbursement.AmountOutstanding
        Get
            Return _AmountOutstanding
        End Get
        Set(value As Decimal)
            _AmountOutstanding = value
        End Set
    End Property

    Private _AmountPaid As Decimal = 0
    Public Property AmountPaid As Decimal Implements IDisbursement.AmountPaid
        Get
            Return _AmountPaid
        End Get
        Set(value As Decimal)
            _AmountPaid = value
        End Set
    End Property

    Public Overloads Overrides Property MasterGLID As Integer Implements IDisbursement.MasterGLID
        Get
            Return MyBase.MasterGLID
        End Get
        Set(value As Integer)
            MyBase.MasterGLID = value
        End Set
    End Property


    ''' <summary>
    ''' The base is FeeBaseAmount times the quantity when FeeBaseAmount is nonzero; otherwise it is
    ''' the caller's running outstanding amount. The percentage types multiply by FeePercentage; for
    ''' example, a base of 200 and a percentage of 0.1 give 20. A calculation type with no case
    ''' leaves Amount at 0. Because the result goes through Amount, any payment already recorded is
    ''' cleared.
    ''' </summary>
    Public Sub SetTempFeeBaseAmount(ByRef pFeeTempAmountOutstanding As Decimal, pFeeTempQuantity As Integer)
        Dim tFeeAmount As Decimal = 0
        Dim tFeeBaseAmount As Decimal = 0
        If Me.FeeBaseAmount <> 0 Then
            tFeeBaseAmount = Me.FeeBaseAmount * pFeeTempQuantity
        Else
            tFeeBaseAmount = pFeeTempAmountOutstanding
        End If
        Select Case Me.FeeCalculationType
            Case FeeBaseOptions.BaseFeeAmount
                tFeeAmount = tFeeBaseAmount
            Case FeeBaseOptions.BaseFeePercentCurrentOutstandingAmount
                tFeeAmount = Me.FeePercentage * tFeeBaseAmount
            Case FeeBaseOptions.BaseFeePercentEncumberedAmount
                tFeeAmount = Me.FeePercentage * tFeeBaseAmount
            Case FeeBaseOptions.BaseFeePercentTotalAmount
                tFeeAmount = Me.FeePercentage * tFeeBaseAmount
            Case FeeBaseOptions.BaseFeeAmountQtyTimes
                tFeeAmount = tFeeBaseAmount
            Case FeeBaseOptions.PercentBaseFineAmount
                tFeeAmount = tFeeBaseAmount
            Case FeeBaseOptions.PreviousFeeAmount
                tFeeAmount = tFeeBaseAmount
                ' Passed ByRef, so the caller's running total shrinks by this fee. For example,
                ' 200 outstanding with FeeBaseAmount 30 and quantity 1 leaves 170 for the next
                ' fee.
                pFeeTempAmountOutstanding += -tFeeAmount
            Case FeeBaseOptions.PercentOfSplitFines
                tFeeAmount = Me.FeePercentage * tFeeBaseAmount
        End Select
        Me.Amount = tFeeAmount
    End Sub


    ''' <summary>
    ''' Payments add up with no cap; paying more than Amount leaves a negative AmountOutstanding.
    ''' </summary>
    Public Sub Applyamount(pAmount As Decimal)
        Me.AmountPaid += pAmount
        Me.AmountOutstanding = Me.Amount - Me.AmountPaid
    End Sub

    ''' <summary>
    ''' Builds a GL detail that is linked in memory to the transaction detail and carries its bond
    ''' ID plus this row's disbursement and GL IDs. CaseFeeDisbursementID is set to -1 rather than a
    ''' row ID. The amount goes through DebitCredit, and the record is appended to the transaction's
    ''' TempGLDetails before it is returned.
    ''' </summary>
    Public Function CreateGLRecord(pAmount As Decimal, pcTransactionDetail As cTransactionDetail) As cGLDetail Implements IDisbursement.CreateGLRecord
        Dim ngld As New cGLDetail(_DB_, _GlobalClass)
        ngld.MemoryParentTDetail = pcTransactionDetail
        With ngld
            .CaseBondID = pcTransactionDetail.CaseBondID
            .FeeDisbursementID = Me.FeeDisbursementID
            .MasterGLID = Me.MasterGLID
            .CaseFeeDisbursementID = -1
            .DebitCredit(pAmount)
        End With
        pcTransactionDetail.TempGLDetails.Add(ngld)
        Return ngld
    End Function
#Region "property overrides"
    Public Overrides Property EndEffectiveDate As Date
        Get
            ' An unset end date (MinValue) reads as MaxValue, so open-ended rows stay in effect in
            ' date comparisons.
            If Me._EndEffectiveDate = DateTime.MinValue Then
                Return Date.MaxValue
            Else
                Return MyBase.EndEffectiveDate
            End If
        End Get
        Set(value As Date)
            MyBase.EndEffectiveDate = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Returns the number after "|" when ProratedFeeBaseAmount starts with "MAX" in any case; for
    ''' example, "MAX|150" gives 150. Anything else, including a malformed value, gives 0.
    ''' </summary>
    Public Function MaxPercentBaseFineAmountAddToTotal() As Decimal
        Dim ramount As Decimal = 0I
        If CStr(Me.ProratedFeeBaseAmount).Trim.ToUpper.StartsWith("MAX") Then
            Dim minmaxes() As String = CStr(Me.ProratedFeeBaseAmount).Split("|".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
            If minmaxes.Length = 2 Then Decimal.TryParse(minmaxes(1), ramount)
            Array.Resize(minmaxes, 0)
            minmaxes = Nothing
        End If
        Return ramount
    End Function


End Class
#End Region
