''' <summary>
''' Sorts a fee's disbursements into one bucket per disbursement priority, all under this fee
''' payment priority. ApplyPayment then passes a payment to each bucket from the lowest priority
''' number to the highest and merges what they return. AddFee has to run before ApplyPayment. Each
''' bucket gets the Tracker that is current when the bucket is created, and gets TrackerPrime just
''' before it computes its amounts.
''' </summary>
Public Class ProRataFeePriorityCollection : Implements IDisposable


    Public Tracker As New PaymentTracker
    Public TrackerPrime As PaymentTracker = Nothing


    Public Sub New(feePriority As Integer)
        _feePaymentPriority = feePriority
    End Sub

    Public Property DisbPayPriority As New List(Of ProRataDisbPriorityCollection)

    Private _feePaymentPriority As Integer = 0

    Public ReadOnly Property FeePaymentPriority As Integer
        Get
            Return _feePaymentPriority
        End Get
    End Property
    Public Overrides Function ToString() As String
        Dim sb = String.Format("Fee Priority {0} ", FeePaymentPriority)

        ' Buckets are listed in the order they were added, not sorted by priority.
        For i = 0 To DisbPayPriority.Count - 1

            sb = String.Format("{0} {1}", sb, DisbPayPriority(i))

        Next

        Return sb

    End Function

    Public Sub AddFee(pcmf As cCaseMasterFinancial, pfee As cFeeThumbnail)
        ' A Nothing fee is ignored, and a fee with no disbursements adds nothing.
        If pfee Is Nothing Then Return
        Dim disbPriority As Integer = -1
        For Each disb In pfee.Disbursements

            disbPriority = disb.Priority


            ' Creates a bucket only the first time a priority is seen, so disbursements with the
            ' same priority from several fees share one bucket.
            If DisbPayPriority.FirstOrDefault(Function(x) x.Priority = disbPriority) Is Nothing Then
                DisbPayPriority.Add(New ProRataDisbPriorityCollection(disbPriority, Tracker))

            End If

            DisbPayPriority.FirstOrDefault(Function(x) x.Priority = disbPriority).Add(New ProRataItem(pcmf, pfee, disb))

        Next

    End Sub



    Public Function ApplyPayment(tPayment As cPayment, pGlobals As cGlobal) As SortedList(Of String, Decimal)
        Dim Output As New SortedList(Of String, Decimal)
        Dim Output2 As SortedList(Of String, Decimal)
        ' Ascending order, so priority 1 is filled before priority 2.
        For Each colDisb In From x In DisbPayPriority Order By x.Priority
            colDisb.TrackerPrime = TrackerPrime
            Output2 = colDisb.GetPaymentAmounts(tPayment)

            For Each kvp In Output2

                ' SortedList.Add throws if two buckets return the same key, so keys must be unique
                ' across buckets.
                Output.Add(kvp.Key, kvp.Value)

            Next

            Output2.Clear()
            Output2 = Nothing

        Next
        Return Output


    End Function
#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If


            If DisbPayPriority IsNot Nothing Then

                ' Walking backwards keeps RemoveAt from shifting entries that have not been
                ' visited yet.
                For i = DisbPayPriority.Count - 1 To 0 Step -1

                    DisbPayPriority.ElementAt(i).Dispose()

                    DisbPayPriority(i) = Nothing

                    DisbPayPriority.RemoveAt(i)

                Next
                DisbPayPriority.Clear()
                ' After disposal, AddFee, ApplyPayment and ToString would throw a
                ' NullReferenceException.
                DisbPayPriority = Nothing
            End If

        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region
End Class
