' One sentencing presentation row with only constructors. The parameterized one hands the database
' and global objects to the base class, and the parameterless one is flagged obsolete.
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel

<Description("Stores info on how to display sentencing to the user - Individual Row Class for the tblSentencingPresentation Table")> _
Public Class cSentencingPresentation
    Inherits cBaseSentencingPresentation

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.new(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class
