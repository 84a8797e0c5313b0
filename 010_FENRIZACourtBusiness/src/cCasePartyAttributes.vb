' Declares the collection and row classes for case party attribute records. Both inherit all their
' data handling from generated base classes, and this layer adds nothing but constructors.
Imports System.ComponentModel

<Description("Additional fields available to be customized for tracking additional case information. - Collection of cCasePartyAttribute objects for tblCasePartyAttribute Table")> _
Public Class cCasePartyAttributes
    Inherits cBaseCasePartyAttributes
    ''' <summary>
    ''' Collection and row constructors alike take the database and global object and hand them
    ''' straight to the base class. New code should call these rather than the parameterless
    ''' Obsolete overloads, which only invoke the base's empty constructor.
    ''' </summary>
    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub
End Class

<Description("Additional fields available to be customized for tracking additional case information. - Individual Row Class for the tblCasePartyAttribute Table")> _
Public Class cCasePartyAttribute
    Inherits cBaseCasePartyAttribute
    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub
    'place developer overrides of class here.
End Class
