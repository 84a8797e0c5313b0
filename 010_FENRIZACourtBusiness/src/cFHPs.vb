Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports ElvaRo


''' <summary>
''' Collection of tblJALVEVIA rows. All loading and saving comes from cBaseFHPs.
''' </summary>
<Description("(tblJALVEVIA table has no MS_Description Extended Property) - Collection of cJALVEVIA objects for tblJALVEVIA Table")> _
Public Class cFHPs
	Inherits cBaseFHPs

	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	''' <summary>
	''' This Obsolete attribute only raises a compiler warning, so existing calls still build.
	''' </summary>
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub


#Region " Reference Collections "
#End Region 'End Reference Collections


   End Class 'End Class cFHPs
