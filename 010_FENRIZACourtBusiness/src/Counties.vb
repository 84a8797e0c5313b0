' Holds counties and narrows them to the ones the logged-in party may work with. For role 1,
' MyCounties returns the whole collection. For any other role it loads and caches a second
' collection, using a query that joins counties, courts, court types and the party's court-type
' permissions. The FIPS and OBTS lookups scan whatever rows this instance holds, and ThisCounty
' applies the OBTS lookup to the configured county code.
Imports System.ComponentModel
Imports System.Text
<Description("County Table - Collection of cCounty objects for tblCounty Table")> _
Public Class cCounties
	Inherits cBaseCounties

#Region " Constructors "
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
	Public Sub New()
		MyBase.New()
	End Sub
#End Region

	''' <summary>
	''' Filled on the first access by a user who is not role 1 and then reused for the life of this
	''' instance. Permission changes made after that point are not seen until a new cCounties is
	''' created.
	''' </summary>
	Private _myCounties As cCounties = Nothing
	Public ReadOnly Property MyCounties() As cCounties
		Get
			' Role 1 sees every county already in this collection. Any other role gets only
			' counties with at least one court whose court type gives the party a RightPermission
			' of 1 or more.
			If GlobalClass.LoggedInParty.UserRoleID = 1 Then
				Return Me
			Else
				If _myCounties Is Nothing Then
					_myCounties = New cCounties(_DB, Me.GlobalClass)
					Dim sSQL As StringBuilder = New StringBuilder
					sSQL.Append("SELECT DISTINCT cty.* ")
					sSQL.Append("FROM")
					sSQL.Append("  tblCounty cty WITH(NOLOCK)")
					sSQL.Append("  INNER JOIN tblCourt crt WITH(NOLOCK)")
					sSQL.Append("    ON cty.CountyID=crt.CountyID")
					sSQL.Append("  INNER JOIN tblCourtType ct WITH(NOLOCK)")
					sSQL.Append("    ON crt.CourtID=ct.CourtID")
					sSQL.Append("  INNER JOIN dbo.fnGetPartyCourtTypesWithPermission(" & GlobalClass.LoggedInParty.PartyID & ") ctp")
					sSQL.Append("    ON ct.CourtTypeID=ctp.CourtTypeID")
					sSQL.Append(" WHERE")
					sSQL.Append("  ctp.RightPermission>=1")
					_myCounties.Load(sSQL.ToString)
				End If
				Return _myCounties
			End If
		End Get
	End Property

	Public Function GetByFipsCode(ByVal pcode As String) As cCounty
		For Each t As cCounty In Me
			If t.FipsCode = pcode Then
				Return t
			End If
		Next
		Return Nothing
	End Function

	Public Function GetByOBTSCode(ByVal pcode As String) As cCounty
		For Each t As cCounty In Me
			If t.OBTSCode = pcode Then
				Return t
			End If
		Next
		Return Nothing
	End Function

	''' <summary>
	''' Returns Nothing when no loaded county has an OBTSCode equal to Settings.CountyCode.
	''' </summary>
	Public ReadOnly Property ThisCounty() As cCounty
		Get
			Return Me.GetByOBTSCode(GlobalClass.Settings.CountyCode)
		End Get
	End Property
End Class

<Description("County Table - Individual Row Class for the tblCounty Table")> _
Public Class cCounty
	Inherits cBaseCounty

#Region " Constructors "
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
	Public Sub New()
		MyBase.New()
	End Sub
#End Region

End Class
