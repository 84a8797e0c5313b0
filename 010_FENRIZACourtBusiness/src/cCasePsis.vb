' Declares the collection and row classes for case PSI records. Both are thin subclasses of
' generated bases that add only constructors and an empty custom-property region.
Imports System.ComponentModel

<Description("stores data concerning Pre Trial Investigations - Collection of cCasePsi objects for tblCasePsi Table")> _
Public Class cCasePsis
    Inherits cBaseCasePsis
    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub
End Class

<Description("stores data concerning Pre Trial Investigations - Individual Row Class for the tblCasePsi Table")> _
Public Class cCasePsi
    Inherits cBaseCasePsi
    ''' <summary>
    ''' Passes the database and global object to the base row class. The parameterless overload is
    ''' marked Obsolete and triggers a compiler warning if used.
    ''' </summary>
    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub
    'place developer overrides of class here.
#Region "custom properties- see Notes tab of all classes for these"


#End Region
End Class
