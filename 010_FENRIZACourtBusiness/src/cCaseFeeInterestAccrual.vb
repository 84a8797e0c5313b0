' Splits an interest accrual across a case fee's disbursements by percentage, saving one
' accrual-disbursement row per share and adding each share to the parent case fee. Any remainder
' left by rounding goes to a single disbursement chosen by a rotating NextToReceiveOverage pointer
' kept on the link rows. CreateDisbursements needs the accrual attached through its parent chain
' to a case fee and its own ID assigned. Delete and Save cascade to the child share rows. The
' first time ReverseDate is set, the handler subtracts every share back out of the case fee and
' recomputes its interest and outstanding amounts.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo.Conversion
<Description("Stores the accruals of interest for a source of interest on a case fee.  - Individual Row Class for the tblCaseFeeInterestAccrual Table")> _
Public Class cCaseFeeInterestAccrual
    Inherits cBaseCaseFeeInterestAccrual
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub CreateDisbursements(pCFIDs As cCaseFeeInterestDisbursements)

        Dim PCFIA As cCaseFeeInterestAccrual = Me
        Dim PCFIAD As cCaseFeeInterestAccrualDisbursement = Nothing
        Dim pCFID As cCaseFeeInterestDisbursement = Nothing
        Dim iCount As Integer = pCFIDs.Count

        Dim PCF As cCaseFee = Nothing
        ' Walks accrual collection to interest to interests collection to case fee; a missing link
        ' leaves PCF Nothing and the method throws.
        If Not ParentCaseFeeInterestAccruals Is Nothing AndAlso
            Not ParentCaseFeeInterestAccruals.ParentCaseFeeInterest Is Nothing AndAlso
            Not ParentCaseFeeInterestAccruals.ParentCaseFeeInterest.ParentCaseFeeInterests Is Nothing Then
            PCF = ParentCaseFeeInterestAccruals.ParentCaseFeeInterest.ParentCaseFeeInterests.ParentCaseFee
        End If
        If PCF Is Nothing Then
            Throw New InvalidOperationException("The interest accrual is not attached to a case fee.")
        End If

        Dim dTotalInterest As Decimal = PCFIA.AccrualAmount
        Dim dTotalDisbursed As Decimal = 0D
        Dim dDisbAmount As Decimal = 0D
        Dim iNext As Integer = 0
        Dim colIDs As New List(Of Integer)
        For cloop As Integer = 0 To iCount - 1

            'build up the accrual disbursements
            pCFID = pCFIDs.Items(cloop)
            colIDs.Add(pCFID.CaseFeeInterestDisbursementID)
            ' Percentage acts as a fraction: 100.00 at 0.3333 gives 33.33, so three such rows
            ' total 99.99; Math.Round uses banker's rounding by default.
            dDisbAmount = System.Math.Round(dTotalInterest * pCFID.Percentage, 2)
            ' Clamps the share so the running total never passes the accrual, e.g. when
            ' percentages add up to more than 1.
            If dDisbAmount + dTotalDisbursed > dTotalInterest Then
                dDisbAmount = dTotalInterest - dTotalDisbursed
            End If
            dTotalDisbursed += dDisbAmount

            PCFIAD = PCFIA.CaseFeeInterestAccrualDisbursements.CreateNew
            With PCFIAD
                .CaseFeeInterestAccrualID = PCFIA.ID
                .CaseFeeDisbursementID = pCFID.CaseFeeDisbursementID
                .AccrualAmount = dDisbAmount
                .Save()
            End With
            ' Each share is pushed into the case fee's matching disbursement as soon as it is
            ' saved.
            PCF.UpdateInterestDisbursement(PCFIAD.CaseFeeDisbursementID, PCFIAD.AccrualAmount)
        Next
        ' The pointer is read from the last link row processed; with no rows it stays 0.
        If Not pCFID Is Nothing Then iNext = pCFID.NextToReceiveOverage

        'handle overage
        dDisbAmount = System.Math.Round(dTotalInterest - dTotalDisbursed, 2)
        If dDisbAmount > 0D Then

            pCFID = Nothing
            ' Sorted IDs give the rotation order for receiving overage.
            colIDs.Sort()
            Dim iNextForward As Integer = 0
            If iNext > 0 Then
                pCFID = pCFIDs.GetByCaseFeeInterestDisbursementID(iNext)

                iCount = colIDs.Count() - 1
                For cLoop As Integer = 0 To iCount
                    If colIDs.Item(cLoop) = iNext Then
                        ' The ID after iNext becomes the next receiver, wrapping to the first; IDs
                        ' 4,7,9 with iNext 9 give 4.
                        iNextForward = colIDs.Item(If(cLoop < iCount, cLoop + 1, 0))
                        Exit For
                    End If
                Next
            ElseIf colIDs.Count > 0 Then
                ' With no pointer yet, the lowest ID receives and the second, or the only one, is
                ' next.
                pCFID = pCFIDs.GetByCaseFeeInterestDisbursementID(colIDs(0))
                iNextForward = colIDs(If(colIDs.Count > 1, 1, 0))
            End If

            iCount = Me.CaseFeeInterestAccrualDisbursements.Count
            For cLoop As Integer = 0 To iCount - 1
                ' Adds the remainder to this accrual's share for the chosen disbursement and to
                ' the case fee's total for it.
                If Me.CaseFeeInterestAccrualDisbursements.Items(cLoop).CaseFeeDisbursementID = pCFID.CaseFeeDisbursementID Then
                    PCFIAD = Me.CaseFeeInterestAccrualDisbursements.Items(cLoop)
                    PCFIAD.AccrualAmount += dDisbAmount

                    PCF.UpdateInterestDisbursement(Me.CaseFeeInterestAccrualDisbursements.Items(cLoop).CaseFeeDisbursementID, dDisbAmount)
                    Exit For
                End If
            Next

            iCount = pCFIDs.Count
            For cLoop As Integer = 0 To iCount - 1
                ' Every link row gets the same pointer so the next accrual continues the rotation.
                pCFIDs.Items(cLoop).NextToReceiveOverage = iNextForward
            Next

            pCFIDs.Save()
        End If
        ' Shares and case fee disbursements are saved whether or not there was overage.
        Me.CaseFeeInterestAccrualDisbursements.Save()
        PCF.CaseFeeDisbursements.Save()
    End Sub
    'complete override
    Public Overrides Sub Delete(Optional bSave As Boolean = False)
        ' Runs from the end so indices stay valid if a deleted child leaves the collection.
        For iLoop As Integer = CaseFeeInterestAccrualDisbursements.Count - 1 To 0 Step -1
            CaseFeeInterestAccrualDisbursements.Items(iLoop).Delete(bSave)
        Next
        ' Children are deleted before the accrual itself.
        MyBase.Delete(bSave)
    End Sub

    Public Overrides Function Save() As Integer
        ' Child shares are saved before the accrual, whose save result is returned.
        CaseFeeInterestAccrualDisbursements.Save()
        Return MyBase.Save()
    End Function

    Private Sub cCaseFeeInterestAccrual_ReverseDateChanged(sender As Object, e As EventArgs) Handles Me.ReverseDateChanged
        'reverse out the disbursement accruals
        Dim dOld As Date = Nothing
        ' On an empty or unparseable audit value TryParse leaves dOld at Date.MinValue.
        Date.TryParse(CStrFromObj(MyBase.GetPreviousAuditValue("ReverseDate")), dOld)
        Dim pcf As cCaseFee = Nothing
        ' Acts only when ReverseDate goes from unset to set, so shares are reversed once; changing
        ' or clearing it does nothing.
        If Me.ReverseDate > Date.MinValue AndAlso dOld = Date.MinValue Then
            If Not ParentCaseFeeInterestAccruals Is Nothing AndAlso
                Not ParentCaseFeeInterestAccruals.ParentCaseFeeInterest Is Nothing AndAlso
                Not ParentCaseFeeInterestAccruals.ParentCaseFeeInterest.ParentCaseFeeInterests Is Nothing AndAlso
                Not ParentCaseFeeInterestAccruals.ParentCaseFeeInterest.ParentCaseFeeInterests.ParentCaseFee Is Nothing Then
                pcf = ParentCaseFeeInterestAccruals.ParentCaseFeeInterest.ParentCaseFeeInterests.ParentCaseFee
                Dim decRevAmount As Decimal = 0D

                Dim PCFIAD As cCaseFeeInterestAccrualDisbursement = Nothing
                For i As Integer = 0 To CaseFeeInterestAccrualDisbursements.Count - 1
                    PCFIAD = CaseFeeInterestAccrualDisbursements.ElementAt(i)
                    ' Each share is added back with its sign flipped.
                    pcf.UpdateInterestDisbursement(PCFIAD.CaseFeeDisbursementID, -1D * PCFIAD.AccrualAmount)
                Next
                PCFIAD = Nothing

                ' Disbursements are saved, then the case fee's interest fields and outstanding
                ' amount are recomputed.
                pcf.CaseFeeDisbursements.Save()
                pcf.SetInterestFields()
                pcf.SetAmountOutstanding()
                pcf = Nothing
            End If
        End If
    End Sub

End Class
