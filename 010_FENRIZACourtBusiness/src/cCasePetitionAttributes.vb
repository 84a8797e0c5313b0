' Provides the collection and row classes for petition attribute records as subclasses of
' generated bases. This layer adds only constructors and an empty region reserved for custom
' properties.
Imports System.ComponentModel

<Description("(tblCasePetitionAttribute table has no MS_Description Extended Property) - Collection of cCasePetitionAttribute objects for tblCasePetitionAttribute Table")> _
Public Class cCasePetitionAttributes
    Inherits cBaseCasePetitionAttributes
    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub
End Class

<Description("(tblCasePetitionAttribute table has no MS_Description Extended Property) - Individual Row Class for the tblCasePetitionAttribute Table")> _
Public Class cCasePetitionAttribute
    Inherits cBaseCasePetitionAttribute
    ''' <summary>
    ''' Forwards the database and global object to the base row class. The parameterless overload
    ''' below is marked Obsolete and only calls the base's parameterless constructor.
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
