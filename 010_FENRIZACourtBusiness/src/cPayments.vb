' Holds a case's payments in a collection keyed by PaymentID and kept in an order ranked by
' payment type. The constructor calls Initialize, which builds that ranking only when CaseID is
' zero. AddItem gives new payments negative IDs and inserts them by rank. For bond payments,
' AddItem subscribes to each payment's BondAmountUsed_Up event, and HandleBondAmountUsed_Up
' re-raises it from the collection. When the ranking is empty, GetPaymentTypeOrder returns 0 for
' every type, so each added item after the first goes to index 0.
Imports FENRIZA.Court.CommonFunctions
Imports FENRIZA.Court.BMDLInterface

Public Class cPayments
    Inherits System.Collections.ObjectModel.KeyedCollection(Of Integer, cPayment)
    Implements IDisposable
    ''' <summary>
    ''' Payment type IDs sorted by ascending count of PaymentTypeFeeTypes; an ID's position in this
    ''' list is its rank.
    ''' </summary>
    Private PaymentTypeOrder As New System.Collections.ObjectModel.Collection(Of Integer)
    Private CurrentIndex As Integer = 0
    Public Event BondAmountUsed_Up(ByVal sender As cPayment, ByVal e As EventArgs)
#Region "Methods"


#Region "Region: Public functions"
    Public Sub New(ByVal pcGlobal As cGlobal, ByVal CaseId As Integer)
        MyBase.New()
        Me.Initialize(pcGlobal, CaseId)
    End Sub

    ''' <summary>
    ''' An out-of-range index returns Nothing instead of throwing.
    ''' </summary>
    Public Function GetItemByIndex(ByVal pIndex As Integer) As FENRIZA.Court.Business.cPayment
        If pIndex >= 0 AndAlso pIndex <= Me.Count - 1 Then
            Return Me.Items(pIndex)
        Else
            Return Nothing
        End If
    End Function

    Public Function InterestPaymentByCaseFeeID(ByVal pcasefeeID As Integer) As cPayment
        For Each lPayment As cPayment In Me
            If lPayment.PaymentType = "INTEREST" AndAlso lPayment.CaseFee IsNot Nothing AndAlso lPayment.CaseFee.ID = pcasefeeID Then
                Return lPayment
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' A fee counts only when its parent ID, parent code and parent type all match the payment.
    ''' </summary>
    Public Shared Function CountRelatedFee(ByVal pRelatedFee As cRelatedFee, ByVal ppayment As cPayment, ByVal pColNonCaseFees As cFeeThumbnails) As Integer
        Dim relatedFeeCount As Integer = 0
        For Each lFee As cFeeThumbnail In pColNonCaseFees
            If lFee.RelatedParentObjectID = ppayment.PaymentID AndAlso lFee.RelatedParentObjectCode = ppayment.PaymentType AndAlso lFee.RelatedParentObjectType Is GetType(cPayment) Then
                relatedFeeCount += 1
            End If
        Next
        Return relatedFeeCount
    End Function

    ''' <summary>
    ''' PaymentID is the lookup key, which is why AddItem assigns an ID before inserting.
    ''' </summary>
    Protected Overrides Function GetKeyForItem(ByVal item As FENRIZA.Court.Business.cPayment) As Integer
        Return item.PaymentID
    End Function



    Public Overloads Sub AddItem(ByRef item As cPayment)

        ' The handler is removed before it is added, so calling AddItem again with the same
        ' payment does not subscribe twice.
        If String.Compare(item.PaymentType, "BOND", True) = 0 Then
            RemoveHandler item.BondAmountUsed_Up, AddressOf Me.HandleBondAmountUsed_Up
            AddHandler item.BondAmountUsed_Up, AddressOf Me.HandleBondAmountUsed_Up
        End If
        ' A bond is not added if any existing non-void payment has the same CaseBondID. If that
        ' match is another object, the handler just attached is detached again. If it is this same
        ' instance, the handler stays subscribed.
        If String.Compare(item.PaymentType, "BOND", True) = 0 Then
            For Each lPayment As cPayment In Me
                If lPayment.CaseBondID = item.CaseBondID AndAlso lPayment.VoidOnly = False Then
                    If lPayment IsNot item Then RemoveHandler item.BondAmountUsed_Up, AddressOf Me.HandleBondAmountUsed_Up
                    Exit Sub
                End If
            Next
        End If
        ' A zero ID is replaced with the next unused negative key, so the new item has a unique
        ' key before it is inserted.
        If item.PaymentID = 0 Then
            item.PaymentID = Me.GetNextNewID
        End If
        Dim added As Boolean = False
        For lCount As Integer = 0 To (Me.Count - 1)
            ' The item goes before the first item of equal or higher rank. For example, with ranks
            ' [0,1,2] an item of rank 1 lands at index 1, ahead of the existing rank-1 item.
            ' Otherwise it is appended.
            If Me.GetPaymentTypeOrder(item.PaymentTypeID) <= Me.GetPaymentTypeOrder(Me.Items.Item(lCount).PaymentTypeID) Then
                If item.PaymentID = 0 Then
                    item.PaymentID = Me.GetNextNewID
                End If
                Me.Insert(lCount, item)
                added = True
                Exit For
            End If
        Next
        If Not added Then
            Me.Add(item)
        End If

    End Sub

    ''' <summary>
    ''' Counts down from -1 and returns the first key not in use. With -1 and -2 already taken, it
    ''' returns -3.
    ''' </summary>
    Public Function GetNextNewID() As Integer
        Dim isUniqueValue As Boolean = False
        Dim counter As Integer = 0
        While Not isUniqueValue
            counter -= 1
            If Not Me.Contains(counter) Then
                isUniqueValue = True
            End If
        End While
        Return counter
    End Function

#End Region

    Public Sub RemoveBondPayments()
        If Me.Count > 0 Then
            Dim payment As cPayment = Nothing
            ' Walks backwards so that RemoveAt does not shift items that have not been checked
            ' yet. Void-only bonds are kept.
            For lIndex As Integer = Me.Count - 1 To 0 Step -1
                payment = Me.Items(lIndex)
                If String.Compare(payment.PaymentType, "BOND", True) = 0 AndAlso Not payment.VoidOnly Then
                    Me.RemoveAt(lIndex)
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' An ID not in the ranking returns 0, the same rank as the first type.
    ''' </summary>
    Public Function GetPaymentTypeOrder(ByVal PaymentTypeID As Integer) As Integer
        Dim PaymentTypeOrderID As Integer
        For i As Integer = 0 To PaymentTypeOrder.Count - 1

            If Me.PaymentTypeOrder(i) = PaymentTypeID Then
                PaymentTypeOrderID = i
                Exit For
            End If
        Next
        Return PaymentTypeOrderID
    End Function
    ''' <summary>
    ''' Forwards the payment's event with empty arguments.
    ''' </summary>
    Private Sub HandleBondAmountUsed_Up(ByVal sender As cPayment, ByVal e As EventArgs)
        RaiseEvent BondAmountUsed_Up(sender, EventArgs.Empty)
    End Sub

    Public Function TotalPaymentAmountAvailable() As Decimal
        Dim pAmountTotal As Decimal = 0
        For Each pPayment As cPayment In Me
            ' The total is the sum of the Balance of each payment.
            pAmountTotal += pPayment.Balance
        Next
        Return pAmountTotal

    End Function
#Region "Initialize"

  
    Public Overloads Sub Initialize(ByVal pcG As FENRIZA.Court.Business.cGlobal, ByVal CaseID As Integer)
        If CaseID = 0 Then
            Dim Inserted As Boolean = False

            For Each paymentType As cPaymentType In pcG.PaymentTypes
                Inserted = False
                For i As Integer = 0 To PaymentTypeOrder.Count - 1
                    ' Insertion sort by fee-type count, where ties go before the existing entry.
                    ' With types A(2), B(0) and C(2), the order builds as [A], then [B,A], then
                    ' [B,C,A].
                    If pcG.PaymentTypes.GetByPaymentTypeID(paymentType.PaymentTypeID).PaymentTypeFeeTypes.Count <= pcG.PaymentTypes.GetByPaymentTypeID(PaymentTypeOrder.Item(i)).PaymentTypeFeeTypes.Count Then
                        PaymentTypeOrder.Insert(i, paymentType.PaymentTypeID)
                        Inserted = True
                        Exit For
                    End If
                Next
                If Inserted = False Then
                    PaymentTypeOrder.Add(paymentType.PaymentTypeID)
                End If

            Next
        End If

    End Sub
#End Region
    Public Sub ResetPayments()
        Dim pPayment As cPayment
        For Each pPayment In Me
            ' Each payment resets its own amounts, and the collection is left as it is.
            pPayment.ResetAmounts()
        Next
    End Sub
    Public Sub DisposePayments()
        Dim pPayment As cPayment
        For Each pPayment In Me
            pPayment.Dispose()
            pPayment = Nothing
        Next
        ' Clearing the loop variable does not touch the collection; ClearItems is what removes the
        ' disposed payments.
        Me.ClearItems()
    End Sub


#End Region
#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' disposedValue keeps a second Dispose call from disposing the payments again.
        If Not Me.disposedValue Then
            If disposing Then
                For Each oPayment As cPayment In Me
                    oPayment.Dispose()
                Next

                Me.Clear()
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
