Option Explicit On

Imports System.ComponentModel
Imports FENRIZA.SharedRemoting


''' <summary>
''' Row class for tblOverride. It adds nothing to cBaseOverride.
''' </summary>
<Description("(tblOverride table has no MS_Description Extended Property) - Individual Row Class for the tblOverride Table")> _
Public Class cOverride
	Inherits cBaseOverride


#Region " Constructors "

	''' <summary>
	''' Creates a new cOverride class, used in Saving/Loading
	''' </summary>
	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub 'New

	''' <summary>
	''' The Obsolete attribute has no error flag, so this constructor still compiles with a
	''' warning. New code should pass the database and global class.
	''' </summary>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub 'New

#End Region  'end Constructors - New()

#Region " Basic Properties "
#End Region  'end Basic Properties

#Region " Reference Properties "
#End Region  'end Reference Properties

#Region " Custom Code "
#End Region  'end Custom Code

   End Class 'End Class cOverride
