' Adds a bulk reset of the in-memory FoundInFeeDisbursements flag across the interest-type
' disbursement rows.
Imports FENRIZA.Court.BMDL
Imports FENRIZA.Court.BMTypes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared

<Description("(tblInterestTypeDisbursement table has no MS_Description Extended Property) - Collection of cInterestTypeDisbursement objects for tblInterestTypeDisbursement Table")> _
Public Class cInterestTypeDisbursements
	Inherits cBaseInterestTypeDisbursements
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		'Do not add any initialization code here, parameterized constructor is used when running on the client
	End Sub
	''' <summary>
	''' Sets the flag to False on every loaded row. Run it before a pass that marks matches, or
	''' flags left from an earlier pass stay set.
	''' </summary>
	Public Sub ClearFoundInFeeDisbursements()
		For Each itd As cInterestTypeDisbursement In Me
			itd.FoundInFeeDisbursements = False
		Next
	End Sub
End Class
