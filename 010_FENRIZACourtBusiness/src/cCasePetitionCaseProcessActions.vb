' Defines the collection and row classes that tie petitions to case process actions. Everything
' apart from the constructors comes from the generated base classes, and the custom-property
' region of the row class is empty.
Imports System.ComponentModel

<Description("(tblCasePetitionCaseProcessAction table has no MS_Description Extended Property) - Collection of cCasePetitionCaseProcessAction objects for tblCasePetitionCaseProcessAction Table")> _
Public Class cCasePetitionCaseProcessActions
    Inherits cBaseCasePetitionCaseProcessActions
    ''' <summary>
    ''' Hands the database and the global object unchanged to the base collection.
    ''' </summary>
    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub
End Class

<Description("(tblCasePetitionCaseProcessAction table has no MS_Description Extended Property) - Individual Row Class for the tblCasePetitionCaseProcessAction Table")> _
Public Class cCasePetitionCaseProcessAction
    Inherits cBaseCasePetitionCaseProcessAction
    ''' <summary>
    ''' Same pattern for the row class. Prefer this overload to the Obsolete parameterless one.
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
