' Maps court types to the event types allowed for them. The collection's one method turns court
' type names, or a single court type ID, into an array of event type IDs as strings. Duplicates
' are dropped, and IDs keep the order in which they first appear.
Imports System.ComponentModel

<Description("Joiner table between tblCourtType and tblEventType. - Collection of cCourtTypeEventType objects for tblCourtTypeEventType Table")> _
Public Class cCourtTypeEventTypes
   Inherits cBaseCourtTypeEventTypes

#Region " Constructors "
   Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB, pGlobal)
   End Sub
   <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
   Public Sub New()
      MyBase.New()
   End Sub
#End Region

		''' <summary>
		''' When Settings.FilterEventsByCourtType is on and a court type ID is given, the names are
		''' ignored and the result is that court type's own CourtTypeEventTypes. Otherwise each row
		''' whose court type name equals one of the names, ignoring case, contributes its
		''' EventTypeID. When pCourtTypeIDToScheduleFor is positive, only rows of that court type
		''' count.
		''' </summary>
		Public Function EventTypeIDsByCourtTypes(ByVal paryCourtTypes() As String, Optional ByVal pCourtTypeIDToScheduleFor As Integer = 0) As String()
			Dim _list As New List(Of String)
			If GlobalClass.Settings.FilterEventsByCourtType AndAlso pCourtTypeIDToScheduleFor > 0 Then
				For Each ctet As cCourtTypeEventType In GlobalClass.CourtTypes(pCourtTypeIDToScheduleFor).CourtTypeEventTypes
					If Not _list.Contains(ctet.EventTypeID.ToString) Then
						_list.Add(ctet.EventTypeID.ToString)
					End If
				Next
			Else
				' paryCourtTypes must not be Nothing on this branch. Names drive the outer loop,
				' so the IDs come out grouped in the order the names were given.
				For x As Integer = 0 To paryCourtTypes.Length - 1
				For y As Integer = 0 To Me.Count - 1
					If String.Compare(GlobalClass.CourtTypes(Items(y).CourtTypeID).CourtType, paryCourtTypes(x), True) = 0 Then
						If pCourtTypeIDToScheduleFor > 0 Then
							If Items(y).CourtTypeID = pCourtTypeIDToScheduleFor Then
								If Not _list.Contains(Items(y).EventTypeID.ToString) Then
									_list.Add(Items(y).EventTypeID.ToString)
								End If
							End If
						Else
							If Not _list.Contains(Items(y).EventTypeID.ToString) Then
								_list.Add(Items(y).EventTypeID.ToString)
							End If
						End If
					End If
				Next
			Next
			End If
			Return _list.ToArray
		End Function
	End Class

	<Description("Joiner table between tblCourtType and tblEventType. - Individual Row Class for the tblCourtTypeEventType Table")> _
	Public Class cCourtTypeEventType
		Inherits cBaseCourtTypeEventType

#Region " Constructors "
		Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
			MyBase.New(pDB, pGlobal)
		End Sub
		<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
		Public Sub New()
			MyBase.New()
		End Sub
#End Region

	End Class
