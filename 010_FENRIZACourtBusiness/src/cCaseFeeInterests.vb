''' <summary>
''' Groups the interest records of one case fee. It sums per-diem rates and accrued interest, finds
''' records by lien ID, by lien type or by disbursement, and passes accrual and principal
''' adjustments on to each record. AddInterest creates new records: it may first add interest
''' disbursements to the parent fee, then fills in, saves and announces a new record. ParentCaseFee
''' must be set before AddInterest is called.
''' </summary>
<System.ComponentModel.Description("Stores information about sources of interest for a casefee. - Collection of cCaseFeeInterest objects for tblCaseFeeInterest Table")> _
Public Class cCaseFeeInterests
    Inherits cBaseCaseFeeInterests

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Adds up each record's own per-diem rate for the same fee figures, so an empty collection
    ''' returns 0.
    ''' </summary>
    Public Function CurrentPerDiemRate(pTotalFee As Decimal, pAmountPaid As Decimal, pWaivedAmount As Decimal, pInterestAccrued As Decimal, pInterestPaid As Decimal) As Decimal
        CurrentPerDiemRate = 0
        For Each lInterest As cCaseFeeInterest In Me
            CurrentPerDiemRate += lInterest.CurrentPerDiemRate(pTotalFee, pAmountPaid, pWaivedAmount, pInterestAccrued, pInterestPaid)
        Next
    End Function
    ''' <summary>
    ''' Stops at the first record that reports an accrual after pdate.
    ''' </summary>
    Public Function HasInterestAccrualsAfterTransactionDate(pdate As Date) As Boolean
        For Each lfeeinterest As cCaseFeeInterest In Me
            If lfeeinterest.HasInterestAccrualsAfterTransactionDate(pdate) Then Return True
        Next
        Return False
    End Function

    Public ReadOnly Property InterestAccrued() As Decimal
        Get
            ' Starts at 0 and adds each record's accrued interest, so an empty collection returns
            ' 0.
            InterestAccrued = 0
            Dim lcasefeeinteresttype As cCaseFeeInterest = Nothing
            For lidx As Integer = 0 To Count() - 1
                lcasefeeinteresttype = Me.Items(lidx)
                InterestAccrued = InterestAccrued + lcasefeeinteresttype.InterestAccrued
            Next
        End Get
    End Property

    Public ReadOnly Property InterestAccruedDate() As Date
        Get
            ' Only the first record's LastAccrualDate is used. With no records, the property
            ' returns the default Date value.
            If Me.Count > 0 Then
                InterestAccruedDate = Me.Items(0).LastAccrualDate
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the first match. AddInterest uses 0 as the default CaseLienID, so searching for 0
    ''' can return a record that was added without a lien.
    ''' </summary>
    Public Function GetByCaseLienID(ByVal pID As Integer) As cCaseFeeInterest

        For lidx As Integer = 0 To Count() - 1
            If Me.Items(lidx).CaseLienID = pID Then
                Return Me.Items(lidx)
            End If
        Next
        Return Nothing
    End Function
    Public Function GetLienInterest() As cCaseFeeInterest
        For Each lint As cCaseFeeInterest In Me
            ' Picks the first record whose interest type has the Lien flag set.
            If lint.InterestType.Lien Then
                Return lint
            End If
        Next
        Return Nothing
    End Function

    Public Function FindCaseFeeInterestByCaseFeeDisbursementID(ByVal cfdID As Integer) As cCaseFeeInterest
        For Each lCaseFeeInterest As cCaseFeeInterest In Me
            ' Looks through every disbursement of every record and returns the record that owns
            ' the first match.
            For Each lCaseFeeInterestDisbursement As cCaseFeeInterestDisbursement In lCaseFeeInterest.CaseFeeInterestDisbursements
                If lCaseFeeInterestDisbursement.CaseFeeDisbursementID = cfdID Then
                    Return lCaseFeeInterest
                End If
            Next
        Next
        Return Nothing
    End Function

    Public Sub AdjustAccrualsPerPrincipal(PrincipalAdjustment As Decimal, pdate As Date, penddate As Date)
        ' Copies the IDs into a list first, so the loop goes over a fixed list and not the live
        ' collection while records adjust.
        Dim lIDList As List(Of Integer) = (From interests In Me Select interests.ID).ToList()
        For Each lid As Integer In lIDList
            Me.Item(lid).AdjustAccrualsPerPrincipal(PrincipalAdjustment, pdate, penddate)
        Next
        lIDList.Clear()
        lIDList = Nothing
    End Sub

    Public Function AddInterest(pinteresttype As cInterestType, pintereststartdate As Date, ppercentagerate As Decimal, Optional pCaseLienID As Integer = 0) As cCaseFeeInterest
        ' Disbursements are added to the parent fee before the record exists, and only for types
        ' that accrue interest and use user-determined disbursement.
        If pinteresttype.DoNotAccrueInterest = False Then
            Select Case pinteresttype.eInterestDisbursementType
                Case cCaseFee.eInterestDisbursementType.UserDetermined
                    ParentCaseFee.Fee.AddInterestDisbursements(pinteresttype)
            End Select
        End If
        Dim lCaseFeeInterest As cCaseFeeInterest = CreateNew()
        With lCaseFeeInterest
            ' Dirty-marking is turned off while the fields are set, but field-change tracking
            ' still records them. It is turned back on before Save.
            .SuppressDirtyButAllowFieldChangedCollectionToBeModified = True
            .CaseFeeID = ParentCaseFee.ID
            .InterestTypeID = pinteresttype.ID
            .InterestStartDate = pintereststartdate
            .PercentageRate = ppercentagerate
            .CaseLienID = pCaseLienID
            .SuppressDirtyButAllowFieldChangedCollectionToBeModified = False
            .Save()
        End With
        ' Raised after Save, so listeners handling AddInterestComplete see the saved record.
        lCaseFeeInterest.RaiseThePropertyChangedEvent(lCaseFeeInterest, New System.ComponentModel.PropertyChangedEventArgs("AddInterestComplete"))
        Return lCaseFeeInterest
    End Function

    Public Function AccrueInterest(casefee As cCaseFee, enddate As Date) As Boolean
        AccrueInterest = False
        Dim lcasefeeinteresttype As cCaseFeeInterest = Nothing
        For lidx As Integer = 0 To Count() - 1
            lcasefeeinteresttype = Me.Items(lidx)
            ' Or, not OrElse, makes every record accrue. For example, if two records return 0 and
            ' 2.5, the result is False Or True, which is True.
            AccrueInterest = AccrueInterest Or lcasefeeinteresttype.AccrueInterest(casefee, enddate) > 0
        Next
    End Function

End Class
