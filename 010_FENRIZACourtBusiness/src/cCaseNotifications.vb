Imports System.ComponentModel
Imports FENRIZA.Framework

<Description("History of notifications sent on cases. - Collection of cCaseNotification objects for tblCaseNotification Table")> _
Public Class cCaseNotifications
    Inherits cBaseCaseNotifications

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

End Class
