Imports FENRIZA.Court.BMDL
Imports FENRIZA.Court.BMTypes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared

''' <summary>
''' Collection of escrow account rows. It adds nothing to the base collection besides
''' constructors.
''' </summary>
<Description("(tblEscrowAccount table has no MS_Description Extended Property) - Collection of cEscrowAccount objects for tblEscrowAccount Table")> _
Public Class cEscrowAccounts
	Inherits cBaseEscrowAccounts
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	''' <summary>
	''' This form has no database or global context. Use the two-argument constructor.
	''' </summary>
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		'Do not add any initialization code here, parameterized constructor is used when running on the client
	End Sub
End Class
