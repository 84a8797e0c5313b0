Imports FENRIZA.SharedRemoting
'''<summary>Table that relates Fees OR PaymentTypes to another fee which should be paid when the fee is payed or when the payment type is used.</summary>
'''<remarks>Collection of cRelatedFee objects for tblRelatedFee Table</remarks>
<System.ComponentModel.Description("Table that relates Fees OR PaymentTypes to another fee which should be paid when the fee is payed or when the payment type is used. - Collection of cRelatedFee objects for tblRelatedFee Table")>
Public Class cRelatedFees
    Inherits cBaseRelatedFees

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub

    '''<summary>Returns a list of fees that relate to the given feeID.</summary>
    Public Function GetServiceFeeIDs(ByVal pFeeID As Integer) As List(Of Integer)
        ' Order follows the collection. Duplicates are kept, and no match gives an empty list,
        ' never Nothing.
        Dim res As New List(Of Integer)
        For Each rf As cRelatedFee In Me
            If rf.FeeID = pFeeID Then
                Call res.Add(rf.ServiceFeeID)
            End If
        Next
        Return res
    End Function
    ''' <summary>
    ''' Returns rows for pFeeID whose service fee is also set up for the given court type.
    ''' </summary>
    Public Function GetRelatedFeesByFeeID(ByVal pFeeID As Integer, ByVal pCourtTypeID As Integer) As cRelatedFee()
        Dim res As New List(Of cRelatedFee)

        ' Non-positive IDs are treated as unset and yield an empty array rather than an error.
        If pFeeID <= 0 Then
            Return res.ToArray
        End If
        If pCourtTypeID <= 0 Then
            Return res.ToArray
        End If

        For Each rf As cRelatedFee In Me
            If rf.FeeID = pFeeID Then
                'Court type fees keys are based on both court type ID and Fee ID
                'need to check if there is a court type fee for the related fee
                Dim ctFee As cCourtTypeFee = GlobalClass.CourtTypes(pCourtTypeID).CourtTypeFees.GetByFeeID(rf.ServiceFeeID)
                If ctFee IsNot Nothing Then
                    res.Add(rf)
                End If
            End If
        Next

        Return res.ToArray
    End Function
    ''' <summary>
    ''' Only exact PaymentTypeID matches are returned. A non-positive ID returns an empty array.
    ''' </summary>
    Public Function GetRelatedFeesByPaymentTypeID(ByVal pPaymentTypeID As Integer) As cRelatedFee()
        Dim res As New List(Of cRelatedFee)

        If pPaymentTypeID <= 0 Then
            Return res.ToArray
        End If
        For Each rf As cRelatedFee In Me
            If rf.PaymentTypeID = pPaymentTypeID Then res.Add(rf)
        Next

        Return res.ToArray
    End Function
End Class
