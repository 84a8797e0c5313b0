''' <summary>
''' Used by ProRataFeePriorityCollection and cCaseFee: the disbursements
''' of one fee-priority level that share one disbursement priority. A payment is split over them
''' in proportion to what each still owes, within the room its fee and its case have left for
''' this payment (TrackerPrime holds what earlier levels of the same payment already took).
''' </summary>
Public Class ProRataDisbPriorityCollection
    Inherits List(Of ProRataItem)
    Implements IDisposable

    Private ReadOnly _priority As Integer
    Private _tracker As PaymentTracker

    Public Sub New(priority As Integer, tracker As PaymentTracker)
        _priority = priority
        _tracker = If(tracker, New PaymentTracker)
    End Sub

    Public ReadOnly Property Priority As Integer
        Get
            Return _priority
        End Get
    End Property

    ''' <summary>Shared by every disbursement group of one fee priority.</summary>
    Public ReadOnly Property Tracker As PaymentTracker
        Get
            Return _tracker
        End Get
    End Property

    ''' <summary>Shared by every priority level while one payment is applied.</summary>
    Public Property TrackerPrime As PaymentTracker = Nothing

    ''' <summary>
    ''' Rounds the quotient to three places away from zero and then drops the third place, so
    ''' the share is cut (not rounded) to cents: 10 / 3 gives 3.33, 2 / 3 gives 0.66.
    ''' </summary>
    Public Shared Function DivideWithCommonSense(numerator As Decimal, divisor As Decimal) As Decimal
        Dim rval As Decimal = Math.Round(numerator / divisor, 3, MidpointRounding.AwayFromZero)
        Return Math.Truncate(rval * 100D) / 100D
    End Function

    Private Function Applied() As PaymentTracker
        Return If(TrackerPrime, _tracker)
    End Function

    ''' <summary>
    ''' What this item may still take of the current payment: what it owes less what this call
    ''' already gave it, within what its fee and its case have left for the payment.
    ''' </summary>
    Private Function Room(item As ProRataItem, given As Dictionary(Of ProRataItem, Decimal)) As Decimal
        Dim t = Applied()
        Dim feeRoom As Decimal = item.MaxCanPayOnFeeRightNow - t.AppliedAmountPerFee(item.CaseID, item.CaseFeeID)
        Dim caseRoom As Decimal = item.MaxCanPayOnCaseRightNow - t.AppliedAmountPerCase(item.CaseID)
        Dim already As Decimal = 0D
        given.TryGetValue(item, already)
        Return Math.Max(0D, Math.Min(item.AmountOutstanding - already, Math.Min(feeRoom, caseRoom)))
    End Function

    ''' <summary>Books an amount for the item; its AmountApplied sums what this session gave it.</summary>
    Private Sub Record(item As ProRataItem, amount As Decimal, result As SortedList(Of String, Decimal), given As Dictionary(Of ProRataItem, Decimal))
        If amount <= 0D Then Return
        If given.ContainsKey(item) Then given(item) += amount Else given.Add(item, amount)
        Applied().AddFeeAmount(item.CaseID, item.CaseFeeID, amount)
        If TrackerPrime IsNot Nothing AndAlso TrackerPrime IsNot _tracker Then _tracker.AddFeeAmount(item.CaseID, item.CaseFeeID, amount)
        item.AmountApplied += amount
        Dim key As String = item.Disb.ProRataID
        If result.ContainsKey(key) Then result(key) += amount Else result.Add(key, amount)
    End Sub

    ''' <summary>
    ''' Splits what is left of the payment over this group's disbursements and returns the
    ''' amounts by ProRataID. Only disbursements of fees the payment may pay take part. When the
    ''' payment covers every share, each is paid in full; otherwise each gets its part of the
    ''' payment cut to cents, and the cents left over go one by one to the least-paid first.
    ''' The payment's AmountUsed grows by what was handed out.
    ''' </summary>
    Public Function GetPaymentAmounts(tPayment As cPayment) As SortedList(Of String, Decimal)
        Dim result As New SortedList(Of String, Decimal)
        If tPayment Is Nothing OrElse tPayment.Balance <= 0D Then Return result

        Dim given As New Dictionary(Of ProRataItem, Decimal)
        Dim rooms As New Dictionary(Of ProRataItem, Decimal)
        For Each pri As ProRataItem In Me
            If pri Is Nothing OrElse pri.Disb Is Nothing Then Continue For
            If Not tPayment.CanPayFeeIDS.Contains(pri.Fee.FeeID) Then Continue For
            Dim r As Decimal = Room(pri, given)
            If r > 0D Then rooms.Add(pri, r)
        Next
        If rooms.Count = 0 Then Return result

        Dim available As Decimal = tPayment.Balance
        Dim totalRoom As Decimal = rooms.Values.Sum()
        Dim handedOut As Decimal = 0D

        If available >= totalRoom Then
            For Each kvp In rooms
                ' Case caps are shared by the items of one case, so each one is checked again.
                Dim amt As Decimal = Math.Min(kvp.Value, Room(kvp.Key, given))
                Record(kvp.Key, amt, result, given)
                handedOut += amt
            Next
        Else
            Dim ordered = (From x In rooms Order By x.Key.PercentagePaidDisb Ascending, x.Key.Disb.ProRataID Select x).ToList()
            For Each kvp In ordered
                Dim share As Decimal = DivideWithCommonSense(kvp.Value / totalRoom, 1D / available)
                Dim amt As Decimal = Math.Min(Math.Min(share, Room(kvp.Key, given)), available - handedOut)
                Record(kvp.Key, amt, result, given)
                handedOut += Math.Max(0D, amt)
            Next
            ' Cents lost to cutting the shares go one each to the least-paid first; whatever a
            ' shared case limit left over then goes, in the same order, to those with room.
            Dim leftover As Decimal = available - handedOut
            For Each chunk As Decimal In New Decimal() {0.01D, Decimal.MaxValue}
                For Each kvp In ordered
                    If leftover <= 0D Then Exit For
                    Dim amt As Decimal = Math.Min(Math.Min(chunk, leftover), Room(kvp.Key, given))
                    If amt > 0D Then
                        Record(kvp.Key, amt, result, given)
                        handedOut += amt
                        leftover -= amt
                    End If
                Next
            Next
        End If

        If handedOut > 0D Then tPayment.AmountUsed += handedOut
        Return result
    End Function

    Public Overrides Function ToString() As String
        Return String.Format("Disb Priority {0} ({1} items)", Priority, Count)
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            For i = Count - 1 To 0 Step -1
                If Me(i) IsNot Nothing Then Me(i).Dispose()
            Next
            Clear()
            _tracker = Nothing
            TrackerPrime = Nothing
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
