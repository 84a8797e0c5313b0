Public Class cDisbursementPayment


   Implements IDisposable

#Region " IDisposable Support "

   Private disposedValue As Boolean = False        ' To detect redundant calls

   Protected Overridable Sub Dispose(ByVal disposing As Boolean)
      If Not Me.disposedValue Then
         If disposing Then
         End If
      End If
      Me.disposedValue = True
   End Sub

   ' This code added by Visual Basic to correctly implement the disposable pattern.
   Public Sub Dispose() Implements IDisposable.Dispose
      ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
      Dispose(True)
      GC.SuppressFinalize(Me)
   End Sub

#End Region

   Public PaymentID As Integer = 0
   ''' <summary>
   ''' The -1 default never survives construction. Both constructors overwrite it, with 0 when no
   ''' payment is given.
   ''' </summary>
   Public BondID As Integer = -1
   Public Amount As Decimal = 0
   Public RealPaymentID As Integer = 0
   Public Key As String = String.Empty

   Public Sub New(ByVal tPayment As cPayment, ByVal pAmount As Decimal)
      If tPayment IsNot Nothing Then
         Me.PaymentID = tPayment.PaymentID
         Me.BondID = tPayment.CaseBondID
      Else
         PaymentID = 0
         BondID = 0
      End If
      Me.Amount = pAmount
      ' This is a copy taken at construction, so later changes to PaymentID do not carry over to
      ' RealPaymentID.
      Me.RealPaymentID = Me.PaymentID
   End Sub

   Public Sub New(ByVal tPayment As cTransactionPayment, ByVal pAmount As Decimal)
      If tPayment IsNot Nothing Then
         ' Here PaymentID holds a TransactionPaymentID, so the same field carries IDs from two
         ' different sources.
         Me.PaymentID = tPayment.TransactionPaymentID
         Me.BondID = tPayment.CaseBondID
      Else
         PaymentID = 0
         BondID = 0
      End If
      Me.Amount = pAmount
      Me.RealPaymentID = Me.PaymentID
   End Sub

End Class
