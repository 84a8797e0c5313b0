Imports System.ComponentModel

''' <summary>
''' stores visibility,caption, and sequence information for icp sentencing buttons - Individual Row Class for the tblIcpPresentationSentencingButton Table
''' </summary>
''' <remarks></remarks>
<Description("stores visibility,caption, and sequence information for icp sentencing buttons - Individual Row Class for the tblIcpPresentationSentencingButton Table")>
Public Class cIcpPresentationSentencingButton
	Inherits cBaseIcpPresentationSentencingButton

	''' <summary>
	''' Single sentencing button row. Pass the database and globals; the parameterless
	''' constructor is obsolete because it fails on the web.
	''' </summary>
	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
	Public Sub New()
		MyBase.New()
	End Sub

End Class
