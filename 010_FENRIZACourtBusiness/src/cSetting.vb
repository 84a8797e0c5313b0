' A single setting row; every constructor marks it as having no child table. The globals argument
' is ignored and passed on to the database-only constructor, and the empty constructor is a
' compile-time error for callers.
Partial Public Class cSetting
    Inherits cBaseSetting

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase)
        MyBase.New(pDB)
        _HasChildTable = False
    End Sub
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal globals As cGlobal)
        Me.New(pDb)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New() 'manage the empty constructor and dissalow its use, only serialization uses this
        MyBase.New()
        _HasChildTable = False
    End Sub
End Class
