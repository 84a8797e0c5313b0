Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
'''<summary>Stores info regarding what motions can be declared per courttype/casetype. - Collection of cMotionType objects for tblMotionType Table</summary>
<Description("Stores info regarding what motions can be declared per courttype/casetype. - Collection of cMotionType objects for tblMotionType Table")> _
Public Class cMotionTypes
	Inherits cBaseMotionTypes

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As Business.cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' PARAMETERLESS OVERLOADED DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one
	'''   with New(_DB_,_GlobalClass) instead
	''' This OVERLOAD is defined here because when used with the one above it will ONLY show up in the intellisense
	'''   of the cDatabase._Tables... [like cDatabase._Tables.cASE.CaseDetail] when its c'tor is marked as OBSOLETE
	'''   thus users of the code won't instantiate this class and can't invoke the base classes parameterless c and cause bugs.
	''' </summary>
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with " & _
		"New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Falls back from court type plus case type, to the court type with CaseTypeID 0, to the
	''' general rows with both IDs 0. A known court type with no CaseTypeID 0 rows yields an empty
	''' list; it does not drop to the general rows.
	''' </summary>
	Public Function GetMotionTypes(ByVal pcourtTypeID As Int32, ByVal pCaseTypeID As Int32) As List(Of cMotionType)
		' The filtered lists keep this collection's enumeration order, so sorting here is what
		' orders the result.
		Sort("Description")
		If pcourtTypeID > 0 Then
			If ContainsCourtTypeID(pcourtTypeID) Then
				If pCaseTypeID > 0 Then
					If ContainsCourtTypeIDAndCaseTypeID(pcourtTypeID, pCaseTypeID) Then
						Return Me.GetByCourtTypeID_CaseTypeID(pcourtTypeID, pCaseTypeID)
					Else
						Return Me.GetByCourtTypeID_CaseTypeID(pcourtTypeID, 0)
					End If
				Else
					Return Me.GetByCourtTypeID_CaseTypeID(pcourtTypeID, 0)
				End If
			Else
				Return Me.GetByCourtTypeID_CaseTypeID(0, 0)
			End If
		Else
			Return Me.GetByCourtTypeID_CaseTypeID(0, 0)
		End If

	End Function

	''' <summary>
	''' Zero is matched literally, not as a wildcard: (5, 0) returns only rows with CourtTypeID 5
	''' and CaseTypeID 0, not every case type under court type 5.
	''' </summary>
	Private Function GetByCourtTypeID_CaseTypeID(ByVal pCourtTypeID As Integer, ByVal pCaseTypeID As Integer) As List(Of cMotionType)
		Dim lList As New List(Of cMotionType)
		For Each Motiontype As Business.cMotionType In Me
			If Motiontype.CourtTypeID = pCourtTypeID AndAlso Motiontype.CaseTypeID = pCaseTypeID Then
				lList.Add(Motiontype)
			End If
		Next
		Return lList
	End Function

	Public Function ContainsCourtTypeID(ByVal pCourtTypeID As Int32) As Boolean
		For Each Item As Business.cMotionType In Me
			If Item.CourtTypeID = pCourtTypeID Then Return True
		Next
		Return False
	End Function

	Public Function ContainsCourtTypeIDAndCaseTypeID(ByVal pCourtTypeID As Int32, ByVal pCaseTypeID As Int32) As Boolean
		For Each Item As Business.cMotionType In Me
			If Item.CourtTypeID = pCourtTypeID AndAlso Item.CaseTypeID = pCaseTypeID Then Return True
		Next
		Return False
	End Function

End Class
