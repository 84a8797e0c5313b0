''' <summary>
''' Collection type for email-document rows that adds only constructors. The parameterized
''' constructor passes the database connection and global context on to the base collection class.
''' </summary>
<System.ComponentModel.Description("(tblCaseEmailDocument table has no MS_Description Extended Property) - Collection of cCaseEmailDocument objects for tblCaseEmailDocument Table")>
Public Class cCaseEmailDocuments
    Inherits cBaseCaseEmailDocuments

#Region "Constructors"

    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class
