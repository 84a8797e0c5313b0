' Link row between an interest source on a case fee and one of that case fee's disbursements,
' carrying the share percentage. It reaches the case fee through its parent collections. Save and
' Delete also save or delete the case fee disbursement whose ID matches CaseFeeDisbursementID
' before acting on the row itself.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
<Description("Swing table creating relationship between a casefee's disbursements and a source of interest (CaseFeeInterest) - Individual Row Class for the tblCaseFeeInterestDisbursement Table")> _
Public Class cCaseFeeInterestDisbursement
    Inherits cBaseCaseFeeInterestDisbursement
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Walks disbursements collection to interest to interests collection to case fee, returning
    ''' Nothing at the first missing link.
    ''' </summary>
    Private ReadOnly Property ParentCaseFee() As cCaseFee
        Get
            If Not Me.ParentCaseFeeInterestDisbursements Is Nothing Then
                If Not Me.ParentCaseFeeInterestDisbursements.ParentCaseFeeInterest Is Nothing Then
                    With Me.ParentCaseFeeInterestDisbursements.ParentCaseFeeInterest
                        If Not .ParentCaseFeeInterests Is Nothing Then
                            If Not .ParentCaseFeeInterests.ParentCaseFee Is Nothing Then
                                Return .ParentCaseFeeInterests.ParentCaseFee
                            End If
                        End If
                    End With
                End If
            End If
            Return Nothing
        End Get
    End Property

    'complete override
    Public Overrides Sub Delete(Optional bSave As Boolean = False)
        ' Needs the row attached to a case fee; the linked disbursement is deleted with the same
        ' bSave flag before this row.
        If ParentCaseFee.CaseFeeDisbursements.Contains(Me.CaseFeeDisbursementID) Then ParentCaseFee.CaseFeeDisbursements.Item(Me.CaseFeeDisbursementID).Delete(bSave)
        MyBase.Delete(bSave)
    End Sub
    Public Overrides Function Save() As Integer
        ' The linked case fee disbursement is saved first, then this row.
        If ParentCaseFee.CaseFeeDisbursements.Contains(Me.CaseFeeDisbursementID) Then ParentCaseFee.CaseFeeDisbursements.Item(Me.CaseFeeDisbursementID).Save()
        Return MyBase.Save()
    End Function
End Class
