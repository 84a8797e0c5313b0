Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

''' <summary>
''' Custom methods, properties, extensions, etc.. for the cViewOnRequests (tblViewOnRequest) Collection Class.
''' </summary>
<Description("Holds information regarding view on requests for casedockets. - Collection of cViewOnRequest objects for tblViewOnRequest Table")>
Public Class cViewOnRequests
	Inherits cBaseViewOnRequests

	''' <summary>
	''' Use this constructor. The parameterless one below is marked Obsolete and is not meant to
	''' be called directly.
	''' </summary>
	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
	Public Sub New()
		MyBase.New()
	End Sub

End Class
