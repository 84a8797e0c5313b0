' Collection class for the transaction case table, adding a membership check that tells whether a
' given case ID appears among the loaded rows.
Imports System.ComponentModel

<Description("Stores case information for a transaction. - Collection of cTransactionCase objects for tblTransactionCase Table")> _
Public Class cTransactionCases
   Inherits cBaseTransactionCases

   Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB, pGlobal)
   End Sub

   <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
   Public Sub New()
      MyBase.New()
   End Sub

   'SEE IF THIS CASE IS IN THE PAYMENT case
   Public ReadOnly Property ContainsCase(ByVal pCaseID As Integer) As Boolean
      Get
         ' Linear scan over Items in index order that stops at the first matching CaseID; an empty
         ' collection returns False, and duplicate IDs still give True.
         For x As Integer = 0 To Me.Count - 1
            If Me.Items(x).CaseID = pCaseID Then
               Return True
            End If
         Next
         Return False
      End Get
   End Property

End Class
