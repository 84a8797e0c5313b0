' Gives command-to-shortcut mappings a bulk reset and a text form. The collection can put every
' row's shortcut back to its default, and each row turns into its command name when converted to a
' string.
Imports System.ComponentModel

<Description("Command/Keyboard Mappings - Collection of cCommandMap objects for tblCommandMap Table")> _
Public Class cCommandMaps
	Inherits cBaseCommandMaps

#Region " Constructors "
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub
#End Region

	''' <summary>
	''' Copies each loaded row's DefaultShortCut into ShortCut. When pbSave is False, the changes
	''' stay in memory until a later Save call.
	''' </summary>
	Public Overloads Sub ResetAllToDefaults(ByVal pbSave As Boolean)
		For Each t As cCommandMap In Me
			t.ShortCut = t.DefaultShortCut
		Next

		If pbSave Then Save()
	End Sub
End Class

<Description("Command/Keyboard Mappings - Individual Row Class for the tblCommandMap Table")> _
	Public Class cCommandMap
		Inherits cBaseCommandMap

#Region " Constructors "
		Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
			MyBase.New(pDB, pGlobal)
		End Sub
		<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
		Public Sub New()
			MyBase.New()
		End Sub
#End Region

		Public Overrides Function ToString() As String
			Return CommandName
		End Function
	End Class
