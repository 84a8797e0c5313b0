Imports FENRIZA.Court.BMDL
Imports FENRIZA.Court.BMTypes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared

<Description("Holds data about Batch Types for a county. - Collection of cScanBatchType objects for tblScanBatchType Table")> _
Public Class cScanBatchTypes
	Inherits cBaseScanBatchTypes
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
		'Do not initialize anything that is already initialized in table class
	End Sub
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		'Do not initialize anything that is already initialized in table class
	End Sub
	''' <summary>
	''' Returns a new collection holding the batch types whose right the current user can
	''' access. The result is empty when none qualify.
	''' </summary>
	Public Function GetByPermissions() As cScanBatchTypes
		Dim coll As New cScanBatchTypes(_DB_, GlobalClass)
		For Each sb As cScanBatchType In Me
			If _DB.CurrentUser.Rights.CanAccess(sb.RightName) Then
				coll.Add(sb)
				' ParentCollection points to this unfiltered collection, not the returned one.
				sb.ParentCollection = Me
			End If
		Next
		Return coll
	End Function
   End Class
