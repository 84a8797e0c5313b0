Imports BMCreditCardInterface
Imports GlobalPaymentsLib

Public Class GlobalPaymentsProviderTests

    ''' <summary>
    ''' Both a card number and an account number are set, so either payment type has digits to take
    ''' the last four from. One case is paid with fine 80.
    ''' </summary>
    Private Shared Function Submission(ByVal paymentType As String) As PaySubmission
        Dim ps As New PaySubmission()
        With ps.Pay
            .PaidName = "Jan Doe" : .CardType = "VISA" : .CardNum = "4111111111111111"
            .AccountNumber = "987654321" : .PayAmount = 80 : .PaymentType = paymentType
        End With
        ps.CaseDetails.Add(New CaseDetail With {.CaseNumber = "TR-1", .FineAmount = 80})
        Return ps
    End Function

    <Fact>
    Public Sub Payment_is_accepted_without_a_gateway_and_keeps_the_last_four_of_card_or_account()
        Using p As IBMCreditCardProvider = New GlobalPaymentsProvider("u", "p", "")
            ' The third constructor argument is empty.
            Dim card As ReturnPaymentAndCalcFeeStatus = p.PayCasesAndCalcFee(Submission("CREDIT"))
            Assert.True(card.Success)
            ' For CREDIT, the last four digits come from CardNum.
            Assert.Equal("1111", card.CardLast4Digits)
            ' The returned amount is 0.0 although PayAmount is 80.
            Assert.Equal(0.0, card.Amount)
            ' The transaction XML carries the submitted case number.
            Assert.Contains("<CaseNumber>TR-1</CaseNumber>", card.TransactionXML)

            Dim check As ReturnPaymentAndCalcFeeStatus = p.PayCasesAndCalcFee(Submission("ECHECK"))
            ' For ECHECK, the last four digits come from AccountNumber instead.
            Assert.Equal("4321", check.CardLast4Digits)
        End Using
    End Sub

    <Fact>
    Public Sub Fee_quote_is_zero()
        Using p As IBMCreditCardProvider = New GlobalPaymentsProvider("u", "p", "")
            ' The fee for a 50 fine comes back as 0.0 with no error flag.
            Dim fee As ReturnCalcFeeStatus = p.CalcFee(New List(Of CaseDetail) From {New CaseDetail With {.FineAmount = 50}})
            Assert.False(fee.Err)
            Assert.Equal(0.0, fee.Amount)
        End Using
    End Sub
End Class
