' Adds a combo-box label to the base jurisdiction record; construction needs the database and
' global context.
Imports System.Xml.Serialization

Imports FENRIZA.SharedRemoting

Public Class cJurisdiction
	Inherits cBaseJurisdiction

Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
	MyBase.New(pDB, pGlobal)
End Sub

<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
Public Sub New()
	MyBase.New()
End Sub

	Public ReadOnly Property ComboBoxDisplayMember As String
		Get
		' For example, code 12 with name North gives "12 - North".
		Return Me.UserCode & " - " & Me.JurisdictionName
					End Get
	End Property

End Class
