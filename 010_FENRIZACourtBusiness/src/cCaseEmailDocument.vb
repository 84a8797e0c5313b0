''' <summary>
''' Row object for a single email-document record, which a case email uses to tie a case docket to
''' its attachments. It adds only constructors, and the parameterized one passes the database and
''' global context to the base class.
''' </summary>
<System.ComponentModel.Description("(tblCaseEmailDocument table has no MS_Description Extended Property) - Individual Row Class for the tblCaseEmailDocument Table")>
Public Class cCaseEmailDocument
    Inherits cBaseCaseEmailDocument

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
