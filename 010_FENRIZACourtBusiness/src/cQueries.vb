' Adds lookups over the query collection by key, by key and type, by special-use code with or
' without a court type, and by type into a new collection that shares the same database and global
' context. Each single-item lookup returns the first match in enumeration order, or Nothing.
Imports FENRIZA.SharedRemoting

Public Class cQueries
	Inherits cBaseQueries

	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
Public Sub New()
	MyBase.New()
End Sub

	Public Function GetQueryByKeyAndType(psKeyName As String, psQueryType As String) As cQuery
		For Each lQuery In Me
			' Both key and type are compared case-insensitively through ToLower.
			If lQuery.QueryKey.ToLower = psKeyName.ToLower AndAlso psQueryType.ToLower = lQuery.QueryType.ToLower Then
				Return lQuery
			End If
		Next
		Return Nothing
	End Function
	Public Function GetByQueryType(psQueryType As String) As cQueries

		Dim lQueries As New cQueries(Me._DB_, Me._GlobalClass)
		Try
			For Each lQ As cQuery In Me
				' Unlike the key lookups, this type comparison is case-sensitive; any failure is
				' rethrown with the original exception as inner.
				If lQ.QueryType = psQueryType Then
					lQueries.Add(lQ)
				End If
			Next
		Catch ex As Exception
			Throw New ApplicationException("On GetByQueryType : " & ex.Message, ex)
		End Try

		Return lQueries
	End Function

	Public Function GetQueryByKey(psKeyName As String) As cQuery
		For Each lQuery In Me
			If lQuery.QueryKey.ToLower = psKeyName.ToLower Then
				Return lQuery
			End If
		Next
		Return Nothing
	End Function

	Public Function GetByCourtTypeSpecialUseCode(pCourtTypeID As Integer, pSpecialUsecode As Int16) As cQuery
		For Each lQ As cQuery In Me
			If lQ.SpecialUseCode = pSpecialUsecode AndAlso lQ.CourtTypeEnabled(pCourtTypeID) Then
				Return lQ
			End If
		Next
		'none found
		Return Nothing
	End Function
	Public Function GetBySpecialUseCode(pSpecialUsecode As Int16) As cQuery
		For Each lQ As cQuery In Me
			If lQ.SpecialUseCode = pSpecialUsecode Then
				Return lQ
			End If
		Next
		'none found
		Return Nothing
	End Function

	Public Sub ClearAllQueryFields()
		For Each lQ As cQuery In Me

			' Preservation is turned off on each query before clearing, and it stays off
			' afterwards.
			lQ.PreserveUserEnteredValues = False
			lQ.ClearQueryFieldValues(False)
		Next

	End Sub

End Class
