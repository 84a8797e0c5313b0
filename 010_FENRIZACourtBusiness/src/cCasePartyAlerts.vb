' Declares the collection and row classes for case party alerts as thin subclasses of generated
' bases. They have no behaviour of their own beyond constructors.
Imports System.ComponentModel

<Description("Stores data for case party alerts. - Collection of cCasePartyAlert objects for tblCasePartyAlert Table")> _
Public Class cCasePartyAlerts
    Inherits cBaseCasePartyAlerts

    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub
End Class
<Description("Stores data for case party alerts. - Individual Row Class for the tblCasePartyAlert Table")> _
Public Class cCasePartyAlert
    Inherits cBaseCasePartyAlert

    ''' <summary>
    ''' Use this constructor, which passes the database and the global object to the base. The
    ''' parameterless one is marked Obsolete, so calling it raises a compiler warning.
    ''' </summary>
    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub

    'place developer overrides of class here.
End Class
