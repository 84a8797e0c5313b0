Imports FENRIZA.Court
Imports FENRIZA.Court.CourtFinancialFunctions
Imports System.Text
Imports System.Collections.ObjectModel
Imports ElvaRo.Conversion
Public Class cTransactionDetail
    Inherits cBaseTransactionDetail

#Region "Private Fields"
    Private _PaymentID As Integer
    Private _Fee As cFee = Nothing
    Private _CaseFee As cCaseFee = Nothing
    Private _ParentTransaction As cTransaction = Nothing
    Private _TempGLDetails As Collection(Of cGLDetail) = Nothing
    Private _TempSplitGLDetails As Collection(Of cGLDetail) = Nothing
    Private _TempOffSettingGLDetails As Collection(Of cGLDetail) = Nothing
    Private _CheckAccountMasterGLID As Integer = 0
    Private _CaseBond As cCaseBond = Nothing
    Private _RestitutionDetail As cRestitutionDetail = Nothing
    Private _memTransactionPaymentID As Integer = 0
    Public CashierDate As Date = Date.MinValue
    Public ReceiptNumber As String = String.Empty
    Public AssessmentNumber As Integer = 0
    ''' <summary>
    ''' Nothing for a Decimal is 0, so reversal totals start at zero.
    ''' </summary>
    Public ReversedAmount As Decimal = Nothing
    Private _refundInfo As cRefundInfo = Nothing
#End Region

#Region "Constructors"
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
        ' This subscribes to the Shared DoNotModify event. The handler is removed again in
        ' Dispose.
        AddHandler DoNotModifyEvent, AddressOf HandleDoNotModifyEvent
    End Sub

    Public Sub New(ByVal pcCaseFee As cCaseFee, ByVal piPaymentID As Integer, ByVal piTransactionID As Integer)
        MyBase.New(pcCaseFee._DB, pcCaseFee.GlobalClass)
        _PaymentID = piPaymentID
        LoadFromCaseFee(pcCaseFee)
        ' TransactionID is set after loading, and a different value clears any cached parent
        ' transaction.
        TransactionID = piTransactionID
        AddHandler DoNotModifyEvent, AddressOf HandleDoNotModifyEvent
    End Sub

    ''' <summary>
    ''' Marked obsolete as an error, so any direct call fails to compile.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        AddHandler DoNotModifyEvent, AddressOf HandleDoNotModifyEvent
    End Sub
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' used to indicate during GetThumbnail and LoadFromThumbnail process if this 
    ''' transactionDetail created a result of table related fees being added
    ''' </summary>
    ''' <remarks></remarks>
    Public Property IsRelatedFee As Boolean = False

    ''' <summary>
    ''' Used to capture the version betfore another user delete the casefee record. This was neccessary to void 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MemoryCaseFee As cCaseFee = Nothing

    Public Property NSFCheck As cNSFCheck
    Public Property RefundInfo As cRefundInfo
        Set(value As cRefundInfo)
            _refundInfo = value
        End Set
        Get
            Return _refundInfo
        End Get
    End Property

    Public Property MEMTransactionPaymentID As Integer
        Set(value As Integer)
            _memTransactionPaymentID = value
        End Set
        Get
            Return _memTransactionPaymentID
        End Get
    End Property

    ''' <summary>
    '''A read only collection of disbursement for either the casefee, or the fee 
    ''' if no casefee is present
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Disbursements As Collection(Of IDisbursement)
        Get
            ' The case fee's disbursements are used when a case fee is set, otherwise the fee's.
            If CaseFeeID > 0 Then
                Return CaseFee.Disbursements
            Else
                Return Fee.Disbursements
            End If
        End Get
    End Property

    ''' <summary>
    ''' !!! DOES NOT SAVE TO DB READ THIS !!!
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RestitutionDetail() As cRestitutionDetail
        Get
            ' Falls back to the case fee's restitution detail and caches it.
            If _RestitutionDetail Is Nothing Then
                If Not CaseFee Is Nothing Then
                    If Not CaseFee.RestitutionDetail Is Nothing Then
                        _RestitutionDetail = CaseFee.RestitutionDetail
                    End If
                End If
            End If
            Return _RestitutionDetail

        End Get
        Set(ByVal Value As cRestitutionDetail)
            _RestitutionDetail = Value
        End Set
    End Property

    Public Property CaseBond() As cCaseBond
        Get
            If _CaseBond Is Nothing Then
                If CaseBondID > 0 Then
                    Dim lCaseID As Integer = CIntFromObj(Me._DB.ExecuteScalar("SELECT CaseID FROM tblCaseBond WITH (NOLOCK) WHERE CaseBondID = " & CaseBondID))
                    If GlobalClass.OpenCases.Contains(lCaseID) Then
                        ' When the bond's case is open in GlobalClass.OpenCases, that case's own
                        ' bond object is returned and not cached. Edits then land on the open
                        ' case's copy, which this detail does not dispose.
                        Return DirectCast(GlobalClass.OpenCases.Item(lCaseID), cGlobal.OpenCaseInfo).CaseObject.CaseBonds.Item(CaseBondID)
                    End If
                    _CaseBond = New cCaseBond(Me._DB, Me.GlobalClass)
                    _CaseBond.Load(CaseBondID)
                End If
            End If
            Return _CaseBond
        End Get
        Set(ByVal Value As cCaseBond)
            ' A bond that is already stored is saved now, and only its ID is kept, so the getter
            ' reloads it later. An unsaved bond is held in memory with CaseBondID 0.
            _CaseBond = Nothing
            If Not Value Is Nothing Then
                If Value.CaseBondID > 0 Then
                    CaseBondID = Value.CaseBondID
                    Value.Save()
                Else
                    _CaseBond = Value
                    CaseBondID = 0
                End If
            Else
                CaseBondID = 0
            End If
        End Set
    End Property

    Public Property CheckAccountMasterGLID As Integer
        Get
            Return _CheckAccountMasterGLID

        End Get
        Set(ByVal Value As Integer)
            _CheckAccountMasterGLID = Value

        End Set
    End Property
    Public Property eEntryType() As eEntryType
        Get
            Return ConvertStringToEnumerationEntryType(Me.EntryType)
        End Get
        Set(ByVal Value As eEntryType)
            _EntryType = ConvertEnumerationEntryTypeToString(Value)

        End Set
    End Property
    'gl's are maintained in memory until detail is saved, this might go out of sync with gl detail's prop
    Public ReadOnly Property TempGLDetails As Collection(Of cGLDetail)
        Get
            ' The collection is created on first read, so it is never Nothing for callers.
            If _TempGLDetails Is Nothing Then _TempGLDetails = New Collection(Of cGLDetail)
            Return _TempGLDetails
        End Get
    End Property
    Public ReadOnly Property TempSplitGLDetails As Collection(Of cGLDetail)
        Get
            If _TempSplitGLDetails Is Nothing Then _TempSplitGLDetails = New Collection(Of cGLDetail)
            Return _TempSplitGLDetails
        End Get
    End Property
    Public ReadOnly Property TempOffSettingGLDetails As Collection(Of cGLDetail)
        Get
            If _TempOffSettingGLDetails Is Nothing Then _TempOffSettingGLDetails = New Collection(Of cGLDetail)
            Return _TempOffSettingGLDetails
        End Get
    End Property

    Public Property ParentTransaction() As cTransaction
        Get
            If _ParentTransaction Is Nothing Then
                If TransactionID > 0 Then
                    If Not ParentCollection Is Nothing Then
                        If Not ParentCollection.ParentItem Is Nothing Then
                            ' A parent found through ParentCollection is returned without being
                            ' cached. Only a transaction loaded here or assigned through the
                            ' setter is kept and disposed with this detail.
                            If TypeOf ParentCollection.ParentItem Is cTransaction Then
                                Return DirectCast(ParentCollection.ParentItem, cTransaction)
                            End If
                        End If
                    End If
                    _ParentTransaction = New cTransaction(_DB_, _GlobalClass)
                    _ParentTransaction.Load(TransactionID)
                End If
            End If
            Return _ParentTransaction
        End Get
        Set(ByVal Value As cTransaction)

            If Not Value Is Nothing Then
                TransactionID = Value.TransactionID
            Else
                TransactionID = 0
            End If
            _ParentTransaction = Value
        End Set
    End Property

    Public Property Fee() As cFee
        Get
            If _Fee Is Nothing Then
                If FeeID > 0 Then
                    _Fee = GlobalClass.Fees.Item(FeeID)

                End If
            End If
            Return _Fee
        End Get
        Set(ByVal Value As cFee)
            If Not Value Is Nothing Then
                FeeID = Value.FeeID
            Else
                FeeID = 0
            End If
            _Fee = Value
        End Set
    End Property

    Public Property CaseFee() As cCaseFee
        Get
            If _CaseFee Is Nothing Then
                If CaseFeeID > 0 Then
                    _CaseFee = New cCaseFee(Me._DB_, Me._GlobalClass)
                    _CaseFee.Load(CaseFeeID)
                    ' Only a case fee loaded by this getter is owned and disposed by this detail.
                    ' An assigned case fee belongs to whoever passed it in.
                    disposeCaseFee = True
                End If
            End If
            Return _CaseFee
        End Get
        Set(ByVal Value As cCaseFee)
            ' The previous case fee is disposed only if this detail loaded it itself.
            If Not _CaseFee Is Nothing AndAlso disposeCaseFee Then
                _CaseFee.Dispose()
                _CaseFee = Nothing
            End If

            If Not Value Is Nothing Then
                CaseFeeID = Value.CaseFeeID
            Else
                CaseFeeID = 0
            End If
            _CaseFee = Value

            disposeCaseFee = False ' we have been told what to do with this object

        End Set
    End Property
    Private disposeCaseFee As Boolean = False

    Public Property PaymentID() As Integer ' - Transactoin Payment on server 
        Get
            Return _PaymentID
        End Get
        Set(ByVal Value As Integer)
            _PaymentID = Value
        End Set
    End Property
    Public ReadOnly Property DisplayText() As String
        Get
            Dim Nm As String
            Dim Am As String
            Dim seldt As String

            ' The layout is fixed width: 35 name, 20 date and 15 amount characters, 70 in all. An
            ' amount of 12.5 shows as "12.50", right-aligned.
            Nm = Microsoft.VisualBasic.Left(Me.ParentTransaction.TransactionName & Space(35), 35)
            Am = Microsoft.VisualBasic.Right(Space(15) & Format(Me.AmountPaid, "####0.00"), 15)
            seldt = Microsoft.VisualBasic.Right(Space(20) & Me.ParentTransaction.CashierDate.ToShortDateString, 20)

            Return Nm & seldt & Am
        End Get
    End Property
    Public ReadOnly Property NetGLMovement() As Decimal
        Get
            Dim DR As Decimal = 0
            Dim CR As Decimal = 0
            Dim GLD As cGLDetail
            For Each GLD In Me.GLDetails
                If GLD.MasterGL.MasterAccount.NormalEntry = eNormalEntry.CREDIT Then
                    CR = CR + GLD.CreditAmount
                    CR = CR - GLD.DebitAmount
                End If
            Next
            Return CR

        End Get
    End Property
#End Region

#Region "Subs and Functions"

    Public Shared Event DoNotModifyEvent(ByVal ptransactionDetail As cTransactionDetail, ByVal e As EventArgs)


    ''' <summary>
    ''' adds the reversing detail to the transaction detail, 
    ''' also decreases whoever is passed as orginal payer, 
    ''' this will typically be a casefee, 
    ''' trust account or a bond
    ''' </summary>
    ''' <param name="pGLDetail"></param>
    ''' <remarks></remarks>
    Public Sub AddReversingDetail(ByVal pGLDetail As cGLDetail)
        Me.GLDetails.Add(pGLDetail)

        ' Remove money at original payment source
        Dim fd As cCaseFeeDisbursement = Nothing
        ' Only NORMAL details move paid amounts. The case fee is reduced only for credit-normal
        ' lines, while this detail's AmountPaid is reduced for every line.
        If eEntryType = eEntryType.NORMAL Then
            'we need to remove the portion paid from the casefee disbursement
            If Me.CaseFeeID > 0 Then
                If pGLDetail.MasterGL.MasterAccount.NormalEntry = eNormalEntry.CREDIT Then
                    fd = Me.CaseFee.CaseFeeDisbursements(pGLDetail.CaseFeeDisbursementID)
                    With fd
                        .AmountPaid = .AmountPaid - pGLDetail.AbsoluteAmount
                        .AmountOutstanding = fd.DisburseAmount - fd.AmountPaid

                    End With
                    With Me.CaseFee
                        .AmountPaid = .AmountPaid - pGLDetail.AbsoluteAmount
                        .AmountOutstanding = Me.CaseFee.TotalFee - Me.CaseFee.AmountPaid
                    End With
                End If
            End If
            ' For example, reversing a 20.00 line on a detail with 100.00 paid leaves AmountPaid
            ' at 80.00 and Balance at AmountOutstanding minus 80.00.
            Me.ReversedAmount = Me.ReversedAmount + pGLDetail.AbsoluteAmount
            'casefee is adjusted on save
            Me.AmountPaid = Me.AmountPaid - pGLDetail.AbsoluteAmount
            Me.Balance = Me.AmountOutstanding - Me.AmountPaid

        End If

    End Sub

    Public Sub ReverseEntries(ByVal pVoidDate As Date, ByVal pVoidByUserID As Integer, ByVal pdReversingDate As Date, Optional pPaymentPlan As cPaymentPlan = Nothing)
        Try
            ' A detail flagged DoNotModify is left untouched. No reversing lines are created and
            ' nothing is saved.
            If Me.DoNotModify Then Return

            Dim nGLD As cGLDetail = Nothing
            Dim fd As cCaseFeeDisbursement = Nothing

            Dim dNetHoldingChange As Decimal

            Dim pPaymentPlanUsed As Boolean = Not pPaymentPlan Is Nothing
            Dim HTs As New cHoldingAccountInfos(_GlobalClass, _DB_)

            For Each GLD As cGLDetail In Me.GLDetails
                ' Only GL lines posted on exactly pdReversingDate are reversed. A detail paid on
                ' several cashier dates is reversed one posting date at a time, and lines from
                ' other dates are left as they are.
                If GLD.CashierDate = pdReversingDate Then

                    dNetHoldingChange = 0

                    nGLD = New cGLDetail(Me._DB_, _GlobalClass)
                    ' AgencyCheckCreatedDate and CheckID are excluded from the copy, so the
                    ' reversing line carries no link to a check recorded on the original line.
                    GLD.CopyTo(nGLD, New String() {"AgencyCheckCreatedDate", "CheckID"})
                    With nGLD
                        ' The copy is flipped, re-dated to the void date, credited to the voiding
                        ' user and saved at once. The case fee, the GL collection and this detail
                        ' are saved only after the loop.
                        .ReverseEntries()
                        .CashierDate = pVoidDate
                        .CashierID = pVoidByUserID
                        .Save()
                    End With
                    Me.TempGLDetails.Add(nGLD)
                    If Me.eEntryType = eEntryType.NORMAL Then

                        'we need to remove the portion paid from the casefee disbursement
                        If GLD.NormalEntry = eNormalEntry.CREDIT Then 'we are processing reducing the amount paid for the reversing disb account
                            If Me.CaseFeeID > 0 Then
                                'since we are doing a reversal holding account permissions are violated on the initial payment
                                ' we need to add this to the holding ammount to maintain the correct balances
                                fd = Me.CaseFee.CaseFeeDisbursements(GLD.CaseFeeDisbursementID)
                                ' If the disbursement is not in memory, all of this case fee's
                                ' disbursements are reloaded once and the lookup is retried. If it
                                ' is still missing, the disbursement amounts stay as they are, but
                                ' the case fee totals below still change.
                                If fd Is Nothing Then
                                    Me.CaseFee.CaseFeeDisbursements.Load( _
                                        "SELECT * " & _
                                        "FROM tblCaseFeeDisbursement CFD WITH (NOLOCK) " & _
                                        "WHERE CFD.CaseFeeID = " & Me.CaseFee.CaseFeeID)
                                    fd = Me.CaseFee.CaseFeeDisbursements(GLD.CaseFeeDisbursementID)
                                End If
                                If Not fd Is Nothing Then
                                    With fd
                                        'we are giving back the amount paid
                                        .AmountPaid = .AmountPaid + nGLD.CreditAmount
                                        .AmountPaid = .AmountPaid - nGLD.DebitAmount
                                        .AmountOutstanding = fd.DisburseAmount - fd.AmountPaid
                                    End With
                                End If

                                ' Interest disbursements move InterestPaid instead of AmountPaid.
                                ' AmountOutstanding is still recomputed from TotalFee minus
                                ' AmountPaid, so reversing interest leaves AmountOutstanding
                                ' unchanged.
                                If fd IsNot Nothing AndAlso _
                                    GlobalClass.FeeDisbursements_Contains(fd.FeeDisbursementID) AndAlso _
                                    GlobalClass.FeeDisbursements_Get(fd.FeeDisbursementID).FeeCalculationType = eFeeCalcType.IsInterest Then
                                    With Me.CaseFee

                                        .InterestPaid += nGLD.CreditAmount
                                        .InterestPaid = .InterestPaid - nGLD.DebitAmount

                                    End With
                                Else
                                    With Me.CaseFee

                                        .AmountPaid += nGLD.CreditAmount
                                        .AmountPaid = .AmountPaid - nGLD.DebitAmount

                                    End With
                                End If
                                With Me.CaseFee
                                    .AmountOutstanding = .TotalFee - .AmountPaid
                                End With

                                ' A case fee that sits directly on a plan updates the caller's
                                ' plan instance when the IDs match. Otherwise a separate instance
                                ' is loaded, updated, saved and disposed, so the caller's plan
                                ' object does not see that change.
                                If Me.CaseFee.PaymentPlanID > 0 Then
                                    'Don't care about the payment plan status on a reversal - either 
                                    ' doesn't exist or has been completly erased by the generate fees functions
                                    ' if anything contining about this comment we need to discuss adding logic for 
                                    ' this case anyway.

                                    If pPaymentPlanUsed AndAlso Me.CaseFee.PaymentPlanID = pPaymentPlan.PaymentPlanID Then
                                        pPaymentPlan.ApplyPayment(nGLD.CreditAmount)
                                        pPaymentPlan.ApplyPayment(-nGLD.DebitAmount)
                                        pPaymentPlan.Save()
                                    Else
                                        Dim loadedPaymentPlan As New cPaymentPlan(_DB_, GlobalClass)
                                        loadedPaymentPlan.Load(CaseFee.PaymentPlanID)

                                        ' Because this is a credit let it update the balances of the payment plan.
                                        loadedPaymentPlan.ApplyPayment(nGLD.CreditAmount)

                                        ' Because this is a debit let it adjust the portion in the payment plan casefee record to effectively process the refund.
                                        loadedPaymentPlan.ApplyPayment(-nGLD.DebitAmount)

                                        loadedPaymentPlan.Save()
                                        loadedPaymentPlan.Dispose()
                                    End If

                                Else
                                    ' Update the payment plan through the payment plan casefee record.
                                    If pPaymentPlanUsed AndAlso Not pPaymentPlan.PaymentPlanCaseFees Is Nothing Then
                                        Dim pcpcf As cPaymentPlanCaseFee = pPaymentPlan.PaymentPlanCaseFees.FirstOrDefault(Function(x) x.CaseFeeID = Me.CaseFee.CaseFeeID)
                                        If Not pcpcf Is Nothing Then
                                            ' Apply the payment right now
                                            pPaymentPlan.ApplyPayment(nGLD.CreditAmount, Me.CaseFeeID)

                                            pPaymentPlan.ApplyPayment(-nGLD.DebitAmount, Me.CaseFeeID)
                                        End If
                                    End If

                                End If

                                If Me.CaseFee.RestitutionID > 0 Then
                                    With Me.CaseFee
                                        .RestitutionAmountPaid += nGLD.CreditAmount
                                        .RestitutionAmountPaid -= nGLD.DebitAmount
                                        .RestitutionAmountOutstanding = .RestitutionTotalFee - .RestitutionAmountPaid
                                    End With
                                End If

                                ' Holding account changes are summed in HTs per case and master GL
                                ' and written once by UpdateAmounts after the loop, not once per
                                ' line.
                                If Not fd Is Nothing AndAlso Not fd.MasterGL Is Nothing AndAlso fd.MasterGL.HoldingAccount Then
                                    Dim d As Decimal = 0
                                    d += nGLD.CreditAmount
                                    d -= nGLD.DebitAmount
                                    HTs.AddAmount(Me.CaseFee.CaseID, fd.MasterGLID, d, 0)
                                End If


                            ElseIf GlobalClass.Settings.IncludeRelatedFeesInPaymentPlan AndAlso Me.IsRelatedFee AndAlso _
                                pPaymentPlanUsed AndAlso Not MemoryCaseFee Is Nothing AndAlso _
                                    MemoryCaseFee.PaymentPlanID = pPaymentPlan.PaymentPlanID Then
                                pPaymentPlan.ApplyPayment(nGLD.CreditAmount)
                                pPaymentPlan.ApplyPayment(-nGLD.DebitAmount)


                            End If
                            Me.ReversedAmount = Me.ReversedAmount + nGLD.CreditAmount
                            Me.ReversedAmount = Me.ReversedAmount - nGLD.DebitAmount

                            Me.AmountPaid = Me.AmountPaid + nGLD.CreditAmount
                            Me.AmountPaid = Me.AmountPaid - nGLD.DebitAmount
                            Me.Balance = Me.AmountOutstanding - Me.AmountPaid

                        End If

                    Else
                        ' For a REVERSE detail only the credit amount of the reversing line
                        ' counts, and it lowers AmountPaid. Balance is not recomputed in this
                        ' branch.
                        If GLD.NormalEntry = eNormalEntry.CREDIT Then
                            Me.ReversedAmount = Me.ReversedAmount + nGLD.CreditAmount
                            Me.AmountPaid = Me.AmountPaid - nGLD.CreditAmount
                        End If

                        'Adjust holding account for holding, mgl must not be null and casefee create holidng account
                        If Me.CaseHoldingAccountID > 0 AndAlso nGLD.DisburseAmount <> 0 AndAlso Me.GlobalClass.MasterGLs(nGLD.MasterGLID).HoldingAccount Then
                            Dim d As Decimal = 0
                            d += nGLD.CreditAmount
                            d -= nGLD.DebitAmount
                            HTs.AddAmount(Me.CaseID, nGLD.MasterGLID, d, 0)
                        End If

                    End If


                End If

            Next

            HTs.UpdateAmounts()


            'once we remove this we will no longer need connection 
            ' to save changes incase of rollback
            If CaseFeeID > 0 Then
                Me.CaseFee.Save()


            End If

            Me.GLDetails.Save()
            Me.Save()

            ' Reset the disbursement functions
            If Not CaseFee Is Nothing Then CaseFee.UpdateDisbursementsPerStatuteAfterReversal()

            Return


        Catch
            ' Errors are rethrown unchanged. Reversing lines already saved in the loop are not
            ' undone here.
            Throw
        End Try
    End Sub
    Private Shared Function ConvertStringToEnumerationEntryType(ByVal psEntryType As String) As eEntryType
        'Test the string passed in to set the enumeration value or default.
        Select Case psEntryType
            Case "NORMAL"
                ConvertStringToEnumerationEntryType = eEntryType.NORMAL
            Case "REVERSE"
                ConvertStringToEnumerationEntryType = eEntryType.REVERSE
            ' Unknown strings map to NORMAL.
            Case Else
                'Default value:
                ConvertStringToEnumerationEntryType = eEntryType.NORMAL
        End Select

    End Function
    Public Shared Function ConvertEnumerationEntryTypeToString(ByVal peEntryType As eEntryType) As String
        'Test the enumeration value passed in to set the string.
        Select Case peEntryType
            Case eEntryType.NORMAL
                ConvertEnumerationEntryTypeToString = "NORMAL"
            Case eEntryType.REVERSE
                ConvertEnumerationEntryTypeToString = "REVERSE"
            ' Unknown values map to "NORMAL".
            Case Else
                'Default value:
                ConvertEnumerationEntryTypeToString = "NORMAL"
        End Select

    End Function

    Private Sub LoadFromCaseFee(ByVal pcCaseFee As cCaseFee)
        Try
            'if are going to load from the casefee then we are setting 
            'new effective pamounts equal to what was applied for paid and outstanding amounts
            Me.FeeID = pcCaseFee.FeeID
            Me.CaseFeeID = pcCaseFee.CaseFeeID
            Me.Quantity = 1
            Me.FeeBaseAmount = pcCaseFee.Fee.FeeBaseAmount

            ' TotalFee takes the case fee's AmountPaid, not its total. For a case fee of 200.00
            ' with 150.00 paid, TotalFee and AmountPaid become 150.00 and AmountOutstanding
            ' becomes 50.00.
            Me.TotalFee = pcCaseFee.AmountPaid
            Me.AmountPaid = pcCaseFee.AmountPaid
            Me.AmountOutstanding = pcCaseFee.AmountOutstanding

        Catch eX As Exception
            ' The error is wrapped with this detail's ID and the case fee's name, and the original
            ' is kept as the inner exception.
            Throw New System.ApplicationException( _
                "Error In TransactionDetail LoadFromCaseFee " & _
                "ID#" & Me.ID.ToString & _
                " could not load from case fee " & GetObjectName(pcCaseFee) & ": " & _
                eX.Message, eX)
        End Try
    End Sub

    'Called only from CreateGLEntries and loop twice or is
    ' for each open transaction detail therefore account for hold amount ----- 1st time
    Private Sub CreateGLEntriesFee()
        Dim dBaseFeeAmount As Decimal
        Try
            ' Saved before the GL lines are built; each line copies TransactionDetailID below.
            Me.Save()

            'BUG FIX: NO NEED TO RECREATE EXISTING RECORDS
            '--------------------------------------------
            If Me.GLDetails.Count > 0 Then
                Return
            End If
            '--------------------------------------------

            'We are adding glDetail records that have no ID's
            dBaseFeeAmount = FeeBaseAmount
            ' A zero FeeBaseAmount is replaced by TotalFee, and this change stays on the detail.
            ' dBaseFeeAmount keeps the earlier value.
            If FeeBaseAmount = 0 Then
                FeeBaseAmount = TotalFee
            End If

            ' Get the holding account id
            Dim hid As Integer = 0
            ' The holding account's master GL is passed to the fee calculation so that
            ' disbursements can be routed to it.
            If Me.CaseHoldingAccountID > 0 Then
                Dim ha As New cCaseHoldingAccount(GlobalClass.Database, GlobalClass)
                ha.Load(Me.CaseHoldingAccountID)
                hid = ha.MasterGLID
                ha.Dispose()
                ha = Nothing
            End If

            Dim FC As New cFeeCalc(TotalFee, Fee, Nothing, Nothing, Nothing, New List(Of FENRIZABaseClassItem), hid)
            'reCalculate the amount
            FC.CalculateDisburseAmounts()
            Dim fcd As cFeeCalcDisb = Nothing
            Dim GL As cGLDetail = Nothing

            For Each key As String In FC.Disbursements.Keys
                fcd = FC.Disbursements(key)
                GL = New cGLDetail(_DB_, GlobalClass)
                With GL
                    .MemoryParentTDetail = Me
                    .FeeDisbursementID = fcd.FeeDisb.FeeDisbursementID
                    .MasterGLID = fcd.FeeDisb.MasterGLID

                    .DisburseAmount = fcd.DisburseAmount
                    .DebitCredit(.DisburseAmount)

                    .TransactionDetailID = Me.TransactionDetailID
                    ' -1 marks a plain fee line that has no case fee disbursement.
                    .CaseFeeDisbursementID = -1
                    .ParentCollection = Me.GLDetails
                    .CaseBondID = CaseBondID
                End With

                Me.TempGLDetails.Add(GL)
            Next
            FC.Dispose()
            fcd = Nothing
            GL = Nothing

            ' GLDetails is empty at this point, so TotalFee is the sum of the new temp lines. For
            ' example, 30.00 + 20.00 = 50.00, and AmountOutstanding becomes 50.00 minus
            ' AmountPaid.
            Me.SetTotalFee()
            Me.SetAmountOutstanding()

        Catch eX As Exception
            Throw
        End Try
    End Sub
    'Called only from CreateGLEntries and loop twice or is
    ' for each open transaction detail therefore account for hold amount ----- both times
    Private Sub CreateGLEntriesCaseFee()
        Dim fd As cCaseFeeDisbursement = Nothing
        Dim GL As cGLDetail = Nothing

        Try
            Dim FC As cFeeCalc
            Me.Save()

            'make sure casefee has disbursement if the casefee exists
            If Me.CaseFee.CaseFeeDisbursements.Count = 0 Then Me.CaseFee.CreateDisbursements()

            If Me.CaseFee Is Nothing OrElse Me.CaseFee.ParentCaseFees Is Nothing Then Exit Sub

            'If casefee and the txd amounts are equal
            If Me.TransactionDetailFeeDisbursements.Count > 0 Then

                'If us specific disbursements then we will use the case fee disbursements to build
                ' the txd gl and not calculate the amounts
                For Each TD As cTransactionDetailFeeDisbursement In Me.TransactionDetailFeeDisbursements

                    ' Specific disbursements are matched by FeeDisbursementID. Each amount comes
                    ' from the transaction detail disbursement, not from a calculation.
                    fd = (From c As cCaseFeeDisbursement In Me.CaseFee.CaseFeeDisbursements Where c.FeeDisbursementID = TD.FeeDisbursementID).FirstOrDefault
                    If Not fd Is Nothing Then

                        GL = New cGLDetail(Me.GlobalClass.Database, GlobalClass)
                        With GL
                            .MemoryParentTDetail = Me
                            .FeeDisbursementID = fd.FeeDisbursementID
                            .MasterGLID = DirectCast(fd.MasterGL, cMasterGL).ID
                            .DisburseAmount = TD.Amount
                            .DebitCredit(.DisburseAmount)

                            .TransactionDetailID = Me.TransactionDetailID
                            .CaseFeeDisbursementID = fd.CaseFeeDisbursementID
                            .ParentCollection = Me.GLDetails
                            .CaseBondID = CaseBondID


                        End With
                        Me.TempGLDetails.Add(GL)
                    End If
                Next
                fd = Nothing
                GL = Nothing


            Else
                ' Without specific disbursements the amounts are calculated from TotalFee using
                ' the case fee, charge, case and based-on items.
                FC = New cFeeCalc(TotalFee, Me.CaseFee.Fee, _
                    Me.CaseFee, Me.CaseFee.CaseCharge, Me.CaseFee.ParentCaseFees.ParentCase, _
                    Me.CaseFee.FeeBasedOnItems)

                FC.CalculateDisburseAmounts()
                Dim fcd As cFeeCalcDisb = Nothing


                For Each key As String In FC.Disbursements.Keys
                    fcd = FC.Disbursements(key)

                    GL = New cGLDetail(_DB_, GlobalClass)
                    With GL
                        .MemoryParentTDetail = Me
                        .FeeDisbursementID = fcd.FeeDisb.FeeDisbursementID
                        .MasterGLID = fcd.FeeDisb.MasterGLID
                        .DisburseAmount = fcd.CalculatedAmount
                        .DebitCredit(.DisburseAmount)
                        .TransactionDetailID = Me.TransactionDetailID
                        .CaseFeeDisbursementID = fcd.CaseFeeDisbursementID
                        .ParentCollection = Me.GLDetails
                        .CaseBondID = CaseBondID
                    End With
                    Me.TempGLDetails.Add(GL)

                Next
                FC.Dispose()
                fcd = Nothing
                GL = Nothing
            End If

        Catch eX As Exception

            Throw
        End Try
    End Sub

    Public Sub CreateGLEntries()
        If Me.FeeID > 0 Then
            Me.Save()
            ' The case fee path is used only when the case fee is for the same fee. Otherwise the
            ' fee's own disbursements are calculated. With FeeID 0 or less nothing is created.
            If Me.CaseFeeID > 0 AndAlso Me.CaseFee.FeeID = Me.FeeID Then

                CreateGLEntriesCaseFee()
            Else

                CreateGLEntriesFee()

            End If


        End If

    End Sub


    Public Sub SetTotalFee()
        Dim dTotalFee As Decimal = 0
        ' Saved GL details are summed when any exist, otherwise the temp lines. The two sets are
        ' never added together.
        If Me.GLDetails.Count > 0 Then

            For Each GD As cGLDetail In Me.GLDetails
                dTotalFee = dTotalFee + GD.DisburseAmount

            Next
        Else
            'This Else is neccessary to to set amoutns for disbursments added after creation
            'of the casefee or fees during payments for a fee that has no payment for example a
            'additional 3rd party fee
            Dim GD As cGLDetail
            For Each GD In TempGLDetails
                dTotalFee = dTotalFee + GD.DisburseAmount
            Next
        End If

        Me.TotalFee = dTotalFee


    End Sub

    Public Sub SetAmountOutstanding()

        Me.AmountOutstanding = Me.TotalFee - Me.AmountPaid
    End Sub

    ''' <summary>
    ''' Used during the transaciton process specifically disctribution method changes 
    ''' When using case fees on manual distribution this method is sent in to 
    ''' propagate the amount back into the casefee object
    ''' </summary>
    ''' <param name="pAmount"></param>
    ''' <param name="piTableID"></param>
    ''' <remarks></remarks>
    Public Sub ApplyAmount(ByVal pAmount As Decimal, ByVal piTableID As Integer)
        If CaseFeeID > 0 Then
            Me.CaseFee.ApplyAmount(pAmount, piTableID)
        Else
            Me.Fee.FeeDisbursements.Item(piTableID).Applyamount(pAmount)
        End If

    End Sub

    ''' <summary>
    ''' Two balancing lines are written. For 40.00 the source gets credit 40.00 with DisburseAmount
    ''' -40.00, and the destination gets debit 40.00 with DisburseAmount 40.00, so the disbursed
    ''' amounts net to zero.
    ''' </summary>
    Public Sub AddTransfer( _
        ByVal piSourceMasterGLID As Integer, _
        ByVal piDestinationMasterGLID As Integer, _
        ByVal pAmount As Decimal)
        Dim gl As New cGLDetail(_DB_, _GlobalClass)
        With gl
            .TransactionDetailID = Me.TransactionDetailID
            ' -1 marks a line tied to no fee disbursement, case fee disbursement or payment.
            .FeeDisbursementID = -1
            .CaseFeeDisbursementID = -1
            .MasterGLID = piSourceMasterGLID
            .CaseBondID = CaseBondID

            .DisburseAmount = -pAmount
            .DebitAmount = 0
            .CreditAmount = pAmount

            .TransactionPaymentID = -1

        End With
        Me.TempGLDetails.Add(gl)
        Dim gl2 As cGLDetail
        gl2 = New cGLDetail(_DB_, _GlobalClass)

        With gl2
            .TransactionDetailID = Me.TransactionDetailID
            .FeeDisbursementID = -1
            .CaseFeeDisbursementID = -1
            .MasterGLID = piDestinationMasterGLID

            .CaseBondID = CaseBondID


            .DisburseAmount = pAmount
            .DebitAmount = pAmount
            .CreditAmount = 0

            .TransactionPaymentID = -1


        End With
        Me.TempGLDetails.Add(gl2)

    End Sub

    Public Sub LoadFromFeeThumbnail(ByVal pcFeeThumb As cFeeThumbnail)
        ' In some cases the disbursement GL's where not creditting the payment plan casefee
        ' this was due to another condition where the 'tempgl's where essentially created twice when the 
        ' CreateGLEntries call is made during the Continue action on the payment dialog.
        ' This is no longer an issue however, because the call that created the gl's in this function is no 
        ' longer being made when the sumantaneous save and continue takes place. It's been move to the 
        ' one call being made in the RecordTransaction where it was first found.

        'if we have a case fee, we want to use it to load or effective amounts
        Me.Quantity = pcFeeThumb.Quantity
        Me.DoNotModify = pcFeeThumb.DoNotModify

        ' Case fee lines take effective amounts from the thumbnail. FeeBaseAmount receives the
        ' thumbnail's TotalFee, and Quantity is forced to 1, replacing the value set above.
        If pcFeeThumb.CaseFeeID > 0 Then
            Me.TotalFee = pcFeeThumb.EffectiveTotalFee
            Me.FeeBaseAmount = pcFeeThumb.TotalFee
            Me.Quantity = 1
            Me.PreviousPaid = pcFeeThumb.EffectivePreviousPaid
            'Load pcFeeThumb.InterestOutstanding to the InterestDue variable
            Me.InterestDue = pcFeeThumb.InterestOutstanding
            Me.AmountOutstanding = pcFeeThumb.EffectiveAmountOutstanding
            Me.AmountPaid = pcFeeThumb.AmountApplied
            Me.Balance = pcFeeThumb.Balance
            Me.AllocationAmount = pcFeeThumb.AllocationAmount
        Else

            Me.FeeBaseAmount = pcFeeThumb.FeeBaseAmount
            Me.Quantity = pcFeeThumb.Quantity
            ' For a plain fee the total is quantity times base, for example 3 × 25.00 = 75.00.
            ' Nothing has been paid before, so the outstanding amount equals the total.
            Me.TotalFee = Me.Quantity * Me.FeeBaseAmount
            Me.PreviousPaid = 0
            Me.AmountOutstanding = Me.TotalFee
            Me.AmountPaid = pcFeeThumb.AmountApplied
            Me.Balance = pcFeeThumb.Balance
            Me.AllocationAmount = pcFeeThumb.AllocationAmount
        End If
        Me.NSFCheck = pcFeeThumb.NSFCheck
        Me.FeeID = pcFeeThumb.FeeID
        Me.CaseID = pcFeeThumb.CaseID
        ' Both the property and the backing field receive the case ID.
        Me._CaseID = pcFeeThumb.CaseID
        Me.CaseFeeID = pcFeeThumb.CaseFeeID
        ' The CaseFee setter runs after CaseFeeID is assigned and sets CaseFeeID again from the
        ' object. If the thumbnail carries no case fee object, CaseFeeID ends up 0 even when the
        ' thumbnail's CaseFeeID was positive. Because the setter clears disposeCaseFee, this
        ' detail never disposes the thumbnail's case fee.
        Me.CaseFee = pcFeeThumb.CaseFee
        Me.CaseBondID = pcFeeThumb.CaseBondID  'Fee payments were always unapplied btw
        Me.WaivedRelatedFees = pcFeeThumb.WaivedFeesString
        Me.eEntryType = eEntryType.NORMAL
        'Moved this outside the bound of the if statement to make sure that the 
        'restition ID is set all the time
        Me.RestitutionDetail = pcFeeThumb.RestitutionDetail
        Me.RefundInfo = pcFeeThumb.RefundInfo()
        Me.EscrowAccountID = pcFeeThumb.EscrowAccountID
        ' The CaseBond setter saves a stored bond. An unsaved bond resets CaseBondID to 0,
        ' replacing the ID assigned from the thumbnail.
        Me.CaseBond = pcFeeThumb.Casebond

        ' The delegate lets the thumbnail receive this detail's ID later through
        ' UpdateIDOnCorrespindingFeeThumb.
        Me.SetFeeThumbTransactionDetailIDDelegate(New SetTransactionDetailID(AddressOf pcFeeThumb.SetTransactionDetailID))

        'Initialize all the cGLDetails... This is where the GL Details are constructed
        Dim DGL As cGLDetail = Nothing
        Dim OGL As cGLDetail = Nothing
        Dim tfgl As cGLDetail = Nothing
        Dim tfrm As cGLDetail = Nothing

        For Each FDT As cFeeDisbursementThumbnail In pcFeeThumb.Disbursements
            ' Disbursements without a master GL produce no GL lines.
            If FDT.MasterGLID <= 0 Then Continue For

            For Each DP As cDisbursementPayment In FDT.Payments

                ' Each disbursement payment yields a line plus its offset.
                DGL = New cGLDetail(_DB_, _GlobalClass)

                'Do most everything for the cGLDetails in the LoadFromFeeDisbursementThumbAndDisbursementPayment
                DGL.LoadFromFeeDisbursementThumbAndDisbursementPayment(FDT, DP)

                Me.TempGLDetails.Add(DGL)
                OGL = DGL.CreateOffset()
                Me.TempGLDetails.Add(OGL)

                ' With a transfer account the original line and its offset are each reversed, and
                ' a transfer line and its offset are added. That makes six GL lines per payment
                ' instead of two.
                If Not DGL.FeeDisbursement Is Nothing AndAlso DGL.FeeDisbursement.TransferMasterGLID > 0 Then

                    tfrm = New cGLDetail(_DB_, GlobalClass)
                    DGL.CopyTo(tfrm)
                    tfrm.ReverseEntries()
                    Me.TempGLDetails.Add(tfrm)

                    tfrm = New cGLDetail(_DB_, GlobalClass)
                    OGL.CopyTo(tfrm)
                    tfrm.ReverseEntries()
                    Me.TempGLDetails.Add(tfrm)

                    tfgl = DGL.CreateTransferGL()
                    Me.TempGLDetails.Add(tfgl)
                    Me.TempGLDetails.Add(tfgl.CreateOffset())

                End If


            Next
        Next
        DGL = Nothing
        OGL = Nothing
        tfrm = Nothing
        tfgl = Nothing

    End Sub

    'Only called for reversals
    Public Sub LoadFromPayment(ByVal pcPayment As cPayment)
        Dim fct As cFeeThumbnail = Nothing

        ' Every amount is the payment's AmountUsed, and Balance is 0, so the reversal covers
        ' exactly what the payment applied.
        Me.TotalFee = pcPayment.AmountUsed
        Me.PreviousPaid = 0
        Me.AmountOutstanding = pcPayment.AmountUsed
        Me.AmountPaid = pcPayment.AmountUsed
        Me.Balance = 0

        'do feeid bond section first to affect casefee section
        Me.CaseHoldingAccountID = pcPayment.CaseHoldingAccountID
        Me.TransactionPaymentID = pcPayment.PaymentID
        If pcPayment.CaseBondID > 0 Then
            ' A bond refund that names a fee rebonds against that fee. Otherwise the bond's
            ' PayBondFeeID is used, loading the bond when the payment has no bond object.
            If pcPayment.OptionalCaseBondReverseDetailFeeID > 0 Then
                'A refund has been made on a bond and and rebond must take place at the original location
                Me.FeeID = pcPayment.OptionalCaseBondReverseDetailFeeID
            Else
                'load a cCase Bond to get the feeID
                If Not pcPayment.CaseBond Is Nothing Then
                    Me.FeeID = pcPayment.CaseBond.PayBondFeeID
                Else
                    Dim cb As New cCaseBond(_DB_, GlobalClass)
                    cb.Load(pcPayment.CaseBondID)
                    Me.FeeID = cb.PayBondFeeID
                    cb.Dispose()
                End If
            End If
        ElseIf pcPayment.EscrowAccountID > 0 Then
            'We don't need to check for optional revese feeID here, such a feature is not supported because 
            'now the Disb account is always the same and unless we allow an escrow to be established for the opposite name 
            ' it will always be 
            Dim DepositSpecialUse As Int16 = CInt16FromObj(GlobalClass.Lookups.GetCodeFromDescription("ESCROWDEPOSIT", "SpecialUseCode"))
            ' The escrow fee is the active NONCASE fee with the ESCROWDEPOSIT special use code. If
            ' none is found, FeeID keeps its earlier value.
            Dim EscrowFee = GlobalClass.CourtTypes.GetByCourtType("NONCASE").CourtTypeFees.GetByActiveSpecialUseCode(True, DepositSpecialUse)
            If Not EscrowFee Is Nothing Then
                Me.FeeID = EscrowFee.FeeID
            End If
            EscrowFee = Nothing
            Me.EscrowAccountID = pcPayment.EscrowAccountID
        End If

        If Not pcPayment.CaseFee Is Nothing Then
            Me.CaseFeeID = pcPayment.CaseFee.ID
        Else
            ' -1 marks a payment without a case fee.
            Me.CaseFeeID = -1
        End If
        Me.CaseBondID = pcPayment.CaseBondID
        If CaseBondID > 0 AndAlso Not pcPayment.CaseBond Is Nothing Then Me.CaseBond = pcPayment.CaseBond

        Me.Quantity = 1
        Me.FeeBaseAmount = pcPayment.AmountUsed
        Me.eEntryType = eEntryType.REVERSE

        Dim GL As cGLDetail = Nothing

        ' The fee comes from the shared GlobalClass.Fees cache. Its temp values are reset before
        ' and after building the thumbnail, so no other user of the fee sees this payment's
        ' amounts.
        If pcPayment.SpecificDisbursements Is Nothing OrElse pcPayment.SpecificDisbursements.Count = 0 Then
            Me.Fee.ResetTemps()
            Me.Fee.TempQuantity = 1
            Me.Fee.TempFeeBaseAmount = Me.FeeBaseAmount
            Me.Fee.ReCalculateTemps(0)
            fct = New cFeeThumbnail(Me.Fee)
            Me.Fee.ResetTemps()
        Else
            fct = New cFeeThumbnail(pcPayment.CaseFee, pcPayment.SpecificDisbursements)
        End If

        For Each FDT As cFeeDisbursementThumbnail In fct.Disbursements
            GL = New cGLDetail(_DB_, _GlobalClass)
            GL.LoadFromFeeDisbursementThumbAndPayment(FDT, pcPayment)
            Me.TempGLDetails.Add(GL)

            'Create offset transaction
            Me.TempGLDetails.Add(GL.CreateOffset(eEntryType.REVERSE))
        Next

    End Sub

    Public Function PortionsPaidWithBondByDate(ByVal pCashierDate As Date) As SortedDictionary(Of Integer, Decimal)
        Try
            ' With no cashier date there is nothing to match, and Nothing is returned.
            If pCashierDate = Date.MinValue Then Return Nothing
            Dim txp As cTransactionPayment = Nothing
            Dim PortionsPaidWithBond_byDate As New SortedDictionary(Of Integer, Decimal)
            Dim PositiveAmountPaid As Decimal = 0
            Dim key As Integer = 0



            For Each gd As cGLDetail In Me.GLDetails
                ' A window of two seconds either side of pCashierDate is used, so lines saved
                ' moments apart in one cashiering are grouped together.
                If gd.CashierDate >= DateAdd(DateInterval.Second, -2, pCashierDate) AndAlso _
                    gd.CashierDate <= DateAdd(DateInterval.Second, 2, pCashierDate) Then

                    If gd.NormalEntry = eNormalEntry.CREDIT Then
                        Dim bOpenedObject As Boolean = False
                        If Not Me.ParentTransaction Is Nothing Then
                            txp = Me.ParentTransaction.TransactionPayments(gd.TransactionPaymentID)
                        Else
                            txp = New cTransactionPayment(_DB_, GlobalClass)
                            txp.Load(gd.TransactionPaymentID)
                            bOpenedObject = True
                        End If
                        PositiveAmountPaid += gd.CreditAmount
                        PositiveAmountPaid -= gd.DebitAmount
                        ' Bond payments are keyed by CaseBondID and all other payment types by -1.
                        ' For example, credit lines of 10.00 and 5.00 paid from bond 7 give {7:
                        ' 15.00}.
                        If txp.PaymentTypeID = GlobalClass.PaymentTypes.GetByPaymentType("BOND").PaymentTypeID Then
                            key = txp.CaseBondID
                        Else
                            key = -1
                        End If

                        If Not PortionsPaidWithBond_byDate.ContainsKey(key) Then
                            PortionsPaidWithBond_byDate.Add(key, PositiveAmountPaid)
                        Else
                            PortionsPaidWithBond_byDate(key) += PositiveAmountPaid
                        End If

                        ' Only a payment loaded here is disposed. One taken from the parent
                        ' transaction stays with it.
                        If bOpenedObject Then txp.Dispose()
                        txp = Nothing
                        PositiveAmountPaid = 0
                    End If

                End If

            Next


            Return PortionsPaidWithBond_byDate

        Catch
            Throw
        End Try
    End Function

    Public Function MaxCashierDate() As Date

        Dim MaxCaDate As Date = Date.MinValue

        For Each gd As cGLDetail In Me.GLDetails
            If gd.CashierDate >= MaxCaDate Then
                MaxCaDate = gd.CashierDate
            End If
        Next

        ' Returns Date.MinValue when there are no GL details.
        Return MaxCaDate

    End Function


#End Region


#Region "Overrides"


    Public Overrides Property FeeID() As Integer
        Get
            Return MyBase.FeeID
        End Get
        Set(ByVal Value As Integer)
            ' Changing the ID drops the cached object, so the next read loads the matching one.
            If Not MyBase.FeeID = Value Then
                _Fee = Nothing
            End If
            MyBase.FeeID = Value
        End Set
    End Property

    Public Overrides Property CaseFeeID() As Integer
        Get
            Return MyBase.CaseFeeID
        End Get
        Set(ByVal Value As Integer)
            If Not MyBase.CaseFeeID = Value Then
                ' Changing the ID drops the cached case fee, so the next read loads the new one.
                _CaseFee = Nothing
            End If
            MyBase.CaseFeeID = Value
        End Set
    End Property

    Public Overrides Property TransactionID() As Integer
        Get
            Return MyBase.TransactionID
        End Get
        Set(ByVal Value As Integer)
            If Not MyBase.TransactionID = Value Then
                ' Changing the ID drops the cached parent transaction.
                _ParentTransaction = Nothing
            End If
            MyBase.TransactionID = Value
        End Set
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If IsDisposed Then Return

        If Not _CaseBond Is Nothing Then _CaseBond.Dispose()
        _CaseBond = Nothing

        If Not _TempGLDetails Is Nothing Then
            For Each gld In Me.TempGLDetails
                gld.Dispose()
            Next
            _TempGLDetails.Clear()
        End If
        _TempGLDetails = Nothing

        If Not Me.TempOffSettingGLDetails Is Nothing Then
            For Each gld In Me.TempOffSettingGLDetails
                gld.Dispose()
            Next
            _TempOffSettingGLDetails.Clear()
        End If
        _TempOffSettingGLDetails = Nothing

        _TempSplitGLDetails = Nothing
        _NSFCheck = Nothing

        ' The case fee is disposed only when this detail loaded it.
        If Not _CaseFee Is Nothing AndAlso disposeCaseFee Then _CaseFee.Dispose()
        _CaseFee = Nothing
        _Fee = Nothing

        If Not _ParentTransaction Is Nothing Then _ParentTransaction.Dispose()
        _ParentTransaction = Nothing

        _setTransactionDetailIDIncFeeThumbnail = Nothing

        _RestitutionDetail = Nothing

        ' The event is Shared, so the handler must be removed or this instance stays reachable
        ' from the static event.
        RemoveHandler DoNotModifyEvent, AddressOf HandleDoNotModifyEvent

        MyBase.Dispose(disposing)
    End Sub
    Public Overrides Function Revert() As Integer

        Dim i As Integer = 0
        'Revert cCasebond if it exists
        If Not CaseBond Is Nothing Then
            ' The CaseBond getter may load the bond from the database before it is reverted.
            i += CaseBond.Revert
        End If

        If Not RestitutionDetail Is Nothing Then
            i += RestitutionDetail.Revert
        End If

        i += MyBase.Revert()

        Return i

    End Function



#End Region

    ''' <summary>
    ''' finds a offset GLDetail, this function can only be used when partiall applying an amount that involves a bond 
    ''' </summary>
    ''' <param name="pcGLDetail"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTempOffsetGLDetail(ByVal pcGLDetail As cGLDetail) As cGLDetail
        ' Returns the first temp offset line on the master GL's offset account. Nothing is
        ' returned when the line has no master GL or no offset account.
        If pcGLDetail.MasterGLID > 0 Then
            If pcGLDetail.MasterGL.OffsetMasterGLID > 0 Then
                For Each gl As cGLDetail In TempOffSettingGLDetails
                    If gl.MasterGLID = pcGLDetail.MasterGL.OffsetMasterGLID Then Return gl
                Next
            End If
        End If
        Return Nothing
    End Function


#Region "Public Events"
    ''' <summary>
    ''' tracks all changes to do not modify status accorss all transactionDetail class instances
    ''' </summary>
    ''' <param name="pTransactionDetail"></param>
    ''' <remarks></remarks>
    Public Sub RaiseTheDonNotModifyEvent(ByVal pTransactionDetail As cTransactionDetail)
        RaiseEvent DoNotModifyEvent(pTransactionDetail, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Handles All donotModify change evenuts within the system  If we have one transactionDetail that has been modifed with donotModify = True
    ''' we modify all other instances of the same transcationDetail currently oppen at the same time 
    ''' </summary>
    ''' <param name="ptd"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub HandleDoNotModifyEvent(ByVal ptd As cTransactionDetail, ByVal e As EventArgs)
        ' Every live instance receives the event. Only an instance with the same ID copies the
        ' flag.
        If Not ptd Is Nothing AndAlso _
            ptd.ID = Me.ID Then
            Me.DoNotModify = ptd.DoNotModify
        End If
    End Sub

    Public Sub SetFeeThumbTransactionDetailIDDelegate(pdel As SetTransactionDetailID)
        _setTransactionDetailIDIncFeeThumbnail = pdel
    End Sub

    Private _setTransactionDetailIDIncFeeThumbnail As SetTransactionDetailID = Nothing


    Public Sub UpdateIDOnCorrespindingFeeThumb()
        If _setTransactionDetailIDIncFeeThumbnail IsNot Nothing Then
            Me._setTransactionDetailIDIncFeeThumbnail(Me.ID)
        End If
    End Sub
#End Region


#Region "Public Shared Functions"

    Public Shared Function GetTDetailIDFromCaseFeeIDandAmount(ByVal pCaseFeeID As Integer, ByVal pAmount As Decimal) As Integer
        ' A case fee ID of 0 or less returns 0 without querying. The amount must equal AmountPaid
        ' exactly.
        If pCaseFeeID <= 0 Then Return 0
        Dim piID As Integer = 0
        Dim sSQL As String = "SELECT TransactionDetailID FROM tblTransactionDetail WITH (NOLOCK) WHERE CaseFeeID = " & pCaseFeeID.ToString & " AND AmountPaid = " & pAmount.ToString
        'This is ok becaue transactions are not transactional incarnations
        ' this means that nothing is ever rolled back in a way that results is casefeeID's not existing.
        piID = CIntFromObj(DataBaseShared.ExecuteScalar(sSQL))
        Return piID
    End Function
    ''' <summary>
    ''' This method aims to retrive a cCheck record by passing in a transaction detail created by creating a check.
    ''' it won't fetch lines in a tx that where not a part of the same csh.
    ''' </summary>
    ''' <param name="ptd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CheckRecordThatContainsCheckDetailCreatedByTransactionDetail(ByVal ptd As cTransactionDetail) As cCheck
        If ptd Is Nothing Then
            Return Nothing
        ElseIf ptd.ID <= 0 Then
            Return Nothing
        Else

            Dim SQL As New StringBuilder
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  c.*")
            SQL.AppendLine("FROM tblCheck c WITH (NOLOCK)")
            SQL.AppendLine("  INNER JOIN tblCheckDetail cd WITH (NOLOCK)")
            SQL.AppendLine("    ON c.CheckID = cd.CheckID ")
            SQL.AppendLine("  INNER JOIN tblTransaction t WITH (NOLOCK)  ")
            SQL.AppendLine("    ON cd.OriginatingTransactionID = t.TransactionID")
            SQL.AppendLine("  INNER JOIN tblTransactionDetail td  WITH (NOLOCK)")
            SQL.AppendLine("    ON t.TransactionID = td.TransactionID")
            SQL.AppendLine("  INNER JOIN tblGLDetail gl WITH (NOLOCK) ")
            SQL.AppendLine("    ON td.TransactionDetailID = gl.TransactionDetailID ")
            SQL.AppendLine("  INNER JOIN tblMasterGL mgl WITH (NOLOCK) ")
            SQL.AppendLine("    ON gl.MasterGLID = mgl.MasterGLID")
            SQL.AppendLine("  INNER JOIN tblMasterAccount ma WITH (NOLOCK) ")
            SQL.AppendLine("    ON mgl.MasterAccountID = ma.MasterAccountID AND ma.AccountType IN ('R','L','X')")
            SQL.AppendLine("  INNER JOIN tblTransactionPayment tp WITH (NOLOCK) ")
            SQL.AppendLine("    ON gl.TransactionPaymentID =  tp.TransactionPaymentID")
            SQL.AppendLine("  INNER JOIN tblPaymentType pt WITH (NOLOCK) ")
            SQL.AppendLine("    ON tp.PaymentTypeID = pt.PaymentTypeID")
            SQL.AppendLine("  INNER JOIN tblFee f WITH (NOLOCK)")
            SQL.AppendLine("    ON td.FeeID = f.FeeID")
            SQL.AppendLine("  INNER JOIN tblFeeDisbursement fd WITH (NOLOCK)")
            SQL.AppendLine("    ON f.FeeID = fd.FeeID AND gl.FeeDisbursementID = fd.FeeDisbursementID AND mgl.MasterGLID = fd.MasterGLID")
            SQL.AppendLine("WHERE")
            SQL.AppendLine("    td.TransactionDetailID = {0}")
            SQL.AppendLine("  AND")
            ' Only credit lines on R, L or X accounts whose fee disbursement and master GL match
            ' the detail's fee are considered.
            SQL.AppendLine("    gl.CreditAmount > 0 ")


            ' A new check object is returned, and the caller owns it.
            Dim ck As New cCheck(DataBaseShared, GlobalsShared)
            ck.Load(String.Format(SQL.ToString, ptd.ID))
            Return ck
        End If
    End Function


#End Region

    Private Sub cTransactionDetail_Disposed(sender As Object, e As System.EventArgs) Handles MyBase.Disposed
        Me.MemoryCaseFee = Nothing
    End Sub

End Class
