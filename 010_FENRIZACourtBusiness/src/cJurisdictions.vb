' Forwards the database and global context to the base collection; the parameterless constructor
' is barred by an Obsolete error flag.
Imports System.Xml.Serialization

Imports FENRIZA.SharedRemoting

Public Class cJurisdictions
	Inherits cBaseJurisdictions

	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
Public Sub New()
	MyBase.New()
End Sub


End Class
