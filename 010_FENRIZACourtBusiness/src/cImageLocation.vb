' The row class for tblImageLocation adds nothing beyond its constructors, which pass the database
' and global straight through to cBaseImageLocation.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("(tblImageLocation table has no MS_Description Extended Property) - Individual Row Class for the tblImageLocation Table")> _
Public Class cImageLocation
  Inherits cBaseImageLocation
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)

  End Sub

  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    MyBase.New()

  End Sub


End Class
