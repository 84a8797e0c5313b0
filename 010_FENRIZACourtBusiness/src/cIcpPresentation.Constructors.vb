' Gives the row class its two constructors, each passing straight to the base class, so any setup
' lives in the base class.
Imports System.ComponentModel

<Description("Stores information about how to display icp - Individual Row Class for the tblIcpPresentation Table")>
Public Class cIcpPresentation
	Inherits cBaseIcpPresentation

	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' Obsolete flags every call to this form with a warning, steering callers to the form that
	''' takes a database and global context.
	''' </summary>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
	Public Sub New()
		MyBase.New()
	End Sub

End Class
