Imports FENRIZA.SharedRemoting

''' <summary>
''' Row class for tblEfileParty. The table class cBaseEfileParty holds the fields; this class adds nothing yet.
''' </summary>
Public Class cEfileParty
	Inherits cBaseEfileParty

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.")> _
	Public Sub New()
		MyBase.New()
	End Sub

End Class
