''' <summary>
''' Subclass of cBaseActionTasks adding no behavior; its constructor passes the database and global
''' object straight to the base.
''' </summary>
<System.ComponentModel.Description("Contains information about tasks to be performed. - Collection of cActionTask objects for tblActionTask Table")> _
Public Class cActionTasks : Inherits cBaseActionTasks

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Obsolete makes direct calls raise a compiler warning, steering callers to the parameterized
    ''' constructor.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        'this shoudl only be used for serialization purposes
    End Sub

End Class '/cActionTasks
