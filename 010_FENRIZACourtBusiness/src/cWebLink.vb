Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

''' <summary>
''' Custom methods, properties, extensions, etc.. for the cWebLink (tblWebLink) Item Class.
''' </summary>
<Description("(tblWebLink table has no MS_Description Extended Property) - Individual Row Class for the tblWebLink Table")>
Public Class cWebLink
	Inherits cBaseWebLink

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
