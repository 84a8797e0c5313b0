' Declares the collection and row classes for the case petition table; both only forward their
' constructors, so all loading, saving and lookup behaviour comes from the base classes.
Imports System.ComponentModel

<Description("(tblCasePetition table has no MS_Description Extended Property) - Collection of cCasePetition objects for tblCasePetition Table")> _
Public Class cCasePetitions
    Inherits cBaseCasePetitions

    ''' <summary>
    ''' The database handle and global object given here are kept by the base; derived rows in this
    ''' document reach them as _DB_ and GlobalClass.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub
End Class
<Description("(tblCasePetition table has no MS_Description Extended Property) - Individual Row Class for the tblCasePetition Table")> _
Public Class cCasePetition
    Inherits cBaseCasePetition

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub
End Class
