' Ties the tblCitationTemplateField collection and row classes to their generated base classes.
' Neither class adds members of its own, so both only pass their constructor arguments through.
' Each type has a parameterized constructor that forwards the database handle and the shared
' cGlobal object, and a parameterless one kept behind an Obsolete warning.
Imports System.ComponentModel

<Description("(tblCitationTemplateField table has no MS_Description Extended Property) - Collection of cCitationTemplateField objects for tblCitationTemplateField Table")> _
Public Class cCitationTemplateFields
   Inherits cBaseCitationTemplateFields

#Region " Constructors "
   ''' <summary>
   ''' Both arguments reach the base constructor unchanged, and this class stores nothing of its
   ''' own.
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

<Description("(tblCitationTemplateField table has no MS_Description Extended Property) - Individual Row Class for the tblCitationTemplateField Table")> _
Public Class cCitationTemplateField
   Inherits cBaseCitationTemplateField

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
