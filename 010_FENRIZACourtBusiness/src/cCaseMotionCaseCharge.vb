Imports System.ComponentModel
Imports FENRIZA.Framework

<Description("Stores links between a casemotion and casecharges. - Collection of cCaseMotionCaseCharge objects for tblCaseMotionCaseCharge Table")> _
Public Class cCaseMotionCaseCharges
    Inherits cBaseCaseMotionCaseCharges

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    ''' <summary>
    ''' Leaves the database and global context unset. Use the constructor that takes them.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

End Class

<Description("Stores links between a casemotion and casecharges. - Individual Row Class for the tblCaseMotionCaseCharge Table")> _
Public Class cCaseMotionCaseCharge
    Inherits cBaseCaseMotionCaseCharge
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

End Class
