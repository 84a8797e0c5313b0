' Row class for tblCaseReopenCaseParty; every column property, change event and dirty tracking
' comes from cBaseCaseReopenCaseParty, and this class adds only constructors and an in-memory
' flag.
Imports System.ComponentModel

<Description("Information linking Case Charges to specific reopen instances - Individual Row Class for the tblCaseReopenCaseParty Table")> _
Public Class cCaseReopenCaseParty
	Inherits cBaseCaseReopenCaseParty

	Private _isNeeded As Boolean = False

#Region "Constructors"

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub


	''' <summary>
	''' The base keeps pDB and pGlobal only when they are non-null and not the shared instances.
	''' </summary>
	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

#End Region

	''' <summary>
	''' Unlike the base column setters, this one skips ValueChanged and raises no event, and it has
	''' no DBColumn attribute.
	''' </summary>
	Public Property IsNeeded As Boolean
		Get
			Return _isNeeded
		End Get
		Set(value As Boolean)
			_isNeeded = value
		End Set
	End Property

End Class
