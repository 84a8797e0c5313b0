' Row class for one share of an interest accrual assigned to one case fee disbursement. It adds
' only constructors that pass the database and global to the base. The parameterless one is marked
' obsolete.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
<Description("(tblCaseFeeInterestAccrualDisbursement table has no MS_Description Extended Property) - Individual Row Class for the tblCaseFeeInterestAccrualDisbursement Table")> _
Public Class cCaseFeeInterestAccrualDisbursement
    Inherits cBaseCaseFeeInterestAccrualDisbursement
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
End Class
