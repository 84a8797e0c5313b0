' Collection of interest accruals for one interest source, with aggregations that skip reversed
' accruals. An accrual counts as reversed when its ReverseDate differs from Date.MinValue.
' InterestAccrued and TotalInterestAccruedByDate sum AccrualAmount, GetLastAccrualDate finds the
' latest EndDate and MinStartDate the earliest StartDate, each returning Date.MinValue or zero
' when nothing qualifies.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
<Description("Stores the accruals of interest for a source of interest on a case fee.  - Collection of cCaseFeeInterestAccrual objects for tblCaseFeeInterestAccrual Table")> _
Public Class cCaseFeeInterestAccruals
    Inherits cBaseCaseFeeInterestAccruals
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
    Public ReadOnly Property InterestAccrued() As Decimal
        Get
            Dim rVal As Decimal = 0D
            Dim CFIA As cCaseFeeInterestAccrual = Nothing
            For iLoop As Integer = 0 To Count() - 1
                CFIA = Me.Items(iLoop)
                ' An accrual with any ReverseDate set is left out of the total.
                If CFIA.ReverseDate = Date.MinValue Then
                    rVal += CFIA.AccrualAmount
                End If
            Next
            Return rVal
        End Get
    End Property
    Public Function TotalInterestAccruedByDate(pdate As Date) As Decimal
        Dim rVal As Decimal = 0D
        For Each CFIA As cCaseFeeInterestAccrual In Me
            If CFIA.ReverseDate = Date.MinValue AndAlso
                CFIA.EndDate.Date <= pdate.Date Then
                rVal += CFIA.AccrualAmount
            End If
        Next
        Return rVal
    End Function
    Public Function GetLastAccrualDate() As Date
        ' Nothing gives Date.MinValue, which is returned when no unreversed accrual exists.
        Dim rVal As Date = Nothing
        Dim CFIA As cCaseFeeInterestAccrual = Nothing
        For iLoop As Integer = 0 To Count() - 1
            CFIA = Me.Items(iLoop)
            If CFIA.ReverseDate = Date.MinValue Then
                If CFIA.EndDate > rVal Then rVal = CFIA.EndDate
            End If
        Next

        Return rVal
    End Function

    Public Function MinStartDate() As Date
        ' MaxValue acts as a sentinel and becomes MinValue below when nothing qualifies, matching
        ' GetLastAccrualDate's empty result.
        Dim rVal As Date = Date.MaxValue
        For Each CFIA As cCaseFeeInterestAccrual In Me
            If CFIA.ReverseDate = Date.MinValue Then
                If CFIA.StartDate < rVal Then rVal = CFIA.StartDate
            End If
        Next

        If rVal = Date.MaxValue Then rVal = Date.MinValue
        Return rVal
    End Function
End Class
