Imports System
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cDocumentTemplateField objects for tblDocumentTemplateField Table
''' (tblDocumentTemplateField table has no MS_Description Extended Property)
''' </summary>
<Description("(tblDocumentTemplateField table has no MS_Description Extended Property) - Collection of cDocumentTemplateField objects for tblDocumentTemplateField Table")> _
Public Class cDocumentTemplateFields
    Inherits cBaseDocumentTemplateFields

    ''' <summary>
    ''' Passes the database and global to the base constructor, which decides whether they
    ''' replace the shared defaults.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Has no body: it relies on the base parameterless constructor and supplies neither a
    ''' database nor a global.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub
End Class


''' <summary>
''' (tblDocumentTemplateField table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentTemplateField Table
''' </summary>
<Description("(tblDocumentTemplateField table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentTemplateField Table")> _
Public Class cDocumentTemplateField
    Inherits cBaseDocumentTemplateField

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Same rule as the collection: prefer New(pDB, pGlobal) so the row carries its database
    ''' and global.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

End Class
