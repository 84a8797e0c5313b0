''' <summary>
''' Collection of cLoginHistory objects
''' </summary>
Public Class cLoginHistories
    Inherits cBaseLoginHistories

    ''' <summary>
    ''' The parameterless constructor below is marked Obsolete with its error flag set True, so any
    ''' call to it fails to compile and callers must pass the database and global object here.
    ''' </summary>
    Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub 'New
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub 'New

End Class 'cLoginHistories
