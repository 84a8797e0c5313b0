Imports System.ComponentModel
Imports FENRIZA.Framework

<Description("Stores information regarding cases and monetary amounts that are in holding status. - Collection of cCaseHoldingAccount objects for tblCaseHoldingAccount Table")> _
Public Class cCaseHoldingAccounts
    Inherits cBaseCaseHoldingAccounts

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

End Class

<Description("Stores information regarding cases and monetary amounts that are in holding status. - Individual Row Class for the tblCaseHoldingAccount Table")> _
Public Class cCaseHoldingAccount
    Inherits cBaseCaseHoldingAccount
    Public Property DisbursementsToDrawFrom As List(Of cCaseFeeDisbursement) = Nothing
    Public Property CaseNumber As String = String.Empty
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub
    ''' <summary>
    ''' Money still free to pay out. For example, TotalAmount 500 with 120 in pending checks gives
    ''' 380. It goes negative if pending checks exceed the total.
    ''' </summary>
    Public ReadOnly Property AmountAvailable As Decimal
        Get
            Return Me.TotalAmount - Me.AmountInPendingChecks
        End Get
    End Property
    Public Property AmountToUse As Decimal = 0
    ''' <summary>
    ''' Builds a transaction that pays detailAmount out of this holding account for one check
    ''' detail. The header is saved first, then fee details and a payment are added, then it is
    ''' saved and finalised as PENDINGCHECK.
    ''' </summary>
    Public Function CreateCheckTransaction(ByVal c As cCheck, ByVal cd As cCheckDetail, ByVal feeToDrawFrom As cFee, ByVal checkAccount As cCheckAccount, ByVal detailAmount As Decimal) As cTransaction
        Dim t As New cTransaction(_DB_, Me.GlobalClass)
        With t
            .AgentID = 0
            .EscrowAccountID = 0
            .TransactionName = c.CheckName
            .Address1 = c.Address1
            .Address2 = c.Address2
            .City = c.City
            .State = c.State
            .Zip = c.Zip
            .OBOCasePartyID = 0
            .RefundAmount = 0
            ' The check detail ID in the comment ties this transaction back to the check line it
            ' pays.
            .Comment = String.Format("Transaction for checkdetail {0}", cd.ID)
            .Save()
        End With
        'Add Holding account drawdown fee paid from appropriate fee (do not go negative),
        t.AddFeeDetail(feeToDrawFrom, 1, detailAmount, eEntryType.NORMAL)

        'Add payment with fee paid to.
        Dim tp As cTransactionPayment = t.TransactionPayments.CreateNew
        With tp
            ' The payment type is matched by the name "holdaccount", compared lower-cased and
            ' trimmed, so case and surrounding spaces in the stored name don't matter.
            .PaymentTypeID = (From x As cPaymentType In Me.GlobalClass.PaymentTypes Where x.PaymentType.ToLower.Trim = "holdaccount").FirstOrDefault.PaymentTypeID
            .PaymentAmountTendered = detailAmount
            .PaymentAmount = detailAmount
            .RestitutionID = -1
            .MasterGLID = -1
        End With

        'Add fee to pay check payment to MasterGL
        t.AddFeeDetail(Me.GlobalClass.Fees(checkAccount.FeeID), 1, detailAmount, eEntryType.NORMAL)
        'Add Trust Liability fee paired with MasterGL
        t.AddFeeDetail(Me.GlobalClass.Fees(checkAccount.FeeID), 1, detailAmount, eEntryType.REVERSE)
        t.Save()
        ' Final save in PENDINGCHECK status, done only after every fee detail and the payment are
        ' attached.
        t.SaveTransaction(False, eTransactionStatus.PENDINGCHECK)
        Return t
    End Function

End Class
