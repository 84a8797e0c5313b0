Imports System.ComponentModel
Imports FENRIZA.Framework

<Description("Links case notes to parties they are shared with. - Collection of cCaseNoteParty objects for tblCaseNoteParty Table")> _
Public Class cCaseNoteParties
    Inherits cBaseCaseNoteParties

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

<Description("Links case notes to parties they are shared with. - Individual Row Class for the tblCaseNoteParty Table")> _
Public Class cCaseNoteParty
    Inherits cBaseCaseNoteParty
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

End Class
