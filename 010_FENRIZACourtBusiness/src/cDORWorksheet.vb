Imports FENRIZA.Court.BMDL
Imports FENRIZA.Court.BMTypes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared

''' <summary>
''' Row class for tblDORWorksheet. It adds nothing to the base table class apart from its
''' constructors.
''' </summary>
<Description("(tblDORWorksheet table has no MS_Description Extended Property) - Individual Row Class for the tblDORWorksheet Table")> _
Public Class cDORWorksheet
	Inherits cBaseDORWorksheet
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
		'Do not initialize anything that is already initialized in table class
	End Sub
	''' <summary>
	''' This form leaves no database or global context. Use the two-argument constructor
	''' instead.
	''' </summary>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		'Do not initialize anything that is already initialized in table class
	End Sub

End Class
