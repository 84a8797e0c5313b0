Imports FENRIZA.SharedRemoting
Imports ElvaRo
Public Class cGLDetails
   Inherits cBaseGLDetails


Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
MyBase.New(pDB, pGlobal)
End Sub

<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
Public Sub New()
MyBase.New()
End Sub

   ''' <summary>
   ''' Reverses the sign of all entries glDetail amount and debit amount
   ''' and the absolute value of the credit/debit amounts is kept the same.
   ''' 
   ''' If the value was negative it allways results in a positive.
   ''' If it was positive it allways results in a negitive value.
   ''' </summary>
   ''' <remarks></remarks>
   Public Sub ReverseEntries()
      ' Each detail swaps its own debit and credit and negates its disburse amount. An empty
      ' collection is left unchanged, and calling this twice restores the original values.
      For Each glD As cGLDetail In Me
         glD.ReverseEntries()
      Next
   End Sub

End Class
