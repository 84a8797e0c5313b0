Imports System.ComponentModel


<Description("Stores info regarding what documentation is needed before an item can be purged. - Collection of cStorageItemTypePurgeDocumentation objects for tblStorageItemTypePurgeDocumentation Table")> _
Public Class cStorageItemTypePurgeDocumentations
	Inherits cBaseStorageItemTypePurgeDocumentations

	''' <summary>
	''' Do not use this constructor directly - it is required for Web Services, and is only public so it will run from other projects.  Doing so will produce unexpected results
	''' </summary>
	''' <remarks></remarks>
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
		Public Sub New()
		MyBase.New()
	End Sub

	' constructor to allow the class to be intiated with the needs of BOTH progressive and non-progressive databases
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' Finds the Underlying Record Class using the Code / Court Type Id and purge item's Court Type ID  or evidence type id
	''' </summary>
	''' <param name="pcode"></param>
	''' <param name="purgeItem"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function GetByCodeCourtTypeIDEvidenceType(ByVal pcode As String, purgeItem As IPurgeItem) As cStorageItemTypePurgeDocumentation
		For Each srq As cStorageItemTypePurgeDocumentation In Me
			If String.Equals(srq.Code, pcode, StringComparison.OrdinalIgnoreCase) Then
				Select Case True
					Case TypeOf purgeItem Is cCase
						If srq.CourtTypeID = purgeItem.CourtTypeID Then
							Return srq
						End If
					Case TypeOf purgeItem Is cEvidence
						If srq.EvidenceType = purgeItem.EvidenceTypeID Then
							Return srq
						End If
				End Select


			End If
		Next
		Return Nothing
	End Function

End Class

<Description("Stores info regarding what documentation is needed before an item can be purged. - Individual Row Class for the tblStorageItemTypePurgeDocumentation Table")> _
Public Class cStorageItemTypePurgeDocumentation
	Inherits cBaseStorageItemTypePurgeDocumentation

	' constructor to allow the class to be intiated with the needs of BOTH progressive and non-progressive databases
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' Do not use this constructor directly - it is required for Web Services, and is only public so it will run from other projects.  Doing so will produce unexpected results
	''' </summary>
	''' <remarks></remarks>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub
End Class
