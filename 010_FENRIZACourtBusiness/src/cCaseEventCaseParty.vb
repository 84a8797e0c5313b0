''' <summary>
''' Row object for one link between a case party and a case event that adds only constructors. The
''' parameterized constructor passes the database connection and global context on to the base
''' class.
''' </summary>
<System.ComponentModel.Description("Links CaseParty participants to a CaseEvent record - Individual Row Class for the tblCaseEventCaseParty Table")>
Public Class cCaseEventCaseParty
    Inherits cBaseCaseEventCaseParty

#Region "Constructors"

    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class
