' Pairs a collection class and a row class for tblDepartment, each adding only constructors that
' forward to cBaseDepartments and cBaseDepartment.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

''' -----------------------------------------------------------------------------
''' Collection:      cDepartments
''' -----------------------------------------------------------------------------
<DescriptionAttribute("Stores information about the departments in the county. - Collection of cDepartment objects for tblDepartment Table")> _
Public Class cDepartments
  Inherits cBaseDepartments

  ''' <summary>
  ''' Passes the database and global context straight to the base collection.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  ''' <summary>
  ''' Empty body; the base parameterless constructor is called implicitly, so the caller supplies no
  ''' context.
  ''' </summary>
  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
  End Sub

End Class

''' -----------------------------------------------------------------------------
''' Class:      cDepartment
''' -----------------------------------------------------------------------------
<DescriptionAttribute("Stores information about the departments in the county. - Individual Row Class for the tblDepartment Table")> _
Public Class cDepartment
  Inherits cBaseDepartment

  ''' <summary>
  ''' Passes the database and global context straight to the base row class.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  ''' <summary>
  ''' Empty body; relies on the implicit call to the base parameterless constructor.
  ''' </summary>
  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
  End Sub

End Class
