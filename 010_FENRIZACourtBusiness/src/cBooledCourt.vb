Imports FENRIZA.SharedRemoting

''' <summary>
''' Row class for tblBookedCourts. The table class cBaseBooledCourt holds the fields; this class adds nothing yet.
''' </summary>
Public Class cBooledCourt
	Inherits cBaseBooledCourt

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.")> _
	Public Sub New()
		MyBase.New()
	End Sub

End Class
