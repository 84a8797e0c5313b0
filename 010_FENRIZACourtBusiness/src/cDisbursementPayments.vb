Public Class cDisbursementPayments
   Inherits ObjectModel.Collection(Of cDisbursementPayment)
   Implements IDisposable

#Region " IDisposable Support "

   Private disposedValue As Boolean = False        ' To detect redundant calls

   Protected Overridable Sub Dispose(ByVal disposing As Boolean)
      If Not Me.disposedValue Then
         If disposing Then
            For Each tObj As cDisbursementPayment In Me
               tObj.Dispose()
            Next
            ' The items are disposed first, then removed. The disposedValue flag makes later calls
            ' do nothing.
            Me.ClearItems()
         End If
      End If
      Me.disposedValue = True
   End Sub

#Region " IDisposable Support "
   ' This code added by Visual Basic to correctly implement the disposable pattern.
   Public Sub Dispose() Implements IDisposable.Dispose
      ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
      Dispose(True)
      GC.SuppressFinalize(Me)
   End Sub
#End Region
#End Region

   Private _CaseFeeDisbursementID As Integer

   Public ReadOnly Property CaseFeeDisbursementID() As Integer
      Get
         Return _CaseFeeDisbursementID
      End Get
   End Property

   ''' <summary>
   ''' The disbursement ID is fixed here. The property only exposes it, with no setter.
   ''' </summary>
   Public Sub New(piFeeDisbursementThumbCaseFeeDisbursementID As Integer)
      Me._CaseFeeDisbursementID = piFeeDisbursementThumbCaseFeeDisbursementID
   End Sub

   Public Sub AddDisbursementPayment(ByVal pcPayment As cPayment, ByVal Amount As Decimal)
      Dim tObj As New cDisbursementPayment(pcPayment, Amount)
      Me.Add(tObj)
   End Sub

   Public ReadOnly Property TotalPaymentAmount() As Decimal
      Get
         ' An empty list totals 0. For example, amounts 10.50 and 4.25 give 14.75.
         Return (From x In Me Select x.Amount).Sum
      End Get
   End Property

End Class
