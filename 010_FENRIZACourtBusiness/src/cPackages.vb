' Concrete collection class for tblPackage over cBasePackages; both constructors only forward to
' the base, and the two-argument form passes the database and cGlobal through.
Imports System.ComponentModel

<Description("Contains the primary information for the group of documents being sent to a party, i.e. document routing - Collection of cPackage objects for tblPackage Table")> _
Public Class cPackages
	Inherits cBasePackages

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub

End Class
