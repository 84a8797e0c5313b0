Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
''' <summary>
''' cStatuteEssentialFacts object. Provides extended functionality to the cBaseStatuteEssentialFacts class. 
''' Collection of cStatuteEssentialFact objects for tblStatuteEssentialFact Table
''' </summary>
<Description("(tblStatuteEssentialFact table has no MS_Description Extended Property) - Collection of cStatuteEssentialFact objects for tblStatuteEssentialFact Table")> _
Public Class cStatuteEssentialFacts
	Inherits cBaseStatuteEssentialFacts


    ''' <summary>
    ''' Initializes a new instance of the <see cref="cStatuteEssentialFacts"/> class.
    ''' </summary>
    ''' <param name="pDB">The p DB.</param>
    ''' <param name="pGlobal">The p global.</param>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		' Hands pDB and pGlobal to cBaseStatuteEssentialFacts unchanged. This collection adds no
		' members beyond its constructors, so its behaviour is that of the base class.
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
    ''' Initializes a new instance of the <see cref="cStatuteEssentialFacts"/> class.
    ''' </summary>
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		' Builds the base without a database or global object; the parameterized constructor
		' supplies both.
		MyBase.New()
	End Sub
	
End Class

''' <summary>
''' cStatuteEssentialFact object. Provides extended functionality to the cBaseStatuteEssentialFact class. 
''' Individual Row Class for the tblStatuteEssentialFact Table
''' </summary>
<Description("(tblStatuteEssentialFact table has no MS_Description Extended Property) - Individual Row Class for the tblStatuteEssentialFact Table")> _
Public Class cStatuteEssentialFact
	Inherits cBaseStatuteEssentialFact

    ''' <summary>
    ''' Initializes a new instance of the <see cref="cStatuteEssentialFact"/> class.
    ''' </summary>
    ''' <param name="pDB">The p DB.</param>
    ''' <param name="pGlobal">The p global.</param>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		' The same holds for a single row: pDB and pGlobal go straight to
		' cBaseStatuteEssentialFact, and this class adds no members of its own.
		MyBase.New(pDB, pGlobal)
	End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="cStatuteEssentialFact"/> class.
    ''' </summary>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub
	
End Class
