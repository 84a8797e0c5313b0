Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection of cFieldDefault objects for tblFieldDefault. The table class cBaseFieldDefaults holds the loaders.
''' </summary>
Public Class cFieldDefaults
	Inherits cBaseFieldDefaults

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub

End Class
