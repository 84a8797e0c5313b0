''' <summary>Tracks the amount applied either for an individual case fee or to tbase casefee's parent casehere used if records need to be inserted but can't be inserted yet as ids aren't know</summary>
Public Class PaymentTracker
    Implements IDisposable

    ''' <summary>
    ''' Outer key is the case id, inner key the case fee id, value the running total applied to that
    ''' fee.
    ''' </summary>
    Public Property CaseAmounts As New SortedList(Of Integer, SortedList(Of Integer, Decimal))

    Public Function AppliedAmountPerFee(ByVal caseid As Integer, ByVal casefeeid As Integer) As Decimal
        ' Returns 0 when the case or fee has nothing recorded.
        AppliedAmountPerFee = 0

        If CaseAmounts.ContainsKey(caseid) Then
            If CaseAmounts(caseid).ContainsKey(casefeeid) Then
                AppliedAmountPerFee = CaseAmounts(caseid)(casefeeid)
            End If
        End If
    End Function

    Public Function AppliedAmountPerCase(ByVal caseid As Integer) As Decimal
        AppliedAmountPerCase = 0

        If CaseAmounts.ContainsKey(caseid) Then
            ' The case total is the sum of its fee totals: fees holding 10 and 5 give 15.
            For Each FeeId As Integer In CaseAmounts(caseid).Keys
                AppliedAmountPerCase += CaseAmounts(caseid)(FeeId)
            Next
        End If
    End Function

    Public Sub AddFeeAmount(ByVal caseid As Integer, ByVal casefeeid As Integer, ByVal amount As Decimal)
        If Not CaseAmounts.ContainsKey(caseid) Then
            CaseAmounts.Add(caseid, New SortedList(Of Integer, Decimal))
        End If

        If Not CaseAmounts(caseid).ContainsKey(casefeeid) Then
            CaseAmounts(caseid).Add(casefeeid, 0)
        End If

        ' Amounts accumulate rather than replace: adding 10 then 5 to the same fee leaves 15.
        CaseAmounts(caseid)(casefeeid) += amount
    End Sub

    Public Sub Clear()
        ' Dispose sets CaseAmounts to Nothing, so this check keeps Clear callable afterwards.
        If Not CaseAmounts Is Nothing Then
            For Each CaseId As Integer In CaseAmounts.Keys
                CaseAmounts(CaseId).Clear()
            Next
            CaseAmounts.Clear()
        End If

    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
            If Not CaseAmounts Is Nothing Then
                CaseAmounts.Clear()
                CaseAmounts = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub


    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
