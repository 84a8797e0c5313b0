' Collection of interest-to-disbursement link rows for one interest source. The first
' AddDisbursement overload takes the percentage from an interest type disbursement setup. The
' second takes an explicit percentage. Both create the row through CreateNew, set it to the parent
' interest's ID and save it at once. GetByCaseFeeDisbursementID finds a row by the case fee
' disbursement it links to.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
<Description("Swing table creating relationship between a casefee's disbursements and a source of interest (CaseFeeInterest) - Collection of cCaseFeeInterestDisbursement objects for tblCaseFeeInterestDisbursement Table")> _
Public Class cCaseFeeInterestDisbursements
    Inherits cBaseCaseFeeInterestDisbursements
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub AddDisbursement(pitd As cInterestTypeDisbursement, _
                               pcfd As cCaseFeeDisbursement)

        ' The share is copied from the interest type's FeePercentage and the new row is saved
        ' immediately.
        Dim pcfid As cCaseFeeInterestDisbursement = CreateNew()
        With pcfid
            .CaseFeeInterestID = ParentCaseFeeInterest.ID
            .CaseFeeDisbursementID = pcfd.ID
            .InterestTypeDisbursementID = pitd.ID
            .Percentage = pitd.FeePercentage
            .Save()
        End With
    End Sub
    Public Sub AddDisbursement(pcfd As cCaseFeeDisbursement, pfeepercentage As Decimal)

        Dim pcfid As cCaseFeeInterestDisbursement = CreateNew()
        With pcfid
            .CaseFeeInterestID = ParentCaseFeeInterest.ID
            .CaseFeeDisbursementID = pcfd.ID
            ' No interest type disbursement backs this row, so its ID is set to 0.
            .InterestTypeDisbursementID = 0
            .Percentage = pfeepercentage
            .Save()
        End With
    End Sub
    ''' <summary>
    ''' Compares pcfdID with each row's CaseFeeDisbursementID property; returns Nothing when no row matches.
    ''' </summary>
    Public Function GetByCaseFeeDisbursementID(pcfdID As Integer) As cCaseFeeInterestDisbursement

        ' Linear scan over loaded rows; with duplicates the first match wins.
        For Each pcfid As cCaseFeeInterestDisbursement In Me
            If pcfid.CaseFeeDisbursementID = pcfdID Then
                Return pcfid
            End If
        Next
        Return Nothing
    End Function
End Class
