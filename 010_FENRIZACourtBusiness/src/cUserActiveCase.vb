Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

''' <summary>
''' Custom methods, properties, extensions, etc.. for the cUserActiveCase (tblUserActiveCase) Item Class.
''' </summary>
<Description("(tblUserActiveCase table has no MS_Description Extended Property) - Individual Row Class for the tblUserActiveCase Table")>
Public Class cUserActiveCase
	Inherits cBaseUserActiveCase

	''' <summary>
	''' Use this constructor. The parameterless one below is marked Obsolete and is not meant to
	''' be called directly.
	''' </summary>
	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
	Public Sub New()
		MyBase.New()
	End Sub

End Class
