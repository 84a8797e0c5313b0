Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
''' -----------------------------------------------------------------------------
''' Project	 : CourtDataLayer
''' Class	 : cCaseDocumentService
''' -----------------------------------------------------------------------------
''' <summary>
'''(tblCaseDocumentService table has no MS_Description Extended Property) - Individual Row Class for the tblCaseDocumentService Table
''' </summary>
''' <CodeTemplate>Table_Item</CodeTemplate>
<System.ComponentModel.Description("(tblCaseDocumentService table has no MS_Description Extended Property) - Individual Row Class for the tblCaseDocumentService Table")> _
Public Class cCaseDocumentService
    Inherits cBaseCaseDocumentService
#Region " Class Definition "
    ''' <summary>
    ''' Use this constructor with the database and global. The parameterless one is marked as
    ''' failing on the web.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
End Class
