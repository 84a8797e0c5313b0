' Collection class for tblOverride rows. It only passes its constructors on to cBaseOverrides, so
' all loading, saving and collection behaviour is inherited. Create it with the database and
' cGlobal.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports ElvaRo


<Description("(tblOverride table has no MS_Description Extended Property) - Collection of cOverride objects for tblOverride Table")> _
Public Class cOverrides
	Inherits cBaseOverrides

	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub


#Region " Reference Collections "
#End Region 'End Reference Collections


   End Class 'End Class cOverrides
