''' <summary>
''' Holds a party's display name and case-party ID, both fixed by the constructor and exposed
''' read-only, for listing parties in a case summary.
''' </summary>
Public Class cPartyThumbnail

#Region " Fields "
  Private _name As String = String.Empty
  Private _CasePartyID As Integer = 0

#End Region

#Region " Properties "
Public ReadOnly Property Name() As String
	Get
		Return _name
	End Get
End Property
Public ReadOnly Property CasePartyID() As Integer
	Get
		Return _CasePartyID
	End Get
End Property
#End Region

#Region " Publics "
Public Sub New(ByVal partyName As String, ByVal casePartyID As Integer)
	_CasePartyID = casePartyID
	_name = partyName
End Sub
#End Region

End Class
