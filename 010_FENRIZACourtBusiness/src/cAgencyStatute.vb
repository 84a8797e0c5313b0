Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

''' <summary>
''' Custom methods, properties, extensions, etc.. for the cAgencyStatute (tblAgencyStatute) Item Class.
''' </summary>
<Description("(tblAgencyStatute table has no MS_Description Extended Property) - Individual Row Class for the tblAgencyStatute Table")>
Public Class cAgencyStatute
	Inherits cBaseAgencyStatute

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
