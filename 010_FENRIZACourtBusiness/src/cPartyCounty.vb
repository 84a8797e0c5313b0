' Restricts the party collection and row classes to parties whose primary party type is "CTY".
' cPartyCounties loads only that type, creates cPartyCounty items with its own database and global
' objects, and throws when an item of another type is validated. cPartyComboItem only holds a
' display name and party ID.
Imports System.ComponentModel
Public Class cPartyComboItem
	Public Property DisplayName As String
	Public Property PartyID As Integer
End Class


Public Class cPartyCounties
	Inherits cParties
	Implements ISubPartyCollectionClass

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' With the Obsolete error flag set to True, any call to this constructor fails to compile.
	''' </summary>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
	Public Sub New()
		MyBase.New(Nothing, Nothing)
	End Sub

	Protected Overrides Function CreateTypeInstance() As cParty
		Return New cPartyCounty(_DB_, _GlobalClass)
	End Function

	Public Overrides Function Load() As Integer Implements ISubPartyCollectionClass.Load
		Return MyBase.LoadByPrimaryPartyType(Me.AssociatedPartyType)
	End Function

	''' <summary>
	''' Each party is closed through GlobalClass before the list is cleared and the base dispose
	''' runs.
	''' </summary>
	Public Overrides Sub Dispose()
		For Each t As cPartyCounty In Me
			GlobalClass.CloseGlobalParty(t)
		Next
		Me.Clear()
		MyBase.Dispose()
	End Sub

	Protected Overrides Function ValidateItemValid(ByVal pItem As cParty) As Boolean
		' A mismatch throws an ApplicationException naming the party ID and both types, so this
		' check never returns False.
		If pItem.PrimaryPartyType <> AssociatedPartyType Then
			Throw New ApplicationException("Attempted to load/add a partyid (" & CStr(pItem.ID) & ") that does not have a primarypartyof " & AssociatedPartyType & ", instead it had " & pItem.PrimaryPartyType)
		End If
		Return True
	End Function

	Public ReadOnly Property AssociatedPartyType() As String Implements ISubPartyCollectionClass.AssociatedPartyType
		Get
			Return "CTY"
		End Get
	End Property

End Class

<Description("Stores party information.  Parties can be either a plaintiff or a defendant. - Individual Row Class for the tblParty Table")> _
Public Class cPartyCounty
	Inherits cParty
	Implements ISubPartySingleItemClass

	Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
	Public Sub New()
		MyBase.New(Nothing, Nothing)
	End Sub

	Public ReadOnly Property AssociatedPartyType As String Implements ISubPartySingleItemClass.AssociatedPartyType
		Get
			Return "CTY"
		End Get
	End Property

	''' <summary>
	''' Example: PartyCode "A1" and DisplayName "North" give "A1 - North".
	''' </summary>
	Public ReadOnly Property ComboBoxDisplayMember2() As String
		Get
			Return PartyCode + " - " + DisplayName
		End Get
	End Property

End Class
