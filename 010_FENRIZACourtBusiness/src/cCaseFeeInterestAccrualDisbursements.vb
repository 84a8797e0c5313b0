' Collection of accrual-disbursement rows, one per share of an accrual across case fee
' disbursements. It adds only constructors passing the database and global to the base, and the
' parameterless one is marked obsolete.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
<Description("(tblCaseFeeInterestAccrualDisbursement table has no MS_Description Extended Property) - Collection of cCaseFeeInterestAccrualDisbursement objects for tblCaseFeeInterestAccrualDisbursement Table")> _
Public Class cCaseFeeInterestAccrualDisbursements
    Inherits cBaseCaseFeeInterestAccrualDisbursements
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
End Class
