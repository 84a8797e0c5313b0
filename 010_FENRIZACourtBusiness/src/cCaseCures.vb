Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
''' -----------------------------------------------------------------------------
''' Project	 : CourtDataLayer
''' Class	 : cCaseCures
''' -----------------------------------------------------------------------------
''' <summary>
''' (tblCaseCure table has no MS_Description Extended Property) - Collection of cCaseCure objects for tblCaseCure Table
''' </summary>
''' <CodeTemplate>Table_Collection</CodeTemplate>
<System.ComponentModel.Description("(tblCaseCure table has no MS_Description Extended Property) - Collection of cCaseCure objects for tblCaseCure Table")> _
Public Class cCaseCures
    Inherits cBaseCaseCures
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
