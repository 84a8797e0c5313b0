<System.ComponentModel.Description("Links statutes to court types. - Collection of cCourtTypeStatute objects for tblCourtTypeStatute Table")> _
Public Class cCourtTypeStatutes
    Inherits cBaseCourtTypeStatutes

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Preferred constructor; passes the connection and cGlobal on to the base collection of
        ' statute links.
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Marked Obsolete, so every call to it compiles with a warning; use the constructor above.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
End Class

<System.ComponentModel.Description("Links statutes to court types. - Individual Row Class for the tblCourtTypeStatute Table")> _
Public Class cCourtTypeStatute
    Inherits cBaseCourtTypeStatute

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Preferred constructor for a single court-type-to-statute row.
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' DO NOT USE This (CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead)
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
End Class
