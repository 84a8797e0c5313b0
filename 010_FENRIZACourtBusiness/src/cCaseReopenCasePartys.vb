' Collection class for cCaseReopenCaseParty rows; primary-key loading, in-memory lookup and the
' parent cCaseReopen link all come from cBaseCaseReopenCasePartys.
Imports System.ComponentModel

<Description("Information linking Case Parties to specific reopen instances - Collection of cCaseReopenCaseParty objects for tblCaseReopenCaseParty Table")> _
Public Class cCaseReopenCasePartys
	Inherits cBaseCaseReopenCasePartys

#Region "Constructors"

	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' The base stores each argument only when it is non-null and not the shared instance,
	''' otherwise falling back to GlobalsShared.
	''' </summary>
	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

#End Region

End Class
