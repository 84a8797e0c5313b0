Imports FENRIZA.Court.BMDL
Imports FENRIZA.Court.BMTypes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared

''' <summary>
''' Collection of interest type rows. It adds nothing to the base collection besides
''' constructors.
''' </summary>
<Description("Stores different county specific interest types and all data associated with the interest. - Collection of cInterestType objects for tblInterestType Table")> _
Public Class cInterestTypes
	Inherits cBaseInterestTypes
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
