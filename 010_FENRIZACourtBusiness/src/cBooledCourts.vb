Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection of cBooledCourt objects for tblBookedCourts. The table class cBaseBooledCourts holds the loaders.
''' </summary>
Public Class cBooledCourts
	Inherits cBaseBooledCourts

	Public Sub New(ByVal pGlobal As cGlobal)
		MyBase.New(pGlobal)
	End Sub

	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub

End Class
