Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
''' <summary>
''' cEssentialFacts object. Provides extended functionality to the cBaseEssentialFacts class. 
''' Collection of cEssentialFact objects for tblEssentialFact Table
''' </summary>
<Description("Essential facts admin table used for populating essential fact fields on tblCaseCharge. - Collection of cEssentialFact objects for tblEssentialFact Table")> _
Public Class cEssentialFacts
	Inherits cBaseEssentialFacts

	''' <summary>
	''' Passes the database and global objects straight to cBaseEssentialFacts. This collection adds
	''' nothing beyond its constructors.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub
	
End Class

''' <summary>
''' cEssentialFact object. Provides extended functionality to the cBaseEssentialFact class. 
''' Individual Row Class for the tblEssentialFact Table
''' </summary>
<Description("Essential facts admin table used for populating essential fact fields on tblCaseCharge. - Individual Row Class for the tblEssentialFact Table")> _
Public Class cEssentialFact
	Inherits cBaseEssentialFact

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub
	
	''' <summary>
	''' Held only in this private field and starts as False. It is not passed to the base class, so
	''' it lasts only as long as this instance.
	''' </summary>
	Private _DefaultEssentialFact As Boolean = False
	Public Property DefaultEssentialFact() As Boolean
		Get
			Return _DefaultEssentialFact
		End Get
		Set(ByVal value As Boolean)
			_DefaultEssentialFact = value
		End Set
	End Property
End Class
