' Concrete row class for tblPackage that adds nothing to cBasePackage beyond constructors; the
' two-argument one forwards the database and cGlobal, matching the signature CreateClassByName
' looks for.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

<Description("Contains the primary information for the group of documents being sent to a party, i.e. document routing - Individual Row Class for the tblPackage Table")> _
Public Class cPackage
    Inherits cBasePackage

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class
