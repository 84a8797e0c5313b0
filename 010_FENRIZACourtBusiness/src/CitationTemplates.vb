' Wraps the tblCitationTemplate table in a collection class and a row class built on generated
' base classes. Besides forwarding constructors, the collection adds one lookup that finds an
' already loaded template by its TemplateKey.
Imports System.ComponentModel

<Description("(tblCitationTemplate table has no MS_Description Extended Property) - Collection of cCitationTemplate objects for tblCitationTemplate Table")> _
Public Class cCitationTemplates
	Inherits cBaseCitationTemplates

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
	''' Scans the loaded Items one by one. The True argument to String.Compare makes the match
	''' ignore case, so "abc" finds a template keyed "ABC". The first match wins, and Nothing comes
	''' back when no template matches or the collection is empty.
	''' </summary>
	Public Function GetTemplateByKey(ByVal key As String) As cCitationTemplate
		For Each t As cCitationTemplate In Me.Items
			If String.Compare(key, t.TemplateKey, True) = 0 Then
				Return t
			End If
		Next
		Return Nothing
	End Function

End Class

<Description("(tblCitationTemplate table has no MS_Description Extended Property) - Individual Row Class for the tblCitationTemplate Table")> _
Public Class cCitationTemplate
   Inherits cBaseCitationTemplate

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
