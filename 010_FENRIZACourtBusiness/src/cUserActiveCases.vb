Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting

''' <summary>
''' Custom methods, properties, extensions, etc.. for the cUserActiveCases (tblUserActiveCase) Collection Class.
''' </summary>
<Description("(tblUserActiveCase table has no MS_Description Extended Property) - Collection of cUserActiveCase objects for tblUserActiveCase Table")>
Public Class cUserActiveCases
	Inherits cBaseUserActiveCases

	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Loads all active cases for the Given User
	''' </summary>
	''' <returns>Integer</returns>
	Public Function LoadByCreateByUserID(pUserID As Integer) As Integer
		' Filters only on the creating user. NOLOCK reads may include uncommitted rows.
		Dim sSQL As String = "SELECT * FROM tblUserActiveCase (NOLOCK) WHERE CreateByUserID = @CreateByUserID"
		' Using disposes the command even if Load throws. The function returns Load's result.
		Using cmd As DbCommand = _DB.GetCommand(sSQL)
			cmd.Parameters.Add(_DB.Param("@CreateByUserID", pUserID))
			LoadByCreateByUserID = Load(cmd)
		End Using
	End Function

End Class
