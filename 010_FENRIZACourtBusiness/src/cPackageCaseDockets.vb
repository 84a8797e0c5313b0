' Declares the package case docket collection and row classes as thin subclasses of their base
' classes. Each two-argument constructor passes the database and global objects straight to its
' base. The parameterless constructors are marked obsolete and have empty bodies.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Contains an entry for each Case Docket that is included in the package for routing  - Collection of cPackageCaseDocket objects for tblPackageCaseDocket Table")> _
Public Class cPackageCaseDockets
	Inherits cBasePackageCaseDockets

	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' The body is empty, so only the implicit base parameterless constructor runs; the Obsolete
	''' attribute makes the compiler warn at every call site.
	''' </summary>
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
	End Sub

End Class

<System.ComponentModel.Description("Contains an entry for each Case Docket that is included in the package for routing  - Individual Row Class for the tblPackageCaseDocket Table")> _
Public Class cPackageCaseDocket
	Inherits cBasePackageCaseDocket

	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
	End Sub

End Class
