' Gives the tblCourtTerm table its hand-written collection and row classes on top of the generated
' bases. Both classes only forward constructors for now: the parameterized one passes the database
' handle and cGlobal along, and the parameterless one stays behind an Obsolete warning.
Imports System.ComponentModel

<Description("(tblCourtTerm table has no MS_Description Extended Property) - Collection of cCourtTerm objects for tblCourtTerm Table")> _
Public Class cCourtTerms
   Inherits cBaseCourtTerms

#Region " Constructors "
   ''' <summary>
   ''' Passes the database object and global context straight to the base without keeping anything
   ''' here.
   ''' </summary>
   Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB, pGlobal)
   End Sub
   <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
   Public Sub New()
      MyBase.New()
   End Sub
#End Region

End Class

<Description("(tblCourtTerm table has no MS_Description Extended Property) - Individual Row Class for the tblCourtTerm Table")> _
Public Class cCourtTerm
   Inherits cBaseCourtTerm

#Region " Constructors "
   Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB, pGlobal)
   End Sub
  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    MyBase.New()
  End Sub
#End Region

End Class
