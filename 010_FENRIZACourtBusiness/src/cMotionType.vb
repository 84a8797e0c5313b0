Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
'''<summary>Stores info regarding what motions can be declared per courttype/casetype. - Individual Row Class for the tblMotionType Table</summary>
<Description("Stores info regarding what motions can be declared per courttype/casetype. - Individual Row Class for the tblMotionType Table")> _
Public Class cMotionType
	Inherits cBaseMotionType

#Region " Methods "

	''' <summary>
	''' PARAMETERIZED CONSTRUCTOR
	''' BY DECLARING NEW () WITH PARAMS WE OVERRIDE THE BASE CLASSES DEFAULT CONSTURCTOR
	''' BUT WE CAN'T EXECUTE THE BASE CLASSES DEFAULT c THUS WE NEED TO RE-CREATE THE ENVIRONMENT IN THIS c
	''' SO OUR ITEM WORKS i.e. _FIELDS,_TABLENAME... etc. IS ALL INITIALIZED
	''' </summary>
	''' <param name="pDB"></param>
	''' <remarks>if pDB is passed as null we'll grab the current socket context _DB_</remarks>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As Business.cGlobal)
		' All setup of fields and table name is left to the base constructor; this class adds no
		' state of its own.
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' PARAMETERLESS OVERLOADED DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one
	'''   with New(_DB_,_GlobalClass) instead
	''' This OVERLOAD is defined here because when used with the one above it will ONLY show up in the intellisense
	'''   of the cDatabase._Tables... [like cDatabase._Tables.cMotionType.MotionType] when its c'tor is marked as OBSOLETE
	'''   thus users of the code won't instantiate this class and can't invoke the base classes parameterless c and cause bugs.
	''' </summary>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with " & _
		"New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		' The Obsolete attribute has no error flag, so a direct call still compiles, with a
		' warning, rather than failing the build.
		MyBase.New()
	End Sub

#End Region

End Class
