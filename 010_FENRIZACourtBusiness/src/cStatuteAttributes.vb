Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
''' <summary>
''' cStatuteAttributes object. Provides extended functionality to the cBaseStatuteAttributes class. 
''' Collection of cStatuteAttribute objects for tblStatuteAttribute Table
''' </summary>
<Description("(tblStatuteAttribute table has no MS_Description Extended Property) - Collection of cStatuteAttribute objects for tblStatuteAttribute Table")> _
Public Class cStatuteAttributes
	Inherits cBaseStatuteAttributes


    ''' <summary>
    ''' Initializes a new instance of the <see cref="cStatuteAttributes"/> class.
    ''' </summary>
    ''' <param name="pDB">The p DB.</param>
    ''' <param name="pGlobal">The p global.</param>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		' Hands pDB and pGlobal to cBaseStatuteAttributes unchanged. This collection adds no
		' members of its own beyond its constructors, so its behaviour is that of the base class.
		MyBase.New(pDB, pGlobal)
	End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="cStatuteAttributes"/> class.
    ''' </summary>
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		' Builds the base without a database or global object; the parameterized constructor
		' supplies both.
		MyBase.New()
	End Sub
	
End Class

''' <summary>
''' cStatuteAttribute object. Provides extended functionality to the cBaseStatuteAttribute class. 
''' Individual Row Class for the tblStatuteAttribute Table
''' </summary>
<Description("(tblStatuteAttribute table has no MS_Description Extended Property) - Individual Row Class for the tblStatuteAttribute Table")> _
Public Class cStatuteAttribute
	Inherits cBaseStatuteAttribute


    ''' <summary>
    ''' Initializes a new instance of the <see cref="cStatuteAttribute"/> class.
    ''' </summary>
    ''' <param name="pDB">The p DB.</param>
    ''' <param name="pGlobal">The p global.</param>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		' The same holds for a single row: pDB and pGlobal go straight to cBaseStatuteAttribute,
		' and this class adds no members of its own.
		MyBase.New(pDB, pGlobal)
	End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="cStatuteAttribute"/> class.
    ''' </summary>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub
	
End Class
