''' <summary>
''' (tblSentenceTemplate table has no MS_Description Extended Property) - Collection of cSentenceTemplate objects for tblSentenceTemplate Table
''' </summary>
<System.ComponentModel.Description("(tblSentenceTemplate table has no MS_Description Extended Property) - Collection of cSentenceTemplate objects for tblSentenceTemplate Table")> _
Public Class cSentenceTemplates
    Inherits cBaseSentenceTemplates

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Both arguments pass straight to cBaseSentenceTemplates.
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Obsolete makes the compiler warn callers; use New(pDB, pGlobal) so a database and global
    ''' are supplied.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class
