Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
''' -----------------------------------------------------------------------------
''' Project	 : CourtDataLayer
''' Class	 : cCaseEmails
''' -----------------------------------------------------------------------------
''' <summary>
''' (tblCaseEmail table has no MS_Description Extended Property) - Collection of cCaseEmail objects for tblCaseEmail Table
''' </summary>
''' <history>
''' 	[Administrator]	2/9/2007	Created
''' </history>
''' <CodeTemplate>Table_Collection</CodeTemplate>
<System.ComponentModel.Description("(tblCaseEmail table has no MS_Description Extended Property) - Collection of cCaseEmail objects for tblCaseEmail Table")> _
Public Class cCaseEmails
    Inherits cBaseCaseEmails
#Region " Class Definition "
    ''' <summary>
    ''' Hands the database and global to the base class. Use this one, as the parameterless
    ''' constructor is marked as failing on the web.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
End Class
