' Item class for one tblViewOnRequest row that adds a grouping key, a way to mark the request
' complete, and a shared helper that groups a list of requests by requester and by day.
' CompleteVOR only sets the two completion fields.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

''' <summary>
''' Custom methods, properties, extensions, etc.. for the cViewOnRequest (tblViewOnRequest) Item Class.
''' </summary>
<Description("Holds information regarding view on requests for casedockets. - Individual Row Class for the tblViewOnRequest Table")>
Public Class cViewOnRequest
	Inherits cBaseViewOnRequest

	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
	Public Sub New()
		MyBase.New()
	End Sub

	Public ReadOnly Property RequestKey As String
		Get
			' The email is lower-cased and the date is given as a short date string, so two
			' requests from the same address on the same day share a key whatever their time or
			' letter case.
			Return String.Format("{0}|{1}", VORRequestedByEmail.ToLower, VORDateRequested.ToShortDateString)
		End Get
	End Property

	Public Sub CompleteVOR(pCompleteDate As DateTime, pCompleteByUserID As Integer)
		VORDateCompleted = pCompleteDate
		VORCompleteByUserID = pCompleteByUserID
	End Sub

	Public Shared Function GetVORData(thelist As List(Of cViewOnRequest)) As SortedList(Of String, SortedList(Of Date, List(Of cViewOnRequest)))
		Dim requests As New SortedList(Of String, SortedList(Of Date, List(Of cViewOnRequest)))
		For Each vor As cViewOnRequest In thelist
			If vor.VORRequestedByEmail.Trim.Length > 0 Then
				' The outer key is the upper-cased email and the inner key is the date part of the
				' request, so requests at 9:00 and 15:00 on one day land in the same list.
				' Requests with a blank email are skipped.
				If Not requests.ContainsKey(vor.VORRequestedByEmail.ToUpper) Then requests.Add(vor.VORRequestedByEmail.ToUpper, New SortedList(Of Date, List(Of cViewOnRequest)))
				If Not requests(vor.VORRequestedByEmail.ToUpper).ContainsKey(vor.VORDateRequested.Date) Then requests(vor.VORRequestedByEmail.ToUpper).Add(vor.VORDateRequested.Date, New List(Of cViewOnRequest))
				requests(vor.VORRequestedByEmail.ToUpper)(vor.VORDateRequested.Date).Add(vor)
			End If
		Next
		Return requests
	End Function

End Class
