' Concrete escrow account row class that adds no members and passes both constructor forms
' straight to cBaseEscrowAccount.
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting


Public Class cEscrowAccount
    Inherits cBaseEscrowAccount


#Region "Constructors/Destructors/Initializers"
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class
