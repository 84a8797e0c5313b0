' Concrete collection class that adds nothing to cBaseDocketGroups except two constructors, each
' of which hands straight to the matching base constructor.
Imports System
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Math
Imports System.Collections.ObjectModel
Imports FENRIZA
Imports FENRIZA.SharedRemoting.Utils
Imports FENRIZA.SharedRemoting
Imports System.Windows.Forms
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Stores Groups of docket codes per court type - Collection of cDocketGroup objects for tblDocketGroup Table
''' </summary>
<Description("Stores Groups of docket codes per court type - Collection of cDocketGroup objects for tblDocketGroup Table")> _
Public Class cDocketGroups
   Inherits cBaseDocketGroups

#Region "Constructors"

   ''' <summary>
   ''' Passes the caller's database and global objects unchanged to the base constructor, so any
   ''' defaults applied to them come from cBaseDocketGroups.
   ''' </summary>
   Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB, pGlobal)
   End Sub

   ''' <summary>
   ''' Because of the Obsolete attribute, every call site using this constructor compiles with a
   ''' warning.
   ''' </summary>
   <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
   Public Sub New()
      MyBase.New()
   End Sub

#End Region

End Class
