Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection of cComplianceType objects for tblComplianceType. The table class cBaseComplianceTypes holds the loaders.
''' </summary>
Public Class cComplianceTypes
	Inherits cBaseComplianceTypes

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' The compliance type with the given ComplianceTypeCode (compared without case and surrounding
	''' spaces); Nothing when none is loaded.
	''' </summary>
	Public Function GetByComplianceTypeCode(ByVal pComplianceTypeCode As String) As cComplianceType
		If pComplianceTypeCode Is Nothing Then Return Nothing
		For Each ct As cComplianceType In Me
			If ct.ComplianceTypeCode IsNot Nothing AndAlso String.Compare(ct.ComplianceTypeCode.Trim, pComplianceTypeCode.Trim, True) = 0 Then Return ct
		Next
		Return Nothing
	End Function

End Class
