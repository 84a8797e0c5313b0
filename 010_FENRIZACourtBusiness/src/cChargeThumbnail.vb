' Holds one charge's phase, count, code and description for a case summary and renders them as a
' single display line through Item; only Phase can change after construction.
Imports FENRIZA.Court.DAL


Public Class cChargeThumbnail

#Region " Fields "

  Private _chargePhase As String = String.Empty
  Private _chargeCount As Integer
  Private _chargeCode As String = String.Empty
  Private _description As String = String.Empty
  Private _status As String = String.Empty

#End Region

#Region " Properties "
Public Property [Phase]() As String
	Get
		Return _chargePhase
	End Get
	Set(ByVal value As String)
		_chargePhase = value
	End Set
End Property
Public ReadOnly Property Item() As String
	Get
		' The count is left-padded to three characters: count 7, code ABC, description Theft and
		' phase C give "Count   7 : Phase C (ABC) Theft".
		Return String.Format("Count {0} : Phase {3} ({1}) {2}", _chargeCount.ToString.PadLeft(3, Convert.ToChar(" ")), _chargeCode, _description, _chargePhase)
	End Get
End Property
#End Region

#Region " Publics "
Public Sub New(ByVal phase As String, ByVal count As Integer, ByVal code As String, ByVal description As String)
	_chargePhase = phase
	_chargeCount = count
	_chargeCode = code
	_description = description
End Sub

#End Region

End Class
