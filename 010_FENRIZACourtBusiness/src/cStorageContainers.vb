Imports FENRIZA.Court
<System.ComponentModel.Description("Stroes data about storage containers. - Collection of cStorageContainer objects for tblStorageContainer Table")>
Public Class cStorageContainers
	Inherits cBaseStorageContainers

#Region "cunstructor"
	''' <summary>
	''' Both arguments go straight to the base collection's constructor; this class keeps no state
	''' of its own.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

#End Region

#Region "Properties"

#End Region
#Region "methods"

	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
	Public Sub New()
		' No database or global object reaches the base here.
		MyBase.New()

	End Sub

	''' <summary>
	''' The trimmed path is the prefix for every top-level container and everything under it.
	''' </summary>
	Public Sub SetHomeLocations(ByVal previousPath As String)

		' Only this collection's direct members are visited; an empty collection leaves nothing
		' changed.
		For Each ccontainer As cStorageContainer In Me
			' previousPath must not be Nothing, because Trim is called on it; every container
			' receives the same trimmed value.
			ccontainer.SetHomeLocation(previousPath.Trim)
		Next

	End Sub

#End Region

End Class
