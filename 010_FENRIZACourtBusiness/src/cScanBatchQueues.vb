' Collection class for tblScanBatchQueue rows. It adds only two constructors that forward to the
' generated base: a parameterless one, and one taking the database and global objects used
' elsewhere.
Imports System.Data.SqlClient
Imports FENRIZA.Core
Imports System.ComponentModel

<Description("(tblScanBatchQueue table has no MS_Description Extended Property) - Collection of cScanBatchQueue objects for tblScanBatchQueue Table")> Public Class cScanBatchQueues
    Inherits FENRIZA.Court.Business.cBaseScanBatchQueues
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
End Class
