' Row class for the transaction case table, which stores case information for a transaction,
' adding only constructors over its generated base.
Imports System.ComponentModel

<Description("Stores case information for a transaction. - Individual Row Class for the tblTransactionCase Table")> _
Public Class cTransactionCase
   Inherits cBaseTransactionCase

   Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB, pGlobal)
   End Sub

   ''' <summary>
   ''' The attribute makes any call to this parameterless form raise a compile-time warning.
   ''' </summary>
   <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
   Public Sub New()
      MyBase.New()
   End Sub
End Class
