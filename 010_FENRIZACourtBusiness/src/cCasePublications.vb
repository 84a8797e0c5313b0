' Declares the collection and row classes for case publication records. All data handling is
' inherited from generated base classes, and only constructors appear here.
Imports System.ComponentModel

<Description("Stores case publication information. - Collection of cCasePublication objects for tblCasePublication Table")> _
Public Class cCasePublications
    Inherits cBaseCasePublications

    ''' <summary>
    ''' The database and the global object go unchanged to the base collection. The row class below
    ''' follows the same pattern, and both mark their parameterless overload Obsolete.
    ''' </summary>
    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub

End Class

<Description("Stores case publication information. - Individual Row Class for the tblCasePublication Table")> _
Public Class cCasePublication
    Inherits cBaseCasePublication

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
