' Row class for tblTaskTypeDocketCode that adds no members of its own; both constructors hand
' straight off to cBaseTaskTypeDocketCode.
Imports System.ComponentModel

<Description("(tblTaskTypeDocketCode table has no MS_Description Extended Property) - Individual Row Class for the tblTaskTypeDocketCode Table")> _
Public Class cTaskTypeDocketCode
  Inherits cBaseTaskTypeDocketCode

  ''' <summary>
  ''' Passes the database and global objects on unchanged to the base constructor.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    MyBase.New()

  End Sub
End Class
