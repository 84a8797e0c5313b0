Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

''' <summary>
''' Custom methods, properties, extensions, etc.. for the cAgencyStatutes (tblAgencyStatute) Collection Class.
''' </summary>
<Description("(tblAgencyStatute table has no MS_Description Extended Property) - Collection of cAgencyStatute objects for tblAgencyStatute Table")>
Public Class cAgencyStatutes
	Inherits cBaseAgencyStatutes

	''' <summary>
	''' Passes both arguments to cBaseAgencyStatutes, which keeps each only when it differs from
	''' the shared instance.
	''' </summary>
	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
	Public Sub New()
		MyBase.New()
	End Sub

End Class
