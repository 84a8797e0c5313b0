Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

''' <summary>
''' Custom methods, properties, extensions, etc.. for the cWebLinks (tblWebLink) Collection Class.
''' </summary>
<Description("(tblWebLink table has no MS_Description Extended Property) - Collection of cWebLink objects for tblWebLink Table")>
Public Class cWebLinks
	Inherits cBaseWebLinks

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
