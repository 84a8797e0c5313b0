Imports System.ComponentModel

''' ----------------------------------------------------------------------------------------------------
''' <summary>
''' Stores info regarding purging of data/items. - Collection of cPurge objects for tblPurge Table
''' </summary>
''' ----------------------------------------------------------------------------------------------------
<Description("Stores info regarding purging of data/items. - Collection of cPurge objects for tblPurge Table")> _
Public Class cPurges
  Inherits cBasePurges

  ''' <summary>
  ''' Passes the database and global context to cBasePurges. The class adds no members of its own,
  ''' so all of its behaviour comes from the base collection.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  ''' <summary>
  ''' Marked Obsolete so that callers are warned at compile time to use the parameterized
  ''' constructor instead.
  ''' </summary>
  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
  Public Sub New()
    MyBase.New()
  End Sub

End Class
