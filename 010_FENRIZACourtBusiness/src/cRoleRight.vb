Partial Public Class cRoleRight
    Inherits cBaseRoleRight

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' The True flag turns any direct call in code into a compile error; serialization still uses
    ''' it.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New() 'manage the empty constructor and dissalow its use, only serialization uses this
        MyBase.New()
    End Sub
End Class
