' Collection of sentencing template rows holding only constructors. The database and global
' objects go to the base collection, and the parameterless constructor is flagged obsolete.
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
Imports System.Xml.Serialization

<Description("Stores sentencing templates by judge and statute. - Collection of cSentencingTemplate objects for tblSentencingTemplate Table")> _
Public Class cSentencingTemplates
    Inherits cBaseSentencingTemplates

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class
