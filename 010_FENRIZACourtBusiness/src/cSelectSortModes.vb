Imports FENRIZA.Court.BMDL
Imports FENRIZA.Court.BMTypes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared

''' <summary>
''' Collection class for tblSelectSortMode. It adds only constructors to the base collection.
''' </summary>
<Description("Holds the select and sort modes for In Court Processing - Collection of cSelectSortMode objects for tblSelectSortMode Table")> _
Public Class cSelectSortModes
	Inherits cBaseSelectSortModes
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
		'Do not initialize anything that is already initialized in table class
	End Sub
	''' <summary>
	''' This form has no database or global context. Create instances with the two-argument
	''' constructor.
	''' </summary>
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		'Do not initialize anything that is already initialized in table class
	End Sub
End Class
