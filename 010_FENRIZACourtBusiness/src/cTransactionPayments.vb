Option Explicit On

Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.DataLayer

Public Class cTransactionPayments

    Inherits cBaseTransactionPayments

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns the first match; Nothing when no payment has this temp ID.
    ''' </summary>
    Public Function GetByTempID(ByVal pTempID As Integer) As cTransactionPayment
        For Each p As cTransactionPayment In Me
            If p.TempID = pTempID Then Return p
        Next
        Return Nothing
    End Function

    Public ReadOnly Property TotalPayments() As Decimal
        Get
            Dim sum As Decimal = 0
            For Each p As cTransactionPayment In Me
                ' Date.MinValue marks a payment as not voided. For example, payments of 50 and 20
                ' with the 20 voided give 50.
                If p.VoidDate = Date.MinValue Then sum += p.PaymentAmount
            Next
            Return sum
        End Get
    End Property

    Public ReadOnly Property ContainsNonApplicationUseOnlyPayment() As Boolean
        Get
            For Each p As cTransactionPayment In Me
                ' A payment with no payment type never counts. The loop stops at the first match.
                If p.PaymentType IsNot Nothing AndAlso Not p.PaymentType.ForApplicationUseOnly Then Return True
            Next
            Return False
        End Get
    End Property

    Public Sub UpdateNSFChecks(ByVal pTDetail As cTransactionDetail, ByVal cashierdate As Date)

        Dim payment As cTransactionPayment = Nothing
        Dim nsfCheck As cNSFCheck = Nothing

        ' A case fee ID of zero or less uses the transaction detail ID lookup instead.
        If pTDetail.CaseFeeID > 0 Then
            'for case fee detail lines, try to find the payment tied to the check through the nsfcheck in the field.
            payment = GetByNSFCheckCaseFeeID(pTDetail.CaseFeeID)
            If payment IsNot Nothing Then
                'then, based on that payment and the case fee in the detail line, get the nsfcheck
                nsfCheck = payment.NSFChecks.GetByCaseFeeID(pTDetail.CaseFeeID)

                'this should ALWAYS work
                If nsfCheck IsNot Nothing Then
                    'we're going to update the paid date on the nsf check only if the line is assessed w/ $0 amount outstanding, which
                    'indicates that they paid the nsf fee. or if the line if not assessed
                    If (Not pTDetail.CaseFee.Assessed OrElse (pTDetail.CaseFee.Assessed AndAlso pTDetail.CaseFee.AmountOutstanding = 0)) Then
                        'if paid date is already set, we'll leave it alone.
                        If nsfCheck.PaidDate = Date.MinValue Then nsfCheck.PaidDate = cashierdate
                    Else
                        ' An assessed fee with money still outstanding means the fee is unpaid, so
                        ' any earlier paid date is cleared.
                        nsfCheck.PaidDate = Date.MinValue
                    End If

                    nsfCheck.Save()
                End If
            End If

            'for nsf related transaction detail lines that are not on a case fee (the actual fee assessment)
            'we'll try to find the payment tied to the nsfcheck in the nsf check collection
        Else
            payment = GetByNSFTransactionDetailID(pTDetail.TransactionDetailID)
            If payment IsNot Nothing Then
                'then, based on that payment and the case fee in the detail line, get the nsfcheck
                nsfCheck = payment.NSFChecks.GetByTransactionDetailID(pTDetail.TransactionDetailID)

                'this should ALWAYS work
                If nsfCheck IsNot Nothing Then
                    ' With no parent transaction the sub exits before saving, so the check's paid
                    ' date stays as it was.
                    If ParentTransaction Is Nothing Then Return

                    'update the paid date
                    If ParentTransaction.PaidInFull Then
                        ' Unlike the case-fee branch, this overwrites an existing paid date with
                        ' the current cashier date.
                        nsfCheck.PaidDate = cashierdate
                    Else
                        'if we change the value, update the date to blank
                        nsfCheck.PaidDate = Date.MinValue
                    End If

                    nsfCheck.Save()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the first payment with a matching check, or Nothing if none matches.
    ''' </summary>
    Public Function GetByNSFCheckCaseFeeID(ByVal pcfID As Integer) As cTransactionPayment
        For Each p As cTransactionPayment In Me
            For Each nsfCheck As cNSFCheck In p.NSFChecks
                If nsfCheck.CaseFeeID = pcfID Then Return p
            Next
        Next
        Return Nothing
    End Function

    Public Function GetByNSFTransactionDetailID(ByVal pdetailID As Integer) As cTransactionPayment
        For Each p As cTransactionPayment In Me
            For Each nsfCheck As cNSFCheck In p.NSFChecks
                If nsfCheck.TransactionDetailID = pdetailID Then Return p
            Next
        Next

        Return Nothing
    End Function


    Public Sub VoidPayments(ByVal pdate As Date)

        For Each p As cTransactionPayment In Me
            ' Payments that are already voided are stamped again with this date and user. Nothing
            ' is saved here.
            p.VoidDate = pdate
            p.Status = "VOID"
            p.VoidByUserID = _DB.CurrentUser.PartyID
        Next

    End Sub

End Class
