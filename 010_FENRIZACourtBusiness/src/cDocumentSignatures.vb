' Declares the collection and row classes for the document signature table; both consist only of
' constructors, so every behaviour comes from the base classes.
Imports System.ComponentModel

<Description("(tblDocumentSignature table has no MS_Description Extended Property) - Collection of cDocumentSignature objects for tblDocumentSignature Table")> _
Public Class cDocumentSignatures
    Inherits cBaseDocumentSignatures

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub
End Class
<Description("(tblDocumentSignature table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentSignature Table")> _
Public Class cDocumentSignature
    Inherits cBaseDocumentSignature

    ''' <summary>
    ''' Rows should come through this constructor so they carry the database handle and global
    ''' object the base relies on.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub
End Class
