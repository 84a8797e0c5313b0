' Concrete row class for tblEventTypeFee that hands its database and global object straight to
' cBaseEventTypeFee; the Obsolete attribute makes the compiler warn on any use of the
' parameterless constructor.
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting


<System.ComponentModel.Description("(tblEventTypeFee table has no MS_Description Extended Property) - Individual Row Class for the tblEventTypeFee Table")>
Public Class cEventTypeFee
    Inherits cBaseEventTypeFee

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB,pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> Public Sub New()
        MyBase.New()
    End Sub

End Class
